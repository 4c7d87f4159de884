Imports WindowsApplication1.My

Public Class LoginTests

    <Fact>
    Public Sub StartShowsSavedDefaults()
        UiSession.Run(Sub(ui)
                          ' The settings are written before the first Show so that the window
                          ' fills its boxes from them when it loads.
                          MySettings.Default.DefMachine = "u2host"
                          MySettings.Default.DefUser = "admin"
                          MySettings.Default.DefAccount = "/u2/demo"
                          ' With DefPort empty, the port box is expected to show 31438 instead.
                          MySettings.Default.DefPort = ""
                          MySettings.Default.DefUniData = "0"
                          ' With UniVerse chosen, the UniVerse box must be checked, the UniData
                          ' box unchecked and the application box disabled.
                          MySettings.Default.DefUniVerse = "1"
                          Dim window As Login = MyProject.Forms.Login
                          window.Show()
                          Assert.Equal("u2host", window.MachineATextBox.Text)
                          Assert.Equal("admin", window.UserATextBox.Text)
                          Assert.Equal("/u2/demo", window.AccountATextBox.Text)
                          Assert.Equal("31438", window.PortATextBox.Text)
                          Assert.True(window.UniVerseCheckBox.Checked)
                          Assert.False(window.UniDataCheckBox.Checked)
                          Assert.False(window.ApplicationTextBox.Enabled)
                          ' DefUniData is set back to 1 after the asserts; the other settings
                          ' written above keep their test values.
                          MySettings.Default.DefUniData = "1"
                      End Sub)
    End Sub

    <Fact>
    Public Sub UpdateDefaultsSavesTheBoxes()
        UiSession.Run(Sub(ui)
                          Dim window As Login = MyProject.Forms.Login
                          window.Show()
                          ' Each box is changed before UpdateDefaults is clicked, so the asserts
                          ' can see every one of them reach its saved setting.
                          window.MachineATextBox.Text = "server2"
                          window.ApplicationTextBox.Text = "APP"
                          window.PortATextBox.Text = "31500"
                          ' Checking UniData is expected to clear UniVerse, so the saved pair
                          ' becomes "1" and "0".
                          window.UniDataCheckBox.Checked = True
                          window.UpdateDefaultsButton.PerformClick()
                          Assert.True(ui.Saw("Defaults Updated"))
                          Assert.Equal("server2", MySettings.Default.DefMachine)
                          Assert.Equal("APP", MySettings.Default.DefApplication)
                          Assert.Equal("31500", MySettings.Default.DefPort)
                          Assert.Equal("1", MySettings.Default.DefUniData)
                          Assert.Equal("0", MySettings.Default.DefUniVerse)
                      End Sub)
    End Sub

    <Fact>
    Public Sub LoginCreatesMissingFiles()
        UiSession.Run(Sub(ui)
                          ' A fresh account has neither ROCKET.BP nor REP.PARAMS. Logging in is
                          ' expected to create both folders and to report each one.
                          Dim window As Login = ui.LogIn()
                          Assert.True(Directory.Exists(Path.Combine(ui.Account, "ROCKET.BP")))
                          Assert.True(Directory.Exists(Path.Combine(ui.Account, "REP.PARAMS")))
                          Assert.True(ui.Saw("ROCKET.BP file created on the server"))
                          Assert.True(ui.Saw("REP.PARAMS file created on the server"))
                          Assert.True(window.ParamButton.Enabled)
                          Assert.True(window.InstallProgramsBtn.Enabled)
                          ' With nothing installed yet, the button reads Install Programs, and the
                          ' checking program is reported as not installed.
                          Assert.Equal("Install Programs", window.InstallProgramsBtn.Text)
                          Assert.True(ui.Saw("checking program not installed yet"))
                          ' Login stays disabled while a session is open; logout enables it again.
                          Assert.False(window.LoginAButton.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub DecliningCreateLeavesCreateFilesAndLogoutStillWorks()
        UiSession.Run(Sub(ui)
                          ' GlobalVars fields outlive each test, so the ROCKET.BP file is cleared
                          ' here before a login that will not create it.
                          GlobalVars.RocketBPFile = Nothing ' as at the program's start
                          ' Because the create-files question is answered No, the login must leave
                          ' ROCKET.BP uncreated, CreateFilesBtn enabled and ParamButton disabled.
                          ui.Answer("Do you wish to create the Files", DialogResult.No)
                          Dim window As Login = MyProject.Forms.Login
                          window.Show()
                          window.MachineATextBox.Text = "localhost"
                          window.AccountATextBox.Text = ui.Account
                          window.LoginAButton.PerformClick()
                          Assert.False(Directory.Exists(Path.Combine(ui.Account, "ROCKET.BP")))
                          Assert.True(window.CreateFilesBtn.Enabled)
                          Assert.False(window.ParamButton.Enabled)
                          ' Logout must still work after the create was declined, and it must
                          ' disable CreateFilesBtn again.
                          window.LogoutAButton.PerformClick()
                          Assert.True(window.LoginAButton.Enabled)
                          Assert.False(window.CreateFilesBtn.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub LoginToMissingAccountFails()
        UiSession.Run(Sub(ui)
                          Dim window As Login = MyProject.Forms.Login
                          window.Show()
                          window.MachineATextBox.Text = "localhost"
                          ' For a folder that doesn't exist, OpenSession throws
                          ' UniSessionException 39201. The window must report this as a failed
                          ' connection and leave Login enabled and Logout disabled.
                          window.AccountATextBox.Text = Path.Combine(ui.Account, "missing")
                          window.LoginAButton.PerformClick()
                          Assert.True(ui.Saw("Connection Failed (UniSession Exception)"))
                          Assert.True(window.LoginAButton.Enabled)
                          Assert.False(window.LogoutAButton.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub LogoutDeletesReptoolRecordsOnly()
        UiSession.Run(Sub(ui)
                          Dim window As Login = ui.LogIn()
                          ' The near-miss id reptool.inpu and the program REPMON.UO are written
                          ' alongside the two numbered reptool records. They show that logout
                          ' removes those two and leaves the others in place.
                          For Each id As String In {"reptool.input.1", "reptool.output.1", "reptool.inpu", "REPMON.UO"}
                              ui.WriteRecord("ROCKET.BP", id, "x")
                          Next
                          window.LogoutAButton.PerformClick()
                          Assert.Null(ui.Record("ROCKET.BP", "reptool.input.1"))
                          Assert.Null(ui.Record("ROCKET.BP", "reptool.output.1"))
                          Assert.NotNull(ui.Record("ROCKET.BP", "reptool.inpu"))
                          Assert.NotNull(ui.Record("ROCKET.BP", "REPMON.UO"))
                          Assert.True(window.LoginAButton.Enabled)
                      End Sub)
    End Sub

    <Fact>
    Public Sub VersionsTellWhetherConnected()
        UiSession.Run(Sub(ui)
                          Dim window As Login = MyProject.Forms.Login
                          window.Show()
                          ' Before any login, the versions button must say that it can't report
                          ' because there is no connection.
                          window.RepVersionsBtn.PerformClick()
                          Assert.True(ui.Saw("Cannot Report Server Version As Not Connected"))
                          ui.LogIn()
                          window.RepVersionsBtn.PerformClick()
                          ' A fresh account has no PROGLEVEL, so the server is reported as not
                          ' installed while the client's own level, 1.7.3, is still shown.
                          Assert.True(ui.Saw("Software Not Installed On Server"))
                          Assert.True(ui.Saw("Master Software / Script Version 1.7.3"))
                      End Sub)
    End Sub

    <Fact>
    Public Sub PerformanceNeedsServerLevelOnePointFourOrLater()
        UiSession.Run(Sub(ui)
                          Dim window As Login = ui.LogIn()
                          ' These levels check that the comparison goes part by part. Compared as
                          ' text or as a decimal, 1.10 would come before 1.4, but it must enable
                          ' the button, and 2 with no minor part must enable it too. Only 1.3
                          ' leaves PerfButton disabled.
                          For Each level As String In {"2.0", "1.10", "2", "1.3"}
                              ui.WriteRecord("REP.PARAMS", "PROGLEVEL", level)
                              ' Logging out and in again lets the login see the PROGLEVEL just
                              ' written.
                              window.LogoutAButton.PerformClick()
                              window.LoginAButton.PerformClick()
                              Assert.Equal(level <> "1.3", window.PerfButton.Enabled)
                          Next
                      End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutAndDisclaimerOpenWithTheirText()
        UiSession.Run(Sub(ui)
                          Dim window As Login = MyProject.Forms.Login
                          window.Show()
                          ' Each menu item must open its form already filled: help text containing
                          ' the Update Defaults entry, the About box's version line, and the
                          ' disclaimer file's text.
                          window.HelpToolStripMenuItem.PerformClick()
                          Assert.Contains("Update Defaults", ui.OpenForm(Of AppHelp)().HelpTextBox.Text)
                          window.AboutToolStripMenuItem.PerformClick()
                          Assert.StartsWith("Version ", ui.OpenForm(Of AboutBox1)().LabelVersion.Text)
                          window.DisclaimerToolStripMenuItem.PerformClick()
                          Assert.Contains("without warranty", ui.OpenForm(Of DisclaimerDisplay)().DisclaimerTextBox.Text)
                      End Sub)
    End Sub
End Class
