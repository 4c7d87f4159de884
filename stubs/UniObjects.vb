' Stand-in for UniObjects for .NET (IBMU2.UODOTNET) and a U2 server: an account is a folder,
' a U2 file a folder in it, a record a text file holding one field a line.
Imports System.IO

Public Class UniObjects
    ''' <summary>
    ''' hostName is only stored, and port, userName and password are ignored, so nothing is
    ''' connected or logged in to. The library opens a network session on the named server and
    ''' checks the login.
    ''' </summary>
    Public Shared Function OpenSession(ByVal hostName As String, ByVal port As Integer, ByVal userName As String, ByVal password As String, ByVal account As String, ByVal service As String) As UniSession
        If account = "" OrElse Not Directory.Exists(account) Then
            Throw New UniSessionException("Account " & account & " does not exist", 39201)
        End If
        Return New UniSession(hostName, service, Path.GetFullPath(account))
    End Function

    Public Shared Sub CloseSession(ByVal session As UniSession)
        session.IsActive = False
    End Sub
End Class

Public Class UniSession
    Public ReadOnly HostName As String
    Public ReadOnly Service As String
    Public ReadOnly AccountPath As String
    Public IsActive As Boolean = True
    Public ReadOnly LastServerError As String = ""

    Friend Sub New(ByVal host As String, ByVal serviceName As String, ByVal account As String)
        HostName = host
        Service = serviceName
        AccountPath = account
    End Sub

    Public Function CreateUniFile(ByVal fileName As String) As UniFile
        Return New UniFile(Me, fileName)
    End Function

    Public Function CreateUniCommand() As UniCommand
        Return New UniCommand(Me)
    End Function

    Public Function CreateUniSubroutine(ByVal routineName As String, ByVal numArgs As Integer) As UniSubroutine
        Return New UniSubroutine(Me, routineName, numArgs)
    End Function

    Public Function CreateUniDynArray() As UniDynArray
        Return New UniDynArray(Me, "")
    End Function

    ''' <summary>
    ''' listNumber is ignored, so each call gives a new, separate, empty list. The library instead
    ''' refers to a numbered select list held by the server session.
    ''' </summary>
    Public Function CreateUniSelectList(ByVal listNumber As Integer) As UniSelectList
        Return New UniSelectList()
    End Function
End Class

Public Class UniFile
    Private ReadOnly Session As UniSession
    Friend ReadOnly FolderPath As String

    Friend Sub New(ByVal owner As UniSession, ByVal fileName As String)
        Session = owner
        FolderPath = Path.Combine(owner.AccountPath, fileName)
        If Not Directory.Exists(FolderPath) Then
            Throw New UniFileException("File " & fileName & " does not exist", 14002)
        End If
    End Sub

    Public ReadOnly Property IsFileOpen() As Boolean
        Get
            Return Session.IsActive
        End Get
    End Property

    Private Function RecordPath(ByVal recordId As String) As String
        Dim recordFile As String = Path.Combine(FolderPath, recordId)
        If Not File.Exists(recordFile) Then
            Throw New UniFileException("Record " & recordId & " not found", 30001)
        End If
        Return recordFile
    End Function

    Public Function Read(ByVal recordId As String) As UniDynArray
        Dim text As String = File.ReadAllText(RecordPath(recordId))
        If text.EndsWith(vbLf) Then text = text.Substring(0, text.Length - 1)
        Return New UniDynArray(Session, text.Replace(vbLf, ChrW(254)))
    End Function

    Public Sub Write(ByVal recordId As String, ByVal record As String)
        Try
            File.WriteAllText(Path.Combine(FolderPath, recordId), record.Replace(ChrW(254), vbLf))
        Catch ex As IOException
            Throw New UniFileException(ex.Message, 30002)
        Catch ex As UnauthorizedAccessException
            Throw New UniFileException(ex.Message, 30002)
        End Try
    End Sub

    Public Sub Write(ByVal recordId As String, ByVal record As UniDynArray)
        Write(recordId, record.ToString())
    End Sub

    Public Sub DeleteRecord(ByVal recordId As String)
        File.Delete(RecordPath(recordId))
    End Sub
End Class

Public Class UniSelectList
    Private Ids As New List(Of String)
    Private Position As Integer
    Public LastRecordRead As Boolean

    Public Sub [Select](ByVal file As UniFile)
        Ids = Directory.GetFiles(file.FolderPath).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToList()
        Position = 0
        LastRecordRead = False
    End Sub

    Public Function [Next]() As String
        If Position < Ids.Count Then
            Position += 1
            Return Ids(Position - 1)
        End If
        LastRecordRead = True
        Return ""
    End Function
End Class

Public Class UniException
    Inherits Exception
    Public ReadOnly ErrorCode As Integer

    Public Sub New(ByVal message As String, ByVal code As Integer)
        MyBase.New(message)
        ErrorCode = code
    End Sub
End Class

Public Class UniSessionException
    Inherits UniException
    Public Sub New(ByVal message As String, ByVal code As Integer)
        MyBase.New(message, code)
    End Sub
End Class

Public Class UniFileException
    Inherits UniException
    Public Sub New(ByVal message As String, ByVal code As Integer)
        MyBase.New(message, code)
    End Sub
End Class

Public Class UniCommandException
    Inherits UniException
    Public Sub New(ByVal message As String, ByVal code As Integer)
        MyBase.New(message, code)
    End Sub
End Class

Public Class UniSubroutineException
    Inherits UniException
    Public Sub New(ByVal message As String, ByVal code As Integer)
        MyBase.New(message, code)
    End Sub
End Class
