' Stand-in for UniObjects for .NET (IBMU2.UODOTNET): runs the few commands the client sends,
' each with its effect on the account folder.
Imports System.IO

Public Class UniCommand
    Private ReadOnly Session As UniSession
    Public Command As String = ""
    Public Response As String = ""

    Friend Sub New(ByVal owner As UniSession)
        Session = owner
    End Sub

    Public Sub Execute()
        Dim words() As String = Command.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim verb As String = If(words.Length > 0, words(0), "")
        Response = ""
        Try
            ' Only these six verbs are carried out here. Any other verb raises UniCommandException
            ' 20001, whereas the library passes the whole command to the server to run.
            Select Case verb
                Case "CREATE.FILE"
                    Dim fileName As String = If(words(1) = "DIR", words(2), words(1))
                    If Directory.Exists(Path.Combine(Session.AccountPath, fileName)) Then Throw New IOException("File " & fileName & " already exists")
                    Directory.CreateDirectory(Path.Combine(Session.AccountPath, fileName))
                    Response = "Create file " & fileName
                Case "BASIC"
                    Dim source As String = Path.Combine(Session.AccountPath, words(1), words(2))
                    If Not File.Exists(source) OrElse New FileInfo(source).Length = 0 Then
                        Response = words(1) & " " & words(2) & ": " & If(Session.Service = "udcs", "compilation failed", "No Object Code Produced")
                    Else
                        Response = "Compiled " & words(1) & " " & words(2)
                    End If
                Case "CATALOG"
                    Session.CreateUniFile(words(1)).Read(words(2))
                    Session.CreateUniFile("VOC").Write(words(2), "C" & ChrW(254) & words(1) & ChrW(254) & words(2))
                Case "SET.FILE"
                    ' An account named by the command sits beside this session's account folder.
                    Dim account As String = Path.GetFullPath(Path.Combine(Session.AccountPath, "..", words(1)))
                    If Not Directory.Exists(Path.Combine(account, words(2))) Then Throw New IOException("No file " & words(2) & " in account " & words(1))
                    Session.CreateUniFile("VOC").Write(words(3), "Q" & ChrW(254) & account & ChrW(254) & words(2))
                Case "COPYI"
                    Dim target As String = Path.Combine(SourceFolder(words(4)), words(5))
                    File.Copy(Path.Combine(SourceFolder(words(2)), words(5)), target, words.Contains("OVERWRITING"))
                Case "DELETE"
                    Session.CreateUniFile(words(1)).DeleteRecord(words(2))
                Case Else
                    Throw New IOException("Verb " & verb & " is not handled by the stand-in")
            End Select
        Catch ex As UniCommandException
            Throw
        Catch ex As Exception
            Response = ex.Message
            Throw New UniCommandException(ex.Message, 20001)
        End Try
    End Sub

    ' A file of this account, or the file a VOC Q-pointer of that name points at.
    Private Function SourceFolder(ByVal fileName As String) As String
        Dim local As String = Path.Combine(Session.AccountPath, fileName)
        If Directory.Exists(local) Then Return local
        Dim pointer As UniDynArray = Session.CreateUniFile("VOC").Read(fileName)
        Return Path.Combine(pointer.Extract(2).ToString, pointer.Extract(3).ToString)
    End Function
End Class
