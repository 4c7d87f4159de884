Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports WindowsApplication1.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs a test on a thread of its own, with the program's own forms (My.Forms gives each thread
' its own), in a new account folder, and answers the message boxes the program raises.
Public Class UiSession
    Public ReadOnly Account As String = Path.Combine(Path.GetTempPath(), "u2test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Dictionary(Of String, DialogResult)

    Public Shared Sub Run(ByVal body As Action(Of UiSession))
        Dim ui As New UiSession
        Dim failure As ExceptionDispatchInfo = Nothing
        Directory.CreateDirectory(Path.Combine(ui.Account, "VOC"))
        Dim worker As New Thread(Sub()
                                     Dim timer As New System.Windows.Forms.Timer With {.Interval = 20}
                                     AddHandler timer.Tick, AddressOf ui.AnswerBoxes
                                     timer.Start()
                                     ' Mono hands an error raised in a form's Load here, not to the caller of Show.
                                     AddHandler System.Windows.Forms.Application.ThreadException, Sub(sender, e) failure = ExceptionDispatchInfo.Capture(e.Exception)
                                     Try
                                         body(ui)
                                     Catch ex As Exception
                                         failure = ExceptionDispatchInfo.Capture(ex)
                                     End Try
                                     timer.Stop()
                                     For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         openForm.Close()
                                     Next
                                 End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        Assert.True(worker.Join(TimeSpan.FromMinutes(2)), "the test did not finish")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ' Message boxes whose text holds textPart are answered with this result; others with OK.
    Public Sub Answer(ByVal textPart As String, ByVal result As DialogResult)
        Answers(textPart) = result
    End Sub

    Private Sub AnswerBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            Messages.Add(text)
            box.DialogResult = Answers.Where(Function(a) text.Contains(a.Key)).Select(Function(a) a.Value).DefaultIfEmpty(DialogResult.OK).First()
        Next
    End Sub

    Public Function Saw(ByVal textPart As String) As Boolean
        Return Messages.Any(Function(m) m.Contains(textPart))
    End Function

    ' Mono keeps a form closed during its own Load in OpenForms, disposed.
    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single(Function(f) Not f.IsDisposed)
    End Function

    ' The Login window as the program starts it, logged in to this account; a missing REP.PARAMS
    ' and ROCKET.BP are created.
    Public Function LogIn(Optional ByVal uniVerse As Boolean = False) As Login
        Dim window As Login = MyProject.Forms.Login
        window.Show()
        window.MachineATextBox.Text = "localhost"
        window.UserATextBox.Text = "tester"
        window.AccountATextBox.Text = Account
        window.UniDataCheckBox.Checked = Not uniVerse
        window.UniVerseCheckBox.Checked = uniVerse
        Answer("Do you wish to create the Files", DialogResult.Yes)
        window.LoginAButton.PerformClick()
        Return window
    End Function

    ' Logged in with the server programs installed.
    Public Function Installed() As Login
        Dim window As Login = LogIn()
        window.InstallProgramsBtn.PerformClick()
        Return window
    End Function

    Public Function Record(ByVal fileName As String, ByVal recordId As String) As String
        Dim recordFile As String = Path.Combine(Account, fileName, recordId)
        Return If(File.Exists(recordFile), File.ReadAllText(recordFile), Nothing)
    End Function

    Public Sub WriteRecord(ByVal fileName As String, ByVal recordId As String, ByVal ParamArray fields() As String)
        File.WriteAllLines(Path.Combine(Account, fileName, recordId), fields)
    End Sub
End Class
