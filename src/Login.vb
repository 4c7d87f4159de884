' Connects a user to a UniData or UniVerse server through UniObjects for .NET and prepares that
' server for the reptool programs. Login opens a session, then opens REP.PARAMS, ROCKET.BP and VOC
' and tests each for write access. When the programs appear to be installed, it calls REPMON.UO to
' decide whether the user may use the tool. CreateFiles builds the two server files, and
' InstallProgram uploads, compiles and catalogs the sources shipped beside the executable.
' Check_Prog_Revision compares the server's PROGLEVEL record with GlobalVars.ProgramRev to relabel
' the install button and to enable Performance. Session, file handles and permission flags live in
' GlobalVars and are shared by every handler, so logout clears them and an install ends by logging
' out and back in.
Imports IBMU2.UODOTNET

Public Class Login

    Public SubroutineObject As UniSubroutine = Nothing
    Public Transaction As UniDynArray
    ''' <summary>
    ''' True only when both REP.PARAMS and ROCKET.BP opened on the latest attempt, whether that
    ''' attempt was made by the login loop or by CreateFiles.
    ''' </summary>
    Public OpenOkay As Boolean
    ''' <summary>
    ''' Set by login to record whether VOC opened; the VOC write probe runs only when it is true.
    ''' </summary>
    Public VocOpenOkay As Boolean
    Public ResVal1 As String
    Public ResVal2 As String
    ''' <summary>
    ''' Built in LoginAButton_Click: the plain user name, or "application:user" when a UniData
    ''' application name is entered.
    ''' </summary>
    Public Userconnect As String
    ''' <summary>
    ''' "udcs" for UniData or "uvcs" for UniVerse, passed to OpenSession as the service name.
    ''' </summary>
    Public Serviceconnect As String
    ''' <summary>
    ''' Result of writing the current program record to ROCKET.BP; InstallProgram compiles only when
    ''' it is true.
    ''' </summary>
    Public WriteOkay As Boolean
    ''' <summary>
    ''' Together with ProgramFile and Compile, this acts as an argument to InstallProgram. The
    ''' caller sets all three before each call, and InstallProgram may append ".UV" to this path, so
    ''' it is reset before every call.
    ''' </summary>
    Public ProgramSourceFile As String
    Public ProgramFile As String
    ''' <summary>
    ''' Holds the most recent line read by InstallProgram.
    ''' </summary>
    Public TextLine As String
    ''' <summary>
    ''' Created at login from the current session and reused by CreateFiles and the install steps;
    ''' InstallProgram replaces it with a fresh command object before each compile.
    ''' </summary>
    Public ECLcmd As UniCommand = Nothing
    Public ECLCommandOkay As Boolean
    ''' <summary>
    ''' When true, InstallProgram runs BASIC and CATALOG after writing the record; script files are
    ''' installed with it false so they are only stored.
    ''' </summary>
    Public Compile As Boolean
    ''' <summary>
    ''' First attribute of the PROGLEVEL record as read by Check_Prog_Revision; it stays empty until
    ''' such a record is read, and RepVersionsBtn treats empty as "not installed".
    ''' </summary>
    Public ServerVersion As String = ""
    Public MsgResponse As MsgBoxResult = 0
    Public RepMonUoSub As UniSubroutine = Nothing
    ''' <summary>
    ''' Cleared when the REPMON.UO call throws, so its returned argument is read only after a call
    ''' that did not raise an exception.
    ''' </summary>
    Public SubCall2Okay As Boolean = True
    Public RepMonUoReturn As UniDynArray = Nothing
    ''' <summary>
    ''' Set by Cleanup and cleared at each login so that the logout cleanup runs once per session.
    ''' </summary>
    Public CleanUpDone As Boolean = False

    ''' <summary>
    ''' Fills the connection fields from saved settings and disables every action that needs an open
    ''' session until login succeeds.
    ''' </summary>
    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MachineATextBox.Text = My.Settings.DefMachine
        UserATextBox.Text = My.Settings.DefUser
        PasswordATextBox.Text = My.Settings.DefPassword
        ApplicationTextBox.Text = My.Settings.DefApplication
        AccountATextBox.Text = My.Settings.DefAccount
        PortATextBox.Text = My.Settings.DefPort
        ' An empty saved port falls back to 31438.
        If PortATextBox.Text = "" Then
            PortATextBox.Text = "31438"
        End If

        ' An unset DefUniData counts as UniData, so a first run starts on UniData with the
        ' application field enabled.
        If My.Settings.DefUniData = "1" Or My.Settings.DefUniData = "" Then
            UniDataCheckBox.Checked = True
            UniVerseCheckBox.Checked = False
            ApplicationTextBox.Enabled = True
        Else
            UniVerseCheckBox.Checked = False
            UniVerseCheckBox.Checked = True
            ApplicationTextBox.Enabled = False
        End If

        LoginAButton.Enabled = True
        LogoutAButton.Enabled = False

        ParamButton.Enabled = False
        CreateFilesBtn.Enabled = False
        InstallProgramsBtn.Enabled = False

        ProgressLabel.Text = ""
        ProgressBar2.Visible = False

        PerfButton.Enabled = False

    End Sub

    ''' <summary>
    ''' Saves the current field values as the next defaults; DefUniData and DefUniVerse are always
    ''' written as opposite "1"/"0" strings.
    ''' </summary>
    Private Sub UpdateDefaultsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateDefaultsButton.Click

        My.Settings.DefMachine = MachineATextBox.Text
        My.Settings.DefUser = UserATextBox.Text
        My.Settings.DefPassword = PasswordATextBox.Text
        My.Settings.DefApplication = ApplicationTextBox.Text
        My.Settings.DefPort = PortATextBox.Text
        My.Settings.DefAccount = AccountATextBox.Text
        If UniDataCheckBox.Checked = True Then
            My.Settings.DefUniData = "1"
            My.Settings.DefUniVerse = "0"
        Else
            My.Settings.DefUniData = "0"
            My.Settings.DefUniVerse = "1"
        End If

        MsgBox("Defaults Updated", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Opens a session, then probes the files and permissions in a fixed order: REP.PARAMS and
    ''' ROCKET.BP (offering to create them), then VOC, then the REPMON.UO permission call. Each step
    ''' sets the GlobalVars flags and buttons that the later steps and the other handlers test.
    ''' </summary>
    Private Sub LoginAButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoginAButton.Click

        Dim PortNumber As Integer

        ' CInt raises an exception for empty or non-numeric port text, and this happens before any
        ' flag below is reset.
        PortNumber = CInt(PortATextBox.Text)

        ' All permission flags are reset so values from a previous session do not carry over; each
        ' one becomes true again only through a successful probe below.
        GlobalVars.RepToolUser = False
        GlobalVars.WriteAllowedtoBPFile = False
        GlobalVars.WriteAllowedtoParamsFile = False
        GlobalVars.WriteAllowedtoVOCFile = False
        ' For example, application "DEMO" with user "U1" sends "DEMO:U1" with service udcs, while
        ' UniVerse sends "U1" with uvcs.
        If UniDataCheckBox.Checked = True Then
            Serviceconnect = "udcs"
            If ApplicationTextBox.Text = "" Then
                Userconnect = UserATextBox.Text
            Else
                Userconnect = ApplicationTextBox.Text + ":" + UserATextBox.Text
            End If
        Else
            Serviceconnect = "uvcs"
            Userconnect = UserATextBox.Text
        End If

        Try
            GlobalVars.MachineASession = UniObjects.OpenSession(MachineATextBox.Text, PortNumber, Userconnect, PasswordATextBox.Text, AccountATextBox.Text, Serviceconnect)
        Catch ex As UniSessionException
            MsgBox("Connection Failed (UniSession Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
            ' Error 39204 on UniData gets an extra hint about VOC write access.
            If Serviceconnect = "udcs" And ex.ErrorCode.ToString = "39204" Then
                MsgBox("Check that you have write permissions to the VOC" + vbCrLf + "Or the VOC_READONLY environment variable has been set", MsgBoxStyle.Information)
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox("Connection Failed (System Exception) : " + ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' A Nothing session does nothing here, and an inactive one skips the rest, so only an
        ' active session reaches the file checks.
        If GlobalVars.MachineASession Is Nothing Then
        ElseIf GlobalVars.MachineASession.IsActive = True Then
            ' The command object belongs to this session and is reused by CreateFiles and the
            ' install steps.
            ECLcmd = GlobalVars.MachineASession.CreateUniCommand ' Setup a command object
            CleanUpDone = False

            ' The connection fields are locked while connected so that they keep matching the open
            ' session until logout.
            MachineATextBox.Enabled = False
            UserATextBox.Enabled = False
            PasswordATextBox.Enabled = False
            AccountATextBox.Enabled = False
            UniVerseCheckBox.Enabled = False
            UniDataCheckBox.Enabled = False
            LoginAButton.Enabled = False
            LogoutAButton.Enabled = True
            PortATextBox.Enabled = False
            If UniDataCheckBox.Checked Then
                ApplicationTextBox.Enabled = False
            End If

            ' Two passes. The first pass opens both files without error messages; if either fails,
            ' the user may create them, and the second pass retries and reports any failure.
            ' Declining leaves the loop with OpenOkay false. When the first pass succeeds, the
            ' second pass simply reopens both files.
            For I As Integer = 1 To 2
                ' The flag is reset at the start of each pass, so after the loop it reflects only
                ' the last pass that ran.
                OpenOkay = True
                Try
                    GlobalVars.RepParamsFile = GlobalVars.MachineASession.CreateUniFile("REP.PARAMS")
                Catch ex As UniFileException
                    If I = 2 Then
                        MsgBox("REP.PARAMS file open failed (UniFile Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                    End If
                    OpenOkay = False
                Catch ex As Exception
                    If I = 2 Then
                        MsgBox("REP.PARAMS file open failed : " + ex.Message, MsgBoxStyle.Critical)
                    End If
                    OpenOkay = False
                End Try
                Try
                    GlobalVars.RocketBPFile = GlobalVars.MachineASession.CreateUniFile("ROCKET.BP")
                Catch ex As UniFileException
                    If I = 2 Then
                        MsgBox("ROCKET.BP file open failed (UniFile Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                    End If
                    OpenOkay = False
                Catch ex As Exception
                    If I = 2 Then
                        MsgBox("ROCKET.BP file open failed : " + ex.Message, MsgBoxStyle.Critical)
                    End If
                    OpenOkay = False
                End Try
                ' CreateFiles also reopens both files and may run Check_Prog_Revision before the
                ' second pass opens them again.
                If OpenOkay = False And I = 1 Then
                    If UniDataCheckBox.Checked Then
                        MsgResponse = MsgBox("REP.PARAMS / ROCKET.BP could not be opened, Do you wish to create the Files", MsgBoxStyle.YesNo)
                    Else
                        ' On UniVerse the prompt adds the note about account flavour, which file
                        ' creation depends on.
                        MsgResponse = MsgBox("REP.PARAMS / ROCKET.BP could not be opened, Do you wish to create the Files" + vbCrLf + "(NOTE Account Flavour should be IDEAL to allow file creation to work)", MsgBoxStyle.YesNo)
                    End If
                    If MsgResponse = MsgBoxResult.Yes Then
                        CreateFiles()
                    Else
                        Exit For
                    End If
                End If
            Next
            If OpenOkay Then
                ParamButton.Enabled = True

                ' Write access is tested by writing a TESTWRITEALLOWED record; the flag starts
                ' true and any exception from the write clears it.
                GlobalVars.WriteAllowedtoParamsFile = True
                Try
                    GlobalVars.RepParamsFile.Write("TESTWRITEALLOWED", "TEST")
                Catch ex As UniFileException
                    GlobalVars.WriteAllowedtoParamsFile = False
                Catch ex As Exception
                    GlobalVars.WriteAllowedtoParamsFile = False
                End Try
                If GlobalVars.WriteAllowedtoParamsFile = False Then
                    MsgBox("You do not have write permissions to REP.PARAMS" + vbCrLf + "Some options will not be available", MsgBoxStyle.Exclamation)
                End If

                GlobalVars.WriteAllowedtoBPFile = True
                Try
                    GlobalVars.RocketBPFile.Write("TESTWRITEALLOWED", "TEST")
                Catch ex As UniFileException
                    GlobalVars.WriteAllowedtoBPFile = False
                Catch ex As Exception
                    GlobalVars.WriteAllowedtoBPFile = False
                End Try
                ' ROCKET.BP write access enables installing, but the VOC check below can disable
                ' it again.
                If GlobalVars.WriteAllowedtoBPFile = True Then
                    InstallProgramsBtn.Enabled = True
                Else
                    MsgBox("You do not have write permissions to ROCKET.BP" + vbCrLf + "Some options will not be available", MsgBoxStyle.Exclamation)
                    InstallProgramsBtn.Enabled = False
                End If

                ' Sets the install button text and the Performance button from PROGLEVEL; that
                ' text is tested further down to decide whether REPMON.UO can be called.
                Check_Prog_Revision()
            Else
                ' At least one file is still closed, so manual creation is offered and Parameters
                ' stays disabled.
                CreateFilesBtn.Enabled = True
                ParamButton.Enabled = False
            End If

            VocOpenOkay = True
            ' The VOC write flag stays false unless VOC opens and the probe write succeeds.
            GlobalVars.WriteAllowedtoVOCFile = False
            Try
                GlobalVars.VOCFile = GlobalVars.MachineASession.CreateUniFile("VOC")
            Catch ex As UniFileException
                MsgBox("VOC file open failed (UniFile Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                VocOpenOkay = False
            Catch ex As Exception
                MsgBox("VOC file open failed : " + ex.Message, MsgBoxStyle.Critical)
                VocOpenOkay = False
            End Try
            If VocOpenOkay Then
                GlobalVars.WriteAllowedtoVOCFile = True
                Try
                    GlobalVars.VOCFile.Write("TESTWRITEALLOWED", "TEST")
                Catch ex As UniFileException
                    GlobalVars.WriteAllowedtoVOCFile = False
                Catch ex As Exception
                    GlobalVars.WriteAllowedtoVOCFile = False
                End Try
                If GlobalVars.WriteAllowedtoVOCFile = False Then
                    MsgBox("You do not have write permissions to the VOC" + vbCrLf + "Some options will not be available", MsgBoxStyle.Exclamation)
                    ' Without VOC write access installing is blocked, even when ROCKET.BP is
                    ' writable.
                    InstallProgramsBtn.Enabled = False
                End If
            End If

            ' REPMON.UO is called only when both writes are allowed and the button text shows that
            ' a PROGLEVEL record was found; otherwise RepToolUser stays false.
            If GlobalVars.WriteAllowedtoBPFile = True And GlobalVars.WriteAllowedtoVOCFile = True And InstallProgramsBtn.Text <> "Install Programs" Then
                ' Two arguments: argument 0 carries the request code "11" and argument 1 returns
                ' the answer.
                RepMonUoSub = GlobalVars.MachineASession.CreateUniSubroutine("REPMON.UO", 2)
                RepMonUoSub.SetArg(0, "11")
                SubCall2Okay = True
                Try
                    RepMonUoSub.Call()
                Catch ex As UniSubroutineException
                    MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                    SubCall2Okay = False
                Catch ex As Exception
                    MsgBox("Subroutine REPMON.UO Call Failed : " + ex.Message, MsgBoxStyle.Critical)
                    SubCall2Okay = False
                End Try
                ' The server's last error is shown whether or not the call threw.
                If GlobalVars.MachineASession.LastServerError <> "" Then
                    MsgBox("LastServerError Message was " + GlobalVars.MachineASession.LastServerError, MsgBoxStyle.Information)
                End If

                If SubCall2Okay Then
                    RepMonUoReturn = RepMonUoSub.GetArgDynArray(1)
                    ' Only a first attribute of exactly "1" grants access; any other value,
                    ' including empty, leaves RepToolUser false.
                    If RepMonUoReturn.Extract(1, 0, 0).ToString = "1" Then
                        GlobalVars.RepToolUser = True
                    End If
                End If
                ' The Then branch is empty, so a message appears only when access is denied.
                If GlobalVars.RepToolUser = True Then
                Else
                    MsgBox("User does not have permissions to use reptool", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Could not determine if user has permissions to use reptool as checking program not installed yet", MsgBoxStyle.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the reptool.input.* and reptool.output.* records left in ROCKET.BP, stepping a
    ''' progress bar as it walks a select list of every record ID.
    ''' </summary>
    Private Sub Cleanup()
        Dim EndOfList As Boolean
        Dim ROCKETBP_Rid As String
        Dim I As Integer

        ' The flag is set before any work, so a second call returns at once even if this run stops
        ' part way. Each login clears it, so cleanup runs at most once per session.
        If CleanUpDone Then Exit Sub
        CleanUpDone = True

        ProgressLabel.Text = "Running Clean Up"
        ProgressLabel.Refresh()
        ' The bar starts at 10 of 60. Each record adds 1, and Maximum grows by 10 whenever the
        ' count reaches it. For 55 records: at record 50 the value reaches 60, Maximum becomes 70,
        ' the value ends at 65 and is then set to 70.
        ProgressBar2.Minimum = 0
        ProgressBar2.Maximum = 60
        ProgressBar2.Value = 10
        ProgressBar2.Visible = True

        'Loops through ROCKET.BP and deletes the reptool input and output records
        Dim RocketBPList As UniSelectList = GlobalVars.MachineASession.CreateUniSelectList(2)
        ' Select list 2 is filled with every record ID in ROCKET.BP.
        RocketBPList.Select(GlobalVars.RocketBPFile)

        ' LastRecordRead is read before the first Next, so an empty file skips the loop.
        EndOfList = RocketBPList.LastRecordRead
        I = ProgressBar2.Value
        Do Until EndOfList = True
            ROCKETBP_Rid = RocketBPList.Next()
            ' The length checks keep Substring from throwing on short IDs; "reptool.input." is 14
            ' characters long and "reptool.output." is 15.
            If ROCKETBP_Rid.Length >= 14 Then
                If ROCKETBP_Rid.Substring(0, 14) = "reptool.input." Then
                    Try
                        GlobalVars.RocketBPFile.DeleteRecord(ROCKETBP_Rid)
                    Catch ex As UniFileException
                        ' A failed delete is reported and the scan goes on to the next ID.
                        MsgBox("Failed to Delete - " + ROCKETBP_Rid + " During Cleanup", MsgBoxStyle.Information)
                    Catch ex As Exception
                        MsgBox("Failed to Delete - " + ROCKETBP_Rid + " During Cleanup", MsgBoxStyle.Information)
                    End Try
                End If
            End If
            If ROCKETBP_Rid.Length >= 15 Then
                If ROCKETBP_Rid.Substring(0, 15) = "reptool.output." Then
                    Try
                        GlobalVars.RocketBPFile.DeleteRecord(ROCKETBP_Rid)
                    Catch ex As UniFileException
                        MsgBox("Failed to Delete - " + ROCKETBP_Rid + " During Cleanup", MsgBoxStyle.Information)
                    Catch ex As Exception
                        MsgBox("Failed to Delete - " + ROCKETBP_Rid + " During Cleanup", MsgBoxStyle.Information)
                    End Try
                End If
            End If
            EndOfList = RocketBPList.LastRecordRead
            I = I + 1
            If I >= ProgressBar2.Maximum Then
                ProgressBar2.Maximum = ProgressBar2.Maximum + 10
            End If
            ProgressBar2.Value = I
        Loop
        ProgressBar2.Value = ProgressBar2.Maximum
        ProgressLabel.Text = ""
        ProgressLabel.Refresh()
        ProgressBar2.Visible = False
        RocketBPList = Nothing

    End Sub

    ''' <summary>
    ''' Cleans up ROCKET.BP when possible, closes the session and returns the form to its logged-out
    ''' state.
    ''' </summary>
    Private Sub LogoutAButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoutAButton.Click

        ' Cleanup reads ROCKET.BP, so it is skipped when that file was never opened.
        If GlobalVars.RocketBPFile IsNot Nothing AndAlso GlobalVars.RocketBPFile.IsFileOpen = True Then
            Cleanup()
        End If
        GlobalVars.RepToolUser = False
        ' ECLcmd was created from this session, so it is dropped together with it.
        UniObjects.CloseSession(GlobalVars.MachineASession)
        ECLcmd = Nothing
        GlobalVars.MachineASession = Nothing
        LogoutAButton.Enabled = False
        LoginAButton.Enabled = True
        ParamButton.Enabled = False
        PerfButton.Enabled = False
        InstallProgramsBtn.Enabled = False
        CreateFilesBtn.Enabled = False
        ' The Parameters and Performance windows are closed along with the session.
        Parameters.Close()
        Performance.Close()

        MachineATextBox.Enabled = True
        UserATextBox.Enabled = True
        PasswordATextBox.Enabled = True
        AccountATextBox.Enabled = True
        PortATextBox.Enabled = True
        UniVerseCheckBox.Enabled = True
        UniDataCheckBox.Enabled = True
        ' The application field is reopened only for UniData, matching how login uses it.
        If UniDataCheckBox.Checked = True Then
            ApplicationTextBox.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Checking one platform box unchecks the other, but unchecking does nothing, so both can end
    ''' up clear; login then takes the UniVerse path because it tests only UniDataCheckBox.
    ''' </summary>
    Private Sub UniDataCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UniDataCheckBox.CheckedChanged
        If UniDataCheckBox.Checked = True Then
            UniVerseCheckBox.Checked = False
            ApplicationTextBox.Enabled = True
        End If
    End Sub

    Private Sub UniVerseCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UniVerseCheckBox.CheckedChanged
        If UniVerseCheckBox.Checked = True Then
            UniDataCheckBox.Checked = False
            ApplicationTextBox.Enabled = False
        End If
    End Sub

    Private Sub ParamButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParamButton.Click
        Parameters.Show()
    End Sub

    Private Sub CreateFilesBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateFilesBtn.Click
        CreateFiles()
    End Sub
    ''' <summary>
    ''' Creates ROCKET.BP and REP.PARAMS with ECL commands through ECLcmd, so it needs the command
    ''' object made at login. It then reopens both files. Each create is reported on its own, and a
    ''' failure of the first does not stop the second.
    ''' </summary>
    Private Sub CreateFiles()
        Dim Succ As Boolean
        Succ = True

        ' The CREATE.FILE syntax differs by platform; on UniData ROCKET.BP is made as a DIR file.
        If UniDataCheckBox.Checked = True Then
            ECLcmd.Command = "CREATE.FILE DIR ROCKET.BP"
        Else
            ECLcmd.Command = "CREATE.FILE ROCKET.BP 19"
        End If
        Try
            ECLcmd.Execute()
        Catch ex As UniCommandException
            MsgBox("CREATE.FILE ROCKET.BP failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
            Succ = False
        Catch ex As Exception
            MsgBox("CREATE.FILE ROCKET.BP failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
            Succ = False
        End Try
        If Succ = True Then
            MsgBox("ROCKET.BP file created on the server", MsgBoxStyle.Information)
        End If

        ' Succ is reset so the REP.PARAMS message reflects only its own command.
        Succ = True
        If UniDataCheckBox.Checked = True Then
            ECLcmd.Command = "CREATE.FILE REP.PARAMS 3"
        Else
            ECLcmd.Command = "CREATE.FILE REP.PARAMS 18 3"
        End If
        Try
            ECLcmd.Execute()
        Catch ex As UniCommandException
            MsgBox("CREATE.FILE REP.PARAMS failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
            Succ = False
        Catch ex As Exception
            MsgBox("CREATE.FILE REP.PARAMS failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
            Succ = False
        End Try
        If Succ = True Then
            MsgBox("REP.PARAMS file created on the server", MsgBoxStyle.Information)
        End If

        ' The button is disabled after any attempt; only the next login can enable it again.
        CreateFilesBtn.Enabled = False

        OpenOkay = True
        Try
            GlobalVars.RepParamsFile = GlobalVars.MachineASession.CreateUniFile("REP.PARAMS")
        Catch ex As UniFileException
            MsgBox("REP.PARAMS file open failed (UniFile Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
            OpenOkay = False
        Catch ex As Exception
            MsgBox("REP.PARAMS file open failed : " + ex.Message, MsgBoxStyle.Critical)
            OpenOkay = False
        End Try
        Try
            GlobalVars.RocketBPFile = GlobalVars.MachineASession.CreateUniFile("ROCKET.BP")
        Catch ex As UniFileException
            MsgBox("ROCKET.BP file open failed (UniFile Exception)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
            OpenOkay = False
        Catch ex As Exception
            MsgBox("ROCKET.BP file open failed : " + ex.Message, MsgBoxStyle.Critical)
            OpenOkay = False
        End Try
        ' When both files open, Parameters and install are enabled and the version state is
        ' refreshed.
        If OpenOkay Then
            ParamButton.Enabled = True
            InstallProgramsBtn.Enabled = True
            Check_Prog_Revision()
        End If
    End Sub

    ''' <summary>
    ''' Installs every program in a fixed order while the bar moves from 1 to 20. BASIC sources are
    ''' compiled and cataloged, and the script files are only stored. A failure in one program is
    ''' reported by InstallProgram and the sequence carries on.
    ''' </summary>
    Private Sub InstallProgramsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstallProgramsBtn.Click
        Compile = True

        ProgressLabel.Text = InstallProgramsBtn.Text
        ProgressLabel.Refresh()
        ProgressBar2.Minimum = 0
        ProgressBar2.Maximum = 20
        ProgressBar2.Visible = True

        ProgressBar2.Value = 1

        ' Sources are read from the executable's folder; on UniVerse InstallProgram reads the
        ' ".UV" variant, for example REPMON.UO.UV.
        ProgramSourceFile = Application.StartupPath() + "\REPMON.UO"
        ProgramFile = "REPMON.UO"
        InstallProgram()

        ProgressBar2.Value = 2

        ProgramSourceFile = Application.StartupPath() + "\MONITOR.REPLOG"
        ProgramFile = "MONITOR.REPLOG"
        InstallProgram()

        ProgressBar2.Value = 3

        ProgramSourceFile = Application.StartupPath() + "\MONITOR.REPSTATUS"
        ProgramFile = "MONITOR.REPSTATUS"
        InstallProgram()

        ProgressBar2.Value = 4

        ProgramSourceFile = Application.StartupPath() + "\GET.REPTOOL.INFO"
        ProgramFile = "GET.REPTOOL.INFO"
        InstallProgram()

        ProgressBar2.Value = 5

        ProgramSourceFile = Application.StartupPath() + "\REP.CHECK.PUB.OR.SUB"
        ProgramFile = "REP.CHECK.PUB.OR.SUB"
        InstallProgram()

        ProgressBar2.Value = 6

        ProgramSourceFile = Application.StartupPath() + "\REPMON.MENU"
        ProgramFile = "REPMON.MENU"
        InstallProgram()

        ProgressBar2.Value = 7

        ProgramSourceFile = Application.StartupPath() + "\REPMON.MENU.2"
        ProgramFile = "REPMON.MENU.2"
        InstallProgram()

        ProgressBar2.Value = 8

        ProgramSourceFile = Application.StartupPath() + "\REPMON.MENU.3"
        ProgramFile = "REPMON.MENU.3"
        InstallProgram()

        ProgressBar2.Value = 9

        ProgramSourceFile = Application.StartupPath() + "\PUBLISHER.SYNC.ONE.BY.ONE"
        ProgramFile = "PUBLISHER.SYNC.ONE.BY.ONE"
        InstallProgram()

        ProgressBar2.Value = 10

        ProgramSourceFile = Application.StartupPath() + "\CHK.REP.CFG"
        ProgramFile = "CHK.REP.CFG"
        InstallProgram()


        ' Script files are stored in ROCKET.BP without running BASIC or CATALOG.
        Compile = False
        ProgressBar2.Value = 11
        ProgramSourceFile = Application.StartupPath() + "\excep_script_unix"
        ProgramFile = "excep_script_unix"
        InstallProgram()

        Compile = False
        ProgressBar2.Value = 12
        ProgramSourceFile = Application.StartupPath() + "\RepWinExcep.ps1"
        ProgramFile = "RepWinExcep.ps1"
        InstallProgram()

        Compile = False
        ProgressBar2.Value = 13
        ProgramSourceFile = Application.StartupPath() + "\RepWinExcepVariables.psm1"
        ProgramFile = "RepWinExcepVariables.psm1"
        InstallProgram()

        ' Compile is set again for the BASIC programs that follow.
        Compile = True

        ProgressBar2.Value = 14

        ProgramSourceFile = Application.StartupPath() + "\REP.CONFIGFILE"
        ProgramFile = "REP.CONFIGFILE"
        InstallProgram()

        Compile = True

        ProgressBar2.Value = 15

        ProgramSourceFile = Application.StartupPath() + "\REP.FREE.FILE.SLOTS"
        ProgramFile = "REP.FREE.FILE.SLOTS"
        InstallProgram()

        Compile = True

        ProgressBar2.Value = 16

        ProgramSourceFile = Application.StartupPath() + "\PUB.DISPLAY.LSNS"
        ProgramFile = "PUB.DISPLAY.LSNS"
        InstallProgram()

        ' offline_log_enq is stored without compiling.
        Compile = False
        ProgressBar2.Value = 17

        ProgramSourceFile = Application.StartupPath() + "\offline_log_enq"
        ProgramFile = "offline_log_enq"
        InstallProgram()

        ' UniVerse only: SET.FILE makes a temporary +QFRCK+ pointer to the UV account's VOC, COPYI
        ' copies PORT.STATUS from it into this VOC, and the pointer is then deleted.
        If UniVerseCheckBox.Checked Then
            ProgressBar2.Value = 18
            ECLcmd.Command = "SET.FILE UV VOC +QFRCK+"
            ECLCommandOkay = True
            Try
                ECLcmd.Execute()
            Catch ex As UniCommandException
                MsgBox("SET.FILE UV VOC +QFRCK+ failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                ECLCommandOkay = False
            Catch ex As Exception
                MsgBox("SET.FILE UV VOC +QFRCK+ failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
                ECLCommandOkay = False
            End Try
            If ECLCommandOkay = False Then
                MsgBox("Unable to Create PORT.STATUS in VOC, please add PORT.STATUS manually", MsgBoxStyle.Exclamation)
            End If
            ' COPYI runs even when SET.FILE failed; each step reports its own failure.
            ECLCommandOkay = True
            ECLcmd.Command = "COPYI FROM +QFRCK+ TO VOC PORT.STATUS OVERWRITING"
            Try
                ECLcmd.Execute()
            Catch ex As UniCommandException
                MsgBox("COPYI failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                ECLCommandOkay = False
            Catch ex As Exception
                MsgBox("COPYI failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
                ECLCommandOkay = False
            End Try
            If ECLCommandOkay = False Then
                MsgBox("Unable to Create PORT.STATUS in VOC, please add PORT.STATUS manually", MsgBoxStyle.Exclamation)
            End If
            ' The delete runs whatever happened before, so the temporary pointer is not left in
            ' VOC.
            ECLcmd.Command = "DELETE VOC +QFRCK+"
            Try
                ECLcmd.Execute()
            Catch ex As UniCommandException
                MsgBox("DELETE VOC +QFRCK+ failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                ECLCommandOkay = False
            Catch ex As Exception
                MsgBox("DELETE VOC +QFRCK+ failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
                ECLCommandOkay = False
            End Try
        End If

        ProgressBar2.Value = 19
        Try
            ' PROGLEVEL is set to the client's ProgramRev whether or not each program installed,
            ' so Check_Prog_Revision then finds a match and shows "ReInstall Programs".
            GlobalVars.RepParamsFile.Write("PROGLEVEL", GlobalVars.ProgramRev)
        Catch ex As UniFileException
            MsgBox("Write of PROGLEVEL to REP.PARAMS failed (UniFileException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox("Write of PROGLEVEL to REP.PARAMS failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
        End Try
        Check_Prog_Revision()
        ProgressBar2.Value = 20
        ' Logging out and back in reopens the files and reruns the write probes and the REPMON.UO
        ' permission check with the new programs.
        LogoutAButton.PerformClick()
        ProgressLabel.Text = ""
        ProgressBar2.Visible = False
        ' Logging back in reopens the files and reruns the permission checks with the newly
        ' installed programs.
        LoginAButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Reads a local text file into a dynamic array with one attribute per line, writes it to
    ''' ROCKET.BP as record ProgramFile, and when Compile is true runs BASIC and then CATALOG. Its
    ''' inputs come through the ProgramSourceFile, ProgramFile and Compile fields.
    ''' </summary>
    Private Sub InstallProgram()
        Dim FileDynARRAY As UniDynArray
        Dim SourceFileLine As Integer
        Dim Response As String
        FileDynARRAY = GlobalVars.MachineASession.CreateUniDynArray

        If UniVerseCheckBox.Checked = True Then
            ProgramSourceFile = ProgramSourceFile & ".UV"
        End If

        ' Attributes are numbered from 1, so line n of the file becomes attribute n; a three-line
        ' file fills attributes 1 to 3.
        SourceFileLine = 0
        Dim objReader As System.IO.StreamReader
        Try
            ' A missing or unreadable file is reported and nothing is written, so any existing
            ' record in ROCKET.BP is left as it was.
            objReader = New System.IO.StreamReader(ProgramSourceFile)
        Catch x As Exception
            MsgBox("Error on Reading " + ProgramSourceFile + " " + x.Message, MsgBoxStyle.OkOnly)
            Exit Sub
        End Try
        Dim ReadFileOkay As Boolean = True

        WriteOkay = True
        ' Peek returns -1 at the end of the stream; an empty file skips the loop and an empty
        ' record is written.
        Do While objReader.Peek() > -1
            Try
                TextLine = objReader.ReadLine()
            Catch x As Exception
                ReadFileOkay = False
                MsgBox("Error on Reading " + ProgramSourceFile + " " + x.Message, MsgBoxStyle.OkOnly)
            End Try
            If ReadFileOkay = True Then
                SourceFileLine = SourceFileLine + 1
                FileDynARRAY.Replace(SourceFileLine, TextLine)
            End If
        Loop
        objReader.Close()

        ' After a read error the record is not written, so a partial program never reaches the
        ' server.
        If ReadFileOkay = False Then
            Exit Sub
        End If

        WriteOkay = True
        Try
            GlobalVars.RocketBPFile.Write(ProgramFile, FileDynARRAY)
        Catch ex As UniFileException
            MsgBox("Error on Writing ROCKET.BP " + ProgramFile + " (UniFileException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
            WriteOkay = False
        Catch ex As Exception
            MsgBox("Error on Writing ROCKET.BP " + ProgramFile + " (Exception): " + ex.Message, MsgBoxStyle.Critical)
            WriteOkay = False
        End Try
        FileDynARRAY = Nothing
        If WriteOkay = True And Compile = True Then
            Dim CompileOkay As Boolean = True

            ' A fresh command object replaces ECLcmd, and the later install steps use the last one
            ' created here.
            ECLcmd = GlobalVars.MachineASession.CreateUniCommand

            ECLcmd.Command = "BASIC ROCKET.BP " + ProgramFile
            Try
                ECLcmd.Execute()
            Catch ex As UniCommandException
                MsgBox("BASIC ROCKET.BP " + ProgramFile + " failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                CompileOkay = False
            Catch ex As Exception
                MsgBox("BASIC ROCKET.BP " + ProgramFile + " failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
                CompileOkay = False
            End Try

            ' Response is read even when Execute threw. Compile errors are found in its text:
            ' "compilation failed" on UniData and "No Object Code Produced" on UniVerse.
            Response = Trim(ECLcmd.Response)

            If UniDataCheckBox.Checked Then
                ' InStr returns 0 when the text is absent, which counts as False; any match
                ' position counts as True.
                If InStr(1, Response, "compilation failed") Then
                    CompileOkay = False
                    MsgBox(Response, MsgBoxStyle.Critical)
                End If
            Else
                If InStr(1, Response, "No Object Code Produced") Then
                    CompileOkay = False
                    MsgBox(Response, MsgBoxStyle.Critical)
                End If
            End If

            If CompileOkay = True Then
                Dim CatalogOkay As Boolean = True

                ' The catalog mode differs by platform: DIRECT on UniData and LOCAL on UniVerse,
                ' both with FORCE so that an existing entry is replaced.
                If UniDataCheckBox.Checked Then
                    ECLcmd.Command = "CATALOG ROCKET.BP " + ProgramFile + " DIRECT FORCE"
                Else
                    ECLcmd.Command = "CATALOG ROCKET.BP " + ProgramFile + " LOCAL FORCE"
                End If
                Try
                    ECLcmd.Execute()
                Catch ex As UniCommandException
                    MsgBox("CATALOG ROCKET.BP " + ProgramFile + " failed (UniCommandException)" + vbCrLf + "Error Number : " + ex.ErrorCode.ToString + vbCrLf + "Error Message : " + ex.Message, MsgBoxStyle.Critical)
                    CatalogOkay = False
                Catch ex As Exception
                    MsgBox("CATALOG ROCKET.BP " + ProgramFile + " failed (Exception): " + ex.Message, MsgBoxStyle.Critical)
                    CatalogOkay = False
                End Try
            End If
            ' The server's last error is shown after the compile path, even when the compile
            ' failed.
            If GlobalVars.MachineASession.LastServerError <> "" Then
                MsgBox("LastServerError Message was " + GlobalVars.MachineASession.LastServerError, MsgBoxStyle.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads PROGLEVEL from REP.PARAMS. A failed read sets the install button to "Install Programs"
    ''' and leaves the Performance button as it was.
    ''' </summary>
    Private Sub Check_Prog_Revision()
        Dim PROGLEVEL As UniDynArray = GlobalVars.MachineASession.CreateUniDynArray
        Dim ReadOkay As Boolean
        Dim Findver() As String

        ReadOkay = True
        Try
            ' The returned array replaces the empty one created above.
            PROGLEVEL = GlobalVars.RepParamsFile.Read("PROGLEVEL")
        Catch ex As UniFileException
            ReadOkay = False
        Catch ex As Exception
            ReadOkay = False
        End Try
        If ReadOkay = True Then
            ServerVersion = PROGLEVEL.Extract(1, 0, 0).ToString
            ' This is a plain string comparison: with ProgramRev "1.5", server "1.3" gives
            ' "Upgrade Programs", and "1.50" would also differ from "1.5".
            If ServerVersion <> GlobalVars.ProgramRev Then
                InstallProgramsBtn.Text = "Upgrade Programs"
            Else
                InstallProgramsBtn.Text = "ReInstall Programs"
            End If
            ' Performance is enabled only from version 1.4 on. Each part is compared as a number,
            ' and a version without a minor part counts as minor 0.
            Findver = (ServerVersion + ".0").Split(".")
            ' "1.4" becomes "1.4.0", whose parts 1 and 4 enable the button; "2" becomes "2.0" and
            ' enables it; "1.3" disables it.
            If Val(Findver(0)) > 1 Or (Val(Findver(0)) = 1 And Val(Findver(1)) >= 4) Then
                PerfButton.Enabled = True
            Else
                PerfButton.Enabled = False
            End If
        Else
            InstallProgramsBtn.Text = "Install Programs"
        End If

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        GlobalVars.HelpFile = Application.StartupPath() + "\LoginHelp.rtf"
        AppHelp.Show()

    End Sub

    Private Sub DisclaimerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisclaimerToolStripMenuItem.Click
        GlobalVars.DisclaimerFile = Application.StartupPath() + "\Disclaimer.rtf"
        DisclaimerDisplay.Show()
    End Sub

    ''' <summary>
    ''' Builds a message from the client versions and a server line chosen from the button states:
    ''' install enabled means the files are open, Create Files enabled means they are missing, and
    ''' Login enabled means there is no session.
    ''' </summary>
    Private Sub RepVersionsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepVersionsBtn.Click
        Dim Msg As String = Nothing
        Msg = "Client Version " + Application.ProductVersion + vbCrLf + "Master Software / Script Version " + GlobalVars.ProgramRev
        If InstallProgramsBtn.Enabled = True Then
            If ServerVersion = "" Then
                Msg = Msg + vbCrLf + "Software Not Installed On Server"
            Else
                Msg = Msg + vbCrLf + "Software Version Installed On Server " + ServerVersion
            End If
        Else
            If CreateFilesBtn.Enabled = True Then
                Msg = Msg + vbCrLf + "Software Not Installed On Server"
            Else
                ' Connected with install disabled, for example without write access: the version
                ' is reported if PROGLEVEL was read, otherwise an unexpected error is reported.
                If LoginAButton.Enabled = True Then
                    Msg = Msg + vbCrLf + "Cannot Report Server Version As Not Connected"
                Else
                    If ServerVersion = "" Then
                        Msg = Msg + vbCrLf + "Cannot Report Server Version Unexpected Error"
                    Else
                        Msg = Msg + vbCrLf + "Software Version Installed On Server " + ServerVersion
                    End If
                End If
            End If
        End If
        MsgBox(Msg, MsgBoxStyle.Information, "Versions")


    End Sub

    Private Sub PerfButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerfButton.Click
        Performance.Show()
    End Sub


End Class
