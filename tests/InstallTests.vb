''' <summary>
''' Checks program installation on the folder-backed account. Every name in Compiled and Scripts
''' must end up in ROCKET.BP with the same lines as the file beside the executable, only the
''' compiled names get VOC entries, and PROGLEVEL must read 1.7.3. Two tests pass a source through
''' WithEmptySource so that its compile step reports failure in the UniVerse or the UniData wording.
''' They then check that this program stays out of VOC while a neighbouring program is still
''' catalogued. The UniVerse test also expects PORT.STATUS to be copied from a sibling UV account.
''' </summary>
Public Class InstallTests
    ''' <summary>
    ''' These are uploaded like the compiled programs but are never catalogued: the first test
    ''' asserts that each one has no VOC record.
    ''' </summary>
    Private Shared ReadOnly Scripts() As String = {"excep_script_unix", "RepWinExcep.ps1", "RepWinExcepVariables.psm1", "offline_log_enq"}
    ''' <summary>
    ''' Each of these must be uploaded and must also have a VOC record once the install has run.
    ''' </summary>
    Private Shared ReadOnly Compiled() As String = {"REPMON.UO", "MONITOR.REPLOG", "MONITOR.REPSTATUS", "GET.REPTOOL.INFO", "REP.CHECK.PUB.OR.SUB", "REPMON.MENU", "REPMON.MENU.2", "REPMON.MENU.3", "PUBLISHER.SYNC.ONE.BY.ONE", "CHK.REP.CFG", "REP.CONFIGFILE", "REP.FREE.FILE.SLOTS", "PUB.DISPLAY.LSNS"}

    ' Runs body with the program's source file name emptied, as a program that can't be read
    ' into ROCKET.BP whole.
    Private Shared Sub WithEmptySource(ByVal name As String, ByVal body As Action)
        Dim source As String = Path.Combine(Application.StartupPath, name)
        ' The whole text is kept so that the Finally block can write it back even when body fails
        ' an assertion, which leaves later tests a complete source.
        Dim kept As String = File.ReadAllText(source)
        ' The BASIC verb of UniCommand answers with a compile failure for a missing or zero-length
        ' record, and that failure message is what the two failure tests look for.
        File.WriteAllText(source, "")
        Try
            body()
        Finally
            File.WriteAllText(source, kept)
        End Try
    End Sub

    <Fact>
    Public Sub InstallUploadsCatalogsAndRecordsTheLevel()
        UiSession.Run(Sub(ui)
                          Dim window As Login = ui.Installed()
                          For Each name As String In Compiled.Concat(Scripts)
                              Dim lines() As String = File.ReadAllLines(Path.Combine(Application.StartupPath, name))
                              ' ReadAllLines drops the line ends, so joining the lines with vbLf
                              ' makes the expected text the same whether the source file uses CRLF
                              ' or LF.
                              Assert.Equal(String.Join(vbLf, lines), ui.Record("ROCKET.BP", name))
                          Next
                          For Each name As String In Compiled
                              Assert.NotNull(ui.Record("VOC", name))
                          Next
                          For Each name As String In Scripts
                              Assert.Null(ui.Record("VOC", name))
                          Next
                          ' Install records its level in the REP.PARAMS record PROGLEVEL; the
                          ' versions button further down is expected to report the same 1.7.3.
                          Assert.Equal("1.7.3", ui.Record("REP.PARAMS", "PROGLEVEL"))
                          ' Before any install the button reads Install Programs (see the login
                          ' tests); a finished install is expected to rename it.
                          Assert.Equal("ReInstall Programs", window.InstallProgramsBtn.Text)
                          ' PerfButton is enabled only for server levels of 1.4 or later (see the
                          ' login tests), so a level of 1.7.3 enables it.
                          Assert.True(window.PerfButton.Enabled)
                          ' During a clean install, neither a compile failure message nor the
                          ' reptool permission message may appear.
                          Assert.False(ui.Saw("failed"))
                          Assert.False(ui.Saw("does not have permissions to use reptool"))
                          window.RepVersionsBtn.PerformClick()
                          Assert.True(ui.Saw("Software Version Installed On Server 1.7.3"))
                      End Sub)
    End Sub

    <Fact>
    Public Sub UniVerseInstallReadsUvSourcesAndCopiesPortStatus()
        UiSession.Run(Sub(ui)
                          ' This sibling account sits beside the test account, as the SET.FILE
                          ' verb expects. It is made here and removed in Finally, so other tests
                          ' never see it.
                          Dim uvAccount As String = Path.Combine(ui.Account, "..", "UV")
                          Directory.CreateDirectory(Path.Combine(uvAccount, "VOC"))
                          ' The record has two fields, V and PORT.STATUS, one to a line as the
                          ' account folders store records. The test expects this same text in the
                          ' test account's VOC afterwards.
                          File.WriteAllText(Path.Combine(uvAccount, "VOC", "PORT.STATUS"), "V" & vbLf & "PORT.STATUS")
                          Try
                              ' The test expects that emptying REPMON.MENU.3.UV keeps
                              ' REPMON.MENU.3 out of VOC, while REPMON.MENU.2 is still catalogued.
                              WithEmptySource("REPMON.MENU.3.UV", Sub()
                                                                     Dim window As Login = ui.LogIn(uniVerse:=True)
                                                                     window.InstallProgramsBtn.PerformClick()
                                                                 End Sub)
                          Finally
                              ' The delete is recursive and sits in Finally, so the UV account is
                              ' removed even when the login or the install throws.
                              Directory.Delete(uvAccount, True)
                          End Try
                          ' BASIC gives the UniData wording only when the service is udcs; any
                          ' other service gives No Object Code Produced, which is the wording this
                          ' UniVerse login must show.
                          Assert.True(ui.Saw("No Object Code Produced"))
                          Assert.Null(ui.Record("VOC", "REPMON.MENU.3"))
                          Assert.NotNull(ui.Record("VOC", "REPMON.MENU.2"))
                          Assert.Equal("V" & vbLf & "PORT.STATUS", ui.Record("VOC", "PORT.STATUS"))
                          ' After the install, no +QFRCK+ pointer may be left in VOC, and the copy
                          ' of PORT.STATUS must not be reported as failed.
                          Assert.Null(ui.Record("VOC", "+QFRCK+"))
                          Assert.False(ui.Saw("Unable to Create PORT.STATUS"))
                      End Sub)
    End Sub

    <Fact>
    Public Sub UniDataInstallReportsAMissingProgram()
        UiSession.Run(Sub(ui)
                          ' Installed runs inside WithEmptySource so that the emptied
                          ' REP.CONFIGFILE is what gets uploaded and compiled; the source is
                          ' restored before the asserts run.
                          WithEmptySource("REP.CONFIGFILE", Sub() ui.Installed())
                          Assert.True(ui.Saw("compilation failed"))
                          Assert.Null(ui.Record("VOC", "REP.CONFIGFILE"))
                          ' REP.FREE.FILE.SLOTS comes after REP.CONFIGFILE in Compiled. Its VOC
                          ' record shows that one failed compile does not stop the other programs
                          ' from being catalogued.
                          Assert.NotNull(ui.Record("VOC", "REP.FREE.FILE.SLOTS"))
                      End Sub)
    End Sub
End Class
