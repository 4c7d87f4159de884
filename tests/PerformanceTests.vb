''' <summary>
''' Drives the program's Performance window, each test inside its own UiSession.Run on a fresh
''' account folder. Most tests log in with the server programs installed, open the window through
''' the login form's PerfButton, click its buttons, and check the message boxes UiSession recorded
''' along with labels and written records. Confirmation boxes are given their answer with Answer
''' before the click that raises them, because any box without a matching answer gets OK. Status
''' reads the monitoring state from the AppHelp window the status button opens.
''' </summary>
Public Class PerformanceTests

    ' The Performance window as the program opens it after a login.
    Private Shared Function OpenPerformance(ByVal ui As UiSession) As Performance
        ui.Installed().PerfButton.PerformClick()
        Return ui.OpenForm(Of Performance)()
    End Function

    ''' <summary>
    ''' OpenForm requires exactly one undisposed AppHelp window, so each test calls this once.
    ''' </summary>
    Private Shared Function Status(ByVal ui As UiSession, ByVal window As Performance) As String
        window.StatusArrayBtn.PerformClick()
        Return ui.OpenForm(Of AppHelp)().HelpTextBox.Text
    End Function

    <Fact>
    Public Sub StartThenStatusShowsMonitoringRunning()
        UiSession.Run(Sub(ui)
                          Dim window As Performance = OpenPerformance(ui)
                          window.StartMonBtn.PerformClick()
                          Assert.True(ui.Saw("Performance Monitoring Started on Server"))
                          Assert.Equal("Monitoring Started", window.StatusLabel.Text)
                          Assert.Contains("running since", Status(ui, window))
                      End Sub)
    End Sub

    <Fact>
    Public Sub StopAsksAndNoLeavesMonitoringRunning()
        UiSession.Run(Sub(ui)
                          Dim window As Performance = OpenPerformance(ui)
                          window.StartMonBtn.PerformClick()
                          ' Must be set before the click, since the click waits until the timer
                          ' has answered the box.
                          ui.Answer("Confirm Monitoring Will Be Stopped", DialogResult.No)
                          window.StopMonBtn.PerformClick()
                          Assert.True(ui.Saw("Confirm Monitoring Will Be Stopped"))
                          Assert.False(ui.Saw("Performance Monitoring Stopped on Server"))
                          Assert.Contains("running since", Status(ui, window))
                      End Sub)
    End Sub

    <Fact>
    Public Sub GatherStopsMonitoringAndWritesTheStatistics()
        UiSession.Run(Sub(ui)
                          ' The CUSTOMERS folder has to exist first, because WriteAllLines does
                          ' not create directories.
                          File.WriteAllText(Path.Combine(ui.Account, "repconfig"), "CUSTOMERS")
                          Directory.CreateDirectory(Path.Combine(ui.Account, "CUSTOMERS"))
                          ui.WriteRecord("CUSTOMERS", "1", "Smith")
                          ui.WriteRecord("CUSTOMERS", "2", "Jones")
                          Dim window As Performance = OpenPerformance(ui)
                          window.StartMonBtn.PerformClick()
                          ui.Answer("needs to be stopped to gather the Statistics", DialogResult.Yes)
                          window.GatherResultsBtn.PerformClick()
                          Assert.True(ui.Saw("Gathering Stats Done"))
                          Assert.Equal("Monitoring Stopped", window.StatusLabel.Text)
                          For Each csv As String In {"BufferUpdateData.CSV", "GroupLatencyData.CSV", "GroupPerfData.CSV", "ObjectUpdateData.CSV"}
                              ' Splitting on LF and expecting two parts means a header plus one
                              ' data line with no trailing newline. A missing record makes Record
                              ' return Nothing and this Split throw.
                              Dim lines() As String = ui.Record("ROCKET.BP", csv).Split(CChar(vbLf))
                              Assert.Equal(2, lines.Length)
                              Assert.StartsWith("CUSTOMERS,", lines(1))
                              ' The two records written above should give a CUSTOMERS row ending
                              ' in ",2".
                              Assert.EndsWith(",2", lines(1))
                          Next
                          Assert.Contains("stopped at", Status(ui, window))
                      End Sub)
    End Sub

    <Fact>
    Public Sub ButtonsStayDisabledWithoutReptoolPermission()
        UiSession.Run(Sub(ui)
                          Dim window As Login = ui.Installed()
                          ' With this file gone from the account's VOC folder, logging in again
                          ' reports no reptool permission.
                          File.Delete(Path.Combine(ui.Account, "VOC", "REPMON.UO"))
                          window.LogoutAButton.PerformClick()
                          window.LoginAButton.PerformClick()
                          Assert.True(ui.Saw("User does not have permissions to use reptool"))
                          window.PerfButton.PerformClick()
                          Dim performanceWindow As Performance = ui.OpenForm(Of Performance)()
                          Assert.False(performanceWindow.StartMonBtn.Enabled)
                          Assert.False(performanceWindow.StopMonBtn.Enabled)
                          Assert.False(performanceWindow.StatusArrayBtn.Enabled)
                          Assert.False(performanceWindow.GatherResultsBtn.Enabled)
                      End Sub)
    End Sub
End Class
