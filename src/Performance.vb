' Drives a server-side performance monitor by calling the subroutine REPMON.UO over the shared
' MachineASession, with argument 0 set to "7" to start, "8" to stop, "9" to read status and "10"
' to gather statistics. Each button handler follows the same pattern: set the argument, disable
' its own button, show a status message, call the subroutine, report any exception, show any
' LastServerError, then re-enable the button. Gathering first runs the stop handler without its
' prompt by setting StopConf. Status results come back in argument 1 and are shown through the
' AppHelp form.
Imports IBMU2.UODOTNET

Public Class Performance
    ''' <summary>
    ''' Created once in Performance_Load and reused by every handler, so each handler must overwrite
    ''' argument 0 before calling it.
    ''' </summary>
    Public RepMonUoSub As UniSubroutine = Nothing
    ''' <summary>
    ''' Set to True before each call and cleared by either catch branch; the code after each Try
    ''' reads it to pick the success or failure message.
    ''' </summary>
    Public ProgramRun As Boolean = True
    ''' <summary>
    ''' Holds the label text from before a gather or status call so the handler can put it back
    ''' afterwards.
    ''' </summary>
    Public OldStatus As String = Nothing
    Public RepMonUoReturn As UniDynArray = Nothing
    ''' <summary>
    ''' True only while GatherResultsBtn_Click triggers StopMonBtn.
    ''' </summary>
    Public StopConf As Boolean = False

    Private Sub ExitBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitBtn.Click
        Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        HelpFile = "PerformanceHelp.rtf"
        AppHelp.Show()
    End Sub

    Private Sub Performance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Two arguments: index 0 carries the request code and index 1 is read back by
        ' StatusArrayBtn_Click. MachineASession must already be open when the form loads.
        RepMonUoSub = MachineASession.CreateUniSubroutine("REPMON.UO", 2)
        StatusLabel.Text = ""
        If RepToolUser = False Then
            MsgBox("The user are are currently logged in as cannot run the reptool / uvreptool command" & vbCrLf & "Some options will not be available", MsgBoxStyle.Exclamation)
        End If
        If WriteAllowedtoVOCFile = False Then
            MsgBox("You do not have write permissions to the VOC" & vbCrLf & "Some options will not be available", MsgBoxStyle.Exclamation)
        End If
        If WriteAllowedtoBPFile = False Then
            MsgBox("You do not have write permissions to the ROCKET.BP file" & vbCrLf & "Some options will not be available", MsgBoxStyle.Exclamation)
        End If
        ' All four server buttons need all three flags. Each missing permission has already raised
        ' its own warning above, so a user lacking two permissions sees two boxes and then finds
        ' every button disabled.
        If RepToolUser = True And WriteAllowedtoBPFile = True And WriteAllowedtoVOCFile = True Then
            StartMonBtn.Enabled = True
            StopMonBtn.Enabled = True
            StatusArrayBtn.Enabled = True
            GatherResultsBtn.Enabled = True
        Else
            StartMonBtn.Enabled = False
            StopMonBtn.Enabled = False
            StatusArrayBtn.Enabled = False
            GatherResultsBtn.Enabled = False
        End If
    End Sub

    Private Sub StartMonBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartMonBtn.Click
        RepMonUoSub.SetArg(0, "7")
        StartMonBtn.Enabled = False
        StatusLabel.Text = "Starting Monitoring"
        ' Refresh repaints the label now, because the blocking Call below holds the UI thread and
        ' the new text would otherwise not appear until the handler returned.
        StatusLabel.Refresh()
        ProgramRun = True
        Try
            ' Both catch branches only report the error and clear ProgramRun, so execution still
            ' reaches the status update and the button is re-enabled.
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        End Try
        If ProgramRun = True Then
            MsgBox("Performance Monitoring Started on Server", MsgBoxStyle.Information)
            StatusLabel.Text = "Monitoring Started"
        Else
            StatusLabel.Text = "Monitoring Start Failed"
        End If
        ' Checked whatever the call's outcome, so a server message is shown even after a
        ' successful start.
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " + MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        StartMonBtn.Enabled = True
    End Sub

    Private Sub StopMonBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopMonBtn.Click
        ' When the prompt is shown, only Yes lets the stop go ahead.
        If StopConf = False Then
            Dim Resp As Integer = MessageBox.Show("Confirm Monitoring Will Be Stopped", "Stop Monitoring", MessageBoxButtons.YesNoCancel)
            ' MessageBox.Show returns a DialogResult; vbCancel (2) and vbNo (7) have the same
            ' values as DialogResult.Cancel and DialogResult.No, so these comparisons match the
            ' buttons.
            If Resp = vbCancel Then
                Exit Sub
            End If
            If Resp = vbNo Then
                Exit Sub
            End If
        End If
        RepMonUoSub.SetArg(0, "8")
        StopMonBtn.Enabled = False
        StatusLabel.Text = "Stopping Monitoring"
        StatusLabel.Refresh()
        ProgramRun = True
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        End Try
        If ProgramRun = True Then
            MsgBox("Performance Monitoring Stopped on Server", MsgBoxStyle.Information)
            StatusLabel.Text = "Monitoring Stopped"
        Else
            StatusLabel.Text = "Monitoring Stop Failed"
        End If
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " + MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        StopMonBtn.Enabled = True
    End Sub

    Private Sub GatherResultsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GatherResultsBtn.Click
        Dim ResponseString As String = "Performance Monitoring needs to be stopped to gather the Statistics"
        ResponseString = ResponseString & vbCrLf & "If the monitoring period has already been stopped or finished then press Yes"
        ResponseString = ResponseString & vbCrLf & "If a longer period is required press No or Cancel"
        Dim Resp As Integer = MessageBox.Show(ResponseString, "Stop Monitoring", MessageBoxButtons.YesNoCancel)
        If Resp = vbCancel Then
            Exit Sub
        End If
        If Resp = vbNo Then
            Exit Sub
        End If
        ' StopConf makes StopMonBtn_Click skip its own Yes/No/Cancel prompt, since the user already
        ' confirmed here. PerformClick runs that handler to the end before the next line, so
        ' resetting StopConf straight after keeps later manual Stop clicks confirmed.
        StopConf = True
        ' The stop handler's outcome is not checked here; ProgramRun is set to True again below
        ' before the gather call.
        StopMonBtn.PerformClick()
        StopConf = False
        RepMonUoSub.SetArg(0, "10")
        GatherResultsBtn.Enabled = False
        ' Captured after the stop has run, so the text restored later is the stop result, for
        ' example "Monitoring Stopped".
        OldStatus = StatusLabel.Text
        StatusLabel.Text = "Gathering Stats"
        StatusLabel.Refresh()
        ProgramRun = True
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        End Try
        If ProgramRun = True Then
            ' The file list appears only on success; on failure the catch branch has already shown
            ' the error.
            MsgBox("Gathering Stats Done" & vbCrLf & "See Items in ROCKET.BP" & vbCrLf & "BufferUpdateData.CSV" & vbCrLf & "GroupLatencyData.CSV" & vbCrLf & "GroupPerfData.CSV" & vbCrLf & "ObjectUpdateData.CSV", MsgBoxStyle.Information)
        End If
        ' Unlike start and stop, which leave a result in the label, gather and status always put
        ' back the earlier text.
        StatusLabel.Text = OldStatus
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " + MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        GatherResultsBtn.Enabled = True
    End Sub

    Private Sub StatusArrayBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusArrayBtn.Click
        RepMonUoSub.SetArg(0, "9")
        Dim IdxCount As Integer
        Dim Idx As Integer
        Dim DisplayString As String = Nothing
        StatusArrayBtn.Enabled = False
        OldStatus = StatusLabel.Text
        StatusLabel.Text = "Getting Status"
        StatusLabel.Refresh()
        ProgramRun = True
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
            ProgramRun = False
        End Try
        If ProgramRun = True Then
            ' Argument 1 is read only after a call that did not throw; Dcount gives the number of
            ' fields in the returned dynamic array.
            RepMonUoReturn = RepMonUoSub.GetArgDynArray(1)
            IdxCount = RepMonUoReturn.Dcount()
            ' Joins the fields in order with CRLF; for example three fields "A", "B" and "C" give
            ' "A", CRLF, "B", CRLF, "C". If Dcount is 0 the loop does not run and DisplayString
            ' stays Nothing.
            For Idx = 1 To IdxCount
                If Idx = 1 Then
                    DisplayString = RepMonUoReturn.Extract(1).ToString
                Else
                    DisplayString = DisplayString & vbCrLf & RepMonUoReturn.Extract(Idx).ToString
                End If
            Next
            ' AppHelp serves both the help text (HelpFile set to an rtf name, as in the Help menu
            ' handler) and this status text (HelpFile emptied, RichTextDisplay filled), so both
            ' shared values are set before Show.
            RichTextDisplay = DisplayString
            HelpFile = ""
            AppHelp.Show()
        End If
        StatusLabel.Text = OldStatus
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " + MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        StatusArrayBtn.Enabled = True
    End Sub
End Class
