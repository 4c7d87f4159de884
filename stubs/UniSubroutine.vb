' Stand-in for UniObjects for .NET (IBMU2.UODOTNET): calls a catalogued server program. The
' server programs run inside the U2 host, which is not rebuilt, so for the two the client calls
' (REP.CHECK.PUB.OR.SUB and REPMON.UO) this class carries out their part on the account's data.
Imports System.IO

Public Class UniSubroutine
    Private ReadOnly Session As UniSession
    Private ReadOnly RoutineName As String
    Private ReadOnly Args() As String

    Friend Sub New(ByVal owner As UniSession, ByVal name As String, ByVal numArgs As Integer)
        Session = owner
        RoutineName = name
        Args = Enumerable.Repeat("", numArgs).ToArray()
    End Sub

    Public Sub SetArg(ByVal index As Integer, ByVal value As String)
        Args(index) = value
    End Sub

    Public Function GetArg(ByVal index As Integer) As String
        Return Args(index)
    End Function

    Public Function GetArgDynArray(ByVal index As Integer) As UniDynArray
        Return New UniDynArray(Session, Args(index))
    End Function

    Public Sub [Call]()
        Dim catalogued As Boolean
        Try
            catalogued = Session.CreateUniFile("VOC").Read(RoutineName).Extract(1).ToString = "C"
        Catch ex As UniFileException
            catalogued = False
        End Try
        If Not catalogued Then Throw New UniSubroutineException(RoutineName & " is not catalogued", 40004)
        ' Only two routine names are carried out here; any other catalogued name throws
        ' UniSubroutineException 40005. The library runs whatever catalogued program is named on
        ' the server.
        Select Case RoutineName
            Case "REP.CHECK.PUB.OR.SUB"
                Args(1) = If(SubscribedFiles().Contains(Args(0)), "1", "0")
            Case "REPMON.UO"
                Args(1) = RepMonUo(Args(0))
            Case Else
                Throw New UniSubroutineException(RoutineName & " is not carried out by the stand-in", 40005)
        End Select
    End Sub

    ' The stand-in's replication setup: the subscribed file names, one a line, in repconfig.
    Private Function SubscribedFiles() As String()
        Dim config As String = AccountItem("repconfig")
        If Not File.Exists(config) Then Return New String() {}
        Return File.ReadAllLines(config).Where(Function(l) l.Trim() <> "").Select(Function(l) l.Trim()).ToArray()
    End Function

    Private Function AccountItem(ByVal name As String) As String
        Return Path.Combine(Session.AccountPath, name)
    End Function

    Private Function RepMonUo(ByVal mode As String) As String
        Dim rocketBP As UniFile = Session.CreateUniFile("ROCKET.BP")
        Select Case mode
            Case "11"
                Return "1"
            Case "3"
                Return MonitorState(rocketBP, "rwmonitor", "rwerrorlist") & ChrW(253) & MonitorState(rocketBP, "gsmonitor", "repmonlist")
            Case "4", "5"
                Dim listId As String = If(mode = "4", "rwerrorlist", "repmonlist")
                File.WriteAllText(AccountItem(If(mode = "4", "rwmonitor", "gsmonitor")), Now.ToString("s"))
                If StopSet(rocketBP, listId) Then
                    Dim list As UniDynArray = rocketBP.Read(listId)
                    list.Replace(1, "")
                    rocketBP.Write(listId, list)
                End If
            Case "1", "2"
                Dim listId As String = If(mode = "1", "rwerrorlist", "repmonlist")
                Dim list As UniDynArray = New UniDynArray(Session, "")
                Try
                    list = rocketBP.Read(listId)
                Catch ex As UniFileException
                End Try
                list.Replace(1, "STOP")
                rocketBP.Write(listId, list)
            Case "6"
                Dim n As Integer = 1
                Do While File.Exists(Path.Combine(rocketBP.FolderPath, "reptool.input." & n))
                    n += 1
                Loop
                Dim files() As String = SubscribedFiles()
                Dim output As String = "No replication is configured in this account"
                If files.Length > 0 Then output = String.Join(ChrW(254), files.Select(Function(f) f & " subscribed"))
                rocketBP.Write("reptool.input." & n, If(Session.Service = "udcs", "reptool", "uvreptool"))
                rocketBP.Write("reptool.output." & n, output)
                Return output
            Case "7"
                File.WriteAllLines(AccountItem("perfmon"), {Now.ToString("s"), ""})
            Case "8"
                Dim period() As String = PerfPeriod()
                If period(0) <> "" And period(1) = "" Then File.WriteAllLines(AccountItem("perfmon"), {period(0), Now.ToString("s")})
            Case "9"
                Dim period() As String = PerfPeriod()
                If period(0) = "" Then Return "Performance monitoring has never been started"
                If period(1) = "" Then Return "Performance monitoring running since " & period(0)
                Return "Performance monitoring started " & period(0) & ChrW(254) & "Performance monitoring stopped at " & period(1)
            Case "10"
                Dim period() As String = PerfPeriod()
                Dim lines As New List(Of String) From {"File,Start,Stop,Records"}
                For Each subscribed As String In SubscribedFiles()
                    Dim folder As String = AccountItem(subscribed)
                    lines.Add(subscribed & "," & period(0) & "," & period(1) & "," & If(Directory.Exists(folder), Directory.GetFiles(folder).Length, 0))
                Next
                For Each csv As String In {"BufferUpdateData.CSV", "GroupLatencyData.CSV", "GroupPerfData.CSV", "ObjectUpdateData.CSV"}
                    rocketBP.Write(csv, String.Join(ChrW(254), lines))
                Next
            Case Else
                Throw New UniSubroutineException("REPMON.UO mode " & mode & " is not known", 40006)
        End Select
        Return ""
    End Function

    ' A started monitor runs until a STOP is found in field 1 of its list record; it then ends.
    Private Function MonitorState(ByVal rocketBP As UniFile, ByVal marker As String, ByVal listId As String) As String
        If File.Exists(AccountItem(marker)) AndAlso StopSet(rocketBP, listId) Then File.Delete(AccountItem(marker))
        Return If(File.Exists(AccountItem(marker)), "1", "0")
    End Function

    Private Function StopSet(ByVal rocketBP As UniFile, ByVal listId As String) As Boolean
        Try
            Return rocketBP.Read(listId).Extract(1).ToString = "STOP"
        Catch ex As UniFileException
            Return False
        End Try
    End Function

    ' The performance monitoring period: start and stop times, "" when not set.
    Private Function PerfPeriod() As String()
        Dim lines() As String = If(File.Exists(AccountItem("perfmon")), File.ReadAllLines(AccountItem("perfmon")), New String() {})
        Return {If(lines.Length > 0, lines(0), ""), If(lines.Length > 1, lines(1), "")}
    End Function
End Class
