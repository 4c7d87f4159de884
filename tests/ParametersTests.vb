''' <summary>
''' Drives the Parameters window after an install, on an account whose repconfig subscribes
''' CUSTOMERS. Committing the boxes writes REP.MON.PARAMS, and the monitor buttons start and stop
''' the two monitors through marker files and through the STOP field of their list records in
''' ROCKET.BP. Record files held open by Lock make reads and writes fail. Each test begins with
''' OpenParameters, and those that start a monitor fill and commit the required boxes first.
''' </summary>
Public Class ParametersTests

    ' The Parameters window as the program opens it after a login, on an account whose
    ' replication setup subscribes CUSTOMERS.
    Private Shared Function OpenParameters(ByVal ui As UiSession) As Parameters
        ' REP.CHECK.PUB.OR.SUB answers "1" only for a name listed in repconfig, so CUSTOMERS
        ' counts as subscribed and any other name does not.
        File.WriteAllText(Path.Combine(ui.Account, "repconfig"), "CUSTOMERS" & vbLf)
        ui.Installed().ParamButton.PerformClick()
        Return ui.OpenForm(Of Parameters)()
    End Function

    ' A record held open by another process, so that reading or writing it fails.
    Private Shared Function Lock(ByVal ui As UiSession, ByVal fileName As String, ByVal recordId As String) As FileStream
        ' FileShare.None makes every other open of the record fail until the stream is disposed.
        ' OpenOrCreate also makes an empty record when the record is missing.
        Return New FileStream(Path.Combine(ui.Account, fileName, recordId), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
    End Function

    ''' <summary>
    ''' These are the four boxes that starting a monitor needs; the start test empties EmailTo alone
    ''' to show that one missing box is enough to refuse.
    ''' </summary>
    Private Shared Sub FillRequired(ByVal window As Parameters)
        window.PubSubFile.Text = "CUSTOMERS"
        window.SleepRW.Text = "15"
        window.SleepST.Text = "30"
        window.EmailTo.Text = "ops@example.com"
    End Sub

    <Fact>
    Public Sub FieldsLoadAndCommitWritesThemBack()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          ' A new account has no REP.MON.PARAMS, so the boxes start empty, except
                          ' for the sender machine and name, which show localhost and
                          ' Administrator.
                          Assert.Equal("", window.PubSubFile.Text)
                          Assert.Equal("", window.EmailTo.Text)
                          Assert.Equal("localhost", window.FromMachine.Text)
                          Assert.Equal("Administrator", window.FromSender.Text)
                          FillRequired(window)
                          ' The trailing slash is expected to be dropped: both the record and the
                          ' reloaded box hold /usr/bin.
                          window.MailxLocation.Text = "/usr/bin/"
                          window.CommitButton.PerformClick()
                          Assert.True(ui.Saw("Parameters Updated on the Server"))
                          ' The record holds nine fields, one to a line, in this order: file,
                          ' sender machine, sender name, RW sleep, email address, ST sleep, mailx
                          ' path, localhost again, and UD last.
                          Assert.Equal(String.Join(vbLf, {"CUSTOMERS", "localhost", "Administrator", "15", "ops@example.com", "30", "/usr/bin", "localhost", "UD"}), ui.Record("REP.PARAMS", "REP.MON.PARAMS"))
                          ' Closing the window and reopening it from Login shows that the values
                          ' are read back from the record and not kept in the form.
                          window.Close()
                          ui.OpenForm(Of Login)().ParamButton.PerformClick()
                          window = ui.OpenForm(Of Parameters)()
                          Assert.Equal("ops@example.com", window.EmailTo.Text)
                          Assert.Equal("/usr/bin", window.MailxLocation.Text)
                          Assert.Equal("30", window.SleepST.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub SleepValuesOutOfRangeOrNotWholeAreCleared()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          ' 241 is one above the allowed range of 1 to 240, so a message is shown
                          ' and the box is cleared; 240 itself is kept further down.
                          window.SleepRW.Text = "241"
                          Assert.True(ui.Saw("Sleep Value is between 1 and 240 minutes"))
                          Assert.Equal("", window.SleepRW.Text)
                          ' 2.5 is within the range but is not a whole number, which brings the
                          ' other message and also clears the box.
                          window.SleepST.Text = "2.5"
                          Assert.True(ui.Saw("Value is in whole minutes"))
                          Assert.Equal("", window.SleepST.Text)
                          window.SleepST.Text = "240"
                          Assert.Equal("240", window.SleepST.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub OnlyASubscribedFileShowsAsSubscribed()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          ' CUSTOMERS is listed in repconfig and ORDERS is not, so after each
                          ' commit the label follows the subscription check for the name just
                          ' typed.
                          window.PubSubFile.Text = "CUSTOMERS"
                          window.CommitButton.PerformClick()
                          Assert.Equal("Subscribed File", window.SubStatusLbl.Text)
                          window.PubSubFile.Text = "ORDERS"
                          window.CommitButton.PerformClick()
                          Assert.Equal("Not a Subscribed File", window.SubStatusLbl.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub MonitorsStartAndStop()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          FillRequired(window)
                          window.CommitButton.PerformClick()
                          ' Starting a monitor writes its marker file, rwmonitor or gsmonitor, in
                          ' the account. The run status shows the monitor running while the marker
                          ' exists and no STOP is set.
                          window.RwStartMonBtn.PerformClick()
                          window.RsStartMonBtn.PerformClick()
                          Assert.Equal("Monitor Running", window.RwRunStatusLbl.Text)
                          Assert.Equal("Monitor Running", window.RepRunStatusLbl.Text)
                          Assert.Equal("Stop has not been set", window.RwStopStatusLbl.Text)
                          Assert.False(window.RwStartMonBtn.Enabled)
                          ' Set Stop puts STOP in field 1 of each list record, so both records
                          ' read back as just STOP. The next status check deletes the markers and
                          ' shows both monitors not running.
                          window.RwSetStopBtn.PerformClick()
                          window.RsSetStopBtn.PerformClick()
                          Assert.Equal("STOP", ui.Record("ROCKET.BP", "rwerrorlist"))
                          Assert.Equal("STOP", ui.Record("ROCKET.BP", "repmonlist"))
                          Assert.Equal("Monitor Not Running", window.RwRunStatusLbl.Text)
                          Assert.Equal("Monitor Not Running", window.RepRunStatusLbl.Text)
                          Assert.True(window.RwStartMonBtn.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub StartIsRefusedWithARequiredFieldEmptyOrTheWriteFailing()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          FillRequired(window)
                          window.CommitButton.PerformClick()
                          ' The boxes were committed full, and only then is EmailTo emptied; the
                          ' start must be refused and the monitor must stay not running.
                          window.EmailTo.Text = ""
                          window.RwStartMonBtn.PerformClick()
                          Assert.True(ui.Saw("Not all of the required Parameters are set on the Server"))
                          Assert.Equal("Monitor Not Running", window.RwRunStatusLbl.Text)
                          window.EmailTo.Text = "ops@example.com"
                          ' With REP.MON.PARAMS locked, the write made before starting fails. The
                          ' failure message must appear with no Request to Start, so the start is
                          ' never sent.
                          Using Lock(ui, "REP.PARAMS", "REP.MON.PARAMS")
                              window.RwStartMonBtn.PerformClick()
                          End Using
                          Assert.True(ui.Saw("REP.MON.PARAMS write to file REP.PARAMS failed"))
                          Assert.False(ui.Saw("Request to Start"))
                          Assert.Equal("Monitor Not Running", window.RwRunStatusLbl.Text)
                      End Sub)
    End Sub

    <Fact>
    Public Sub AFailedReadClosesTheWindow()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          FillRequired(window)
                          window.CommitButton.PerformClick()
                          window.RwStartMonBtn.PerformClick()
                          window.RsStartMonBtn.PerformClick()
                          ' Each list is locked once its monitor shows as running, just before it is read.
                          For Each list As String In {"rwerrorlist", "repmonlist"}
                              Dim status As Label = If(list = "rwerrorlist", window.RwRunStatusLbl, window.RepRunStatusLbl)
                              Dim held As FileStream = Nothing
                              AddHandler status.TextChanged, Sub() If status.Text = "Monitor Running" And held Is Nothing Then held = Lock(ui, "ROCKET.BP", list)
                              Try
                                  window.CommitButton.PerformClick()
                              Finally
                                  ' The null-conditional Dispose covers a commit whose status
                                  ' never showed Monitor Running, where no lock was taken.
                                  held?.Dispose()
                              End Try
                              Assert.True(ui.Saw(list & " read from file ROCKET.BP failed"))
                              ' A failed read must close the Parameters window, so no undisposed
                              ' instance may remain among the open forms.
                              Assert.DoesNotContain(Application.OpenForms.OfType(Of Parameters)(), Function(f) Not f.IsDisposed)
                              ' The window is reopened from Login so that the next list is tried
                              ' on a fresh instance, with a fresh TextChanged handler.
                              ui.OpenForm(Of Login)().ParamButton.PerformClick()
                              window = ui.OpenForm(Of Parameters)()
                          Next
                          window.Close()
                          ' REP.MON.PARAMS is locked while the window opens, so its first read
                          ' fails and the window must close again at once.
                          Using Lock(ui, "REP.PARAMS", "REP.MON.PARAMS")
                              ui.OpenForm(Of Login)().ParamButton.PerformClick()
                          End Using
                          Assert.True(ui.Saw("REP.MON.PARAMS read from file REP.PARAMS failed"))
                          Assert.DoesNotContain(Application.OpenForms.OfType(Of Parameters)(), Function(f) Not f.IsDisposed)
                      End Sub)
    End Sub

    <Fact>
    Public Sub TestRepToolShowsTheReptoolOutput()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          window.TestRepToolBtn.PerformClick()
                          ' Mode 6 of REPMON.UO writes its output, here "CUSTOMERS subscribed",
                          ' and the button shows it in the help window. On a fresh account the
                          ' first free number is 1, and input record 1 holds reptool because the
                          ' login used the udcs service.
                          Assert.Contains("CUSTOMERS subscribed", ui.OpenForm(Of AppHelp)().HelpTextBox.Text)
                          Assert.Equal("reptool", ui.Record("ROCKET.BP", "reptool.input.1"))
                      End Sub)
    End Sub

    <Fact>
    Public Sub LastErrorButtonsShowTheRecordOrNoErrors()
        UiSession.Run(Sub(ui)
                          Dim window As Parameters = OpenParameters(ui)
                          ' The record is written with two lines, and the button is expected to
                          ' show them joined by CRLF.
                          ui.WriteRecord("ROCKET.BP", "rwerrorlist.txt", "first error", "second error")
                          window.RwLastErrorBtn.PerformClick()
                          Assert.True(ui.Saw("first error" & vbCrLf & "second error"))
                          ' No error record was written for the other monitor, so its button must
                          ' report No Errors Reported.
                          window.GsLastErrorBtn.PerformClick()
                          Assert.True(ui.Saw("No Errors Reported"))
                      End Sub)
    End Sub
End Class
