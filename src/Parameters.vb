' Edits the replication monitor parameters held in record REP.MON.PARAMS of the REP.PARAMS file,
' and drives the REPMON.UO server subroutine to query, start and stop two monitors. Load fills the
' text boxes from that record, creates the REPMON.UO handle and then runs Status_Check.
' Status_Check re-reads the record, asks REP.CHECK.PUB.OR.SUB whether the named file is
' subscribed, calls REPMON.UO in mode 3 for the running flags, reads STOP markers from ROCKET.BP
' and enables or disables buttons to match. Commit and the two start buttons write the form back
' through UpdateParamsOnServer. After the start and stop calls, and after a successful commit,
' Status_Check runs again, so labels and buttons follow the server. ParamsRecord, RepMonUoSub and
' the success flags are shared by all handlers, so RepMonUoSub must exist before Status_Check
' first runs.
Imports IBMU2.UODOTNET

Public Class Parameters

    ''' <summary>
    ''' Holds the record as last read from REP.PARAMS. UpdateParamsOnServer edits it in place with
    ''' Replace, so any attributes beyond 9 that came from the server are written back unchanged.
    ''' </summary>
    Public ParamsRecord As UniDynArray = Nothing
    ''' <summary>
    ''' Scratch values for the two sleep-box validators. They are overwritten on every keystroke and
    ''' carry no meaning between events.
    ''' </summary>
    Public Valid As Boolean
    Public TestInt As Integer
    ''' <summary>
    ''' Status_Check recreates this handle on every run in which the file name box is not blank.
    ''' </summary>
    Public CheckPubOrSub As UniSubroutine = Nothing 'Defined on load and used to check if a file is subscribed or not
    ''' <summary>
    ''' Created once in Load and reused by every handler. Argument 0 is set to a mode code before
    ''' each call: 3 for status, 1 and 2 for the stop buttons, 4 and 5 for the start buttons, 6 for
    ''' the reptool test. Argument 1 carries the reply.
    ''' </summary>
    Public RepMonUoSub As UniSubroutine = Nothing
    ''' <summary>
    ''' Set only by UpdateParamsOnServer. It is True before the write and turns False on any
    ''' exception, so callers test it straight after the call.
    ''' </summary>
    Public WriteOkay As Boolean
    ''' <summary>
    ''' Success flag for the most recent subroutine call. Status_Check, the start buttons and the
    ''' test button all reset and reuse it.
    ''' </summary>
    Public SubCallOkay As Boolean = True
    Public SubCall2Okay As Boolean = True
    Public RepMonUoReturn As UniDynArray = Nothing 'Multi fuction return from REPMON.UO

    Private Sub Parameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Read Parameters and display 
        Try
            ParamsRecord = RepParamsFile.Read("REP.MON.PARAMS")
        Catch ex As UniFileException
            ' Error code 30001 is the one failure treated as recoverable: an empty record stands
            ' in, so every field loads blank instead of the form closing.
            If ex.ErrorCode <> 30001 Then
                MsgBox("REP.MON.PARAMS read from file REP.PARAMS failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                    & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            Else
                ParamsRecord = New UniDynArray(MachineASession, "")
            End If
        Catch ex As Exception
            MsgBox("REP.MON.PARAMS read from file REP.PARAMS failed : " & ex.Message, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try
        ' Attribute order is fixed: 1 file, 2 from machine, 3 sender, 4 SleepRW, 5 email, 6
        ' SleepST, 7 mailx location, 8 host name. Setting SleepRW and SleepST here fires their
        ' TextChanged validators, so an out-of-range stored period is cleared with a message.
        PubSubFile.Text = ParamsRecord.Extract(1).ToString
        FromMachine.Text = ParamsRecord.Extract(2).ToString
        FromSender.Text = ParamsRecord.Extract(3).ToString
        SleepRW.Text = ParamsRecord.Extract(4).ToString
        SleepST.Text = ParamsRecord.Extract(6).ToString
        EmailTo.Text = ParamsRecord.Extract(5).ToString
        MailxLocation.Text = ParamsRecord.Extract(7).ToString
        ' Attribute 8 is loaded into HostName only here. Status_Check does not refresh it.
        HostName.Text = ParamsRecord.Extract(8).ToString
        'Disable reptool test until root subscribed file is found
        TestRepToolBtn.Enabled = False
        'List Monitor Status
        RepMonUoSub = MachineASession.CreateUniSubroutine("REPMON.UO", 2)
        ' Status_Check reads the record again and overwrites the fields just filled. It also
        ' applies the defaults for a blank machine or sender.
        Status_Check()
        ' Status_Check may already have set this button. The commit permission is applied again
        ' here so that a message can be shown.
        If WriteAllowedtoParamsFile = True Then
            CommitButton.Enabled = True
        Else
            CommitButton.Enabled = False
            MsgBox("You do not have permissions to commit updates to the REP.PARAMS file", MsgBoxStyle.Exclamation)
        End If
        If RepToolUser = False Then
            MsgBox("The user are are currently logged in as cannot run the reptool / uvreptool command" & vbCrLf _
                   & "Some options will not be available", MsgBoxStyle.Exclamation)
        End If
        If WriteAllowedtoVOCFile = False Then
            MsgBox("You do not have write permissions to the VOC" & vbCrLf _
                   & "Some options will not be available", MsgBoxStyle.Exclamation)
        End If
        If WriteAllowedtoBPFile = False Then
            MsgBox("You do not have write permissions to the ROCKET.BP file" & vbCrLf _
                   & "Some options will not be available", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub SleepRW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SleepRW.TextChanged
        ' Valid and TestInt are shared by both period boxes. Only whole minutes from 1 to 240 are
        ' kept; anything else clears the box, and a blank box is left as it is.
        Valid = Integer.TryParse(SleepRW.Text, TestInt)
        If Valid = True Then
            ' With the 1–240 range, "0" or "300" parse but are rejected. "2.5" fails TryParse and
            ' reaches the whole-minutes branch. Clearing the box fires TextChanged again with an
            ' empty string, which matches neither branch, so the handler does not loop.
            If TestInt < 1 Or TestInt > 240 Then
                MsgBox("Sleep Value is between 1 and 240 minutes", MsgBoxStyle.Information)
                SleepRW.Text = ""
            End If
        ElseIf SleepRW.Text <> "" Then
            MsgBox("Value is in whole minutes", MsgBoxStyle.Information)
            SleepRW.Text = ""
        End If
    End Sub

    Private Sub SleepST_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SleepST.TextChanged
        ' Same 1–240 whole-minute rule as SleepRW, applied to the group status period stored in
        ' attribute 6.
        Valid = Integer.TryParse(SleepST.Text, TestInt)
        If Valid = True Then
            If TestInt < 1 Or TestInt > 240 Then
                MsgBox("Sleep Value is between 1 and 240 minutes", MsgBoxStyle.Information)
                SleepST.Text = ""
            End If
        ElseIf SleepST.Text <> "" Then
            MsgBox("Value is in whole minutes", MsgBoxStyle.Information)
            SleepST.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every label and button state from the server. It closes the form on an unexpected
    ''' read error, and the late permission checks below have the last word on which buttons are
    ''' enabled.
    ''' </summary>
    Private Sub Status_Check()
        'Read Parameters and display 
        Try
            ParamsRecord = RepParamsFile.Read("REP.MON.PARAMS")
        Catch ex As UniFileException
            If ex.ErrorCode <> 30001 Then
                MsgBox("REP.MON.PARAMS read from file REP.PARAMS failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                    & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            Else
                ParamsRecord = New UniDynArray(MachineASession, "")
            End If
        Catch ex As Exception
            MsgBox("REP.MON.PARAMS read from file REP.PARAMS failed : " & ex.Message, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try
        PubSubFile.Text = ParamsRecord.Extract(1).ToString
        FromMachine.Text = ParamsRecord.Extract(2).ToString
        FromSender.Text = ParamsRecord.Extract(3).ToString
        SleepRW.Text = ParamsRecord.Extract(4).ToString
        SleepST.Text = ParamsRecord.Extract(6).ToString
        EmailTo.Text = ParamsRecord.Extract(5).ToString
        MailxLocation.Text = ParamsRecord.Extract(7).ToString
        ' Blank machine and sender get defaults on screen only. They reach the server only if the
        ' form is later written back.
        If FromMachine.Text = "" Then
            FromMachine.Text = MachineASession.HostName
        End If
        If FromSender.Text = "" Then
            FromSender.Text = "Administrator"
        End If
        SubCall2Okay = True
        SubCallOkay = True
        ' Stays Nothing if the subscription check call fails, so neither the "1" nor the "0" tests
        ' below match.
        Dim SubStatus As String = Nothing
        Dim Rwerrorlist As UniDynArray = Nothing
        Dim repmonlist As UniDynArray = Nothing

        ' Set first so that a failed subscription check leaves the label at "Not a Subscribed
        ' File". The start buttons test this exact text, so a failed check also blocks starting.
        SubStatusLbl.Text = "Not a Subscribed File"
        If PubSubFile.Text <> "" Then
            ' The subroutine takes two arguments: the file name in argument 0 and the reply in
            ' argument 1.
            CheckPubOrSub = MachineASession.CreateUniSubroutine("REP.CHECK.PUB.OR.SUB", 2)
            CheckPubOrSub.SetArg(0, PubSubFile.Text)
            Try
                CheckPubOrSub.Call()
            Catch ex As UniSubroutineException
                MsgBox("Subroutine REP.CHECK.PUB.OR.SUB Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                       "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                SubCallOkay = False
            Catch ex As Exception
                MsgBox("Subroutine REP.CHECK.PUB.OR.SUB Call Failed : " & ex.Message, MsgBoxStyle.Critical)
                SubCallOkay = False
            End Try
            If SubCallOkay = True Then
                SubStatus = CheckPubOrSub.GetArg(1)
            End If
        Else
            ' A blank file name is reported as "0" without calling the server. This also feeds the
            ' different-account warning at the end.
            SubStatus = "0"
        End If
        TestRepToolBtn.Enabled = False
        If SubCallOkay = True Then
            If SubStatus = "1" Then
                SubStatusLbl.Text = "Subscribed File"
                TestRepToolBtn.Enabled = True
            Else
                SubStatusLbl.Text = "Not a Subscribed File"
            End If
        End If

        ' Start from the not-running state with both start buttons disabled. Only a successful
        ' mode 3 call below can switch them on, so a failed call leaves all monitor buttons off.
        RepRunStatusLbl.Text = "Monitor Not Running"
        RwRunStatusLbl.Text = "Monitor Not Running"
        RsStartMonBtn.Enabled = False
        RwStartMonBtn.Enabled = False
        If RepToolUser = True And WriteAllowedtoBPFile = True And WriteAllowedtoVOCFile = True Then
            TestRepToolBtn.Enabled = True
        Else
            TestRepToolBtn.Enabled = False
        End If

        ' Mode 3 is the only mode whose reply is read for running flags.
        RepMonUoSub.SetArg(0, "3")
        SubCall2Okay = True
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                   "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            SubCall2Okay = False
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
            SubCall2Okay = False
        End Try
        ' Any server error text is shown whether or not the call raised an exception.
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " & MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        If SubCall2Okay = True Then
            RepMonUoReturn = RepMonUoSub.GetArgDynArray(1)
            ' In attribute 1 of the reply, value 1 drives the Rw (writer errlog) widgets and value
            ' 2 drives the Rep/Rs (group status) widgets. "1" means running; anything else,
            ' including an empty value, enables the matching start button.
            If RepMonUoReturn.Extract(1, 1, 0).ToString = "1" Then
                RwRunStatusLbl.Text = "Monitor Running"
            Else
                RwStartMonBtn.Enabled = True
            End If
            If RepMonUoReturn.Extract(1, 2, 0).ToString = "1" Then
                RepRunStatusLbl.Text = "Monitor Running"
            Else
                If RepToolUser = True Then
                    RsStartMonBtn.Enabled = True
                Else
                    RsStartMonBtn.Enabled = False
                End If
            End If
        End If
        ' The stop marker is read only for a running monitor. A record whose attribute 1 is
        ' exactly "STOP" means a stop is already requested. A missing record (30001) becomes
        ' empty, which reads as "not set" and enables the stop button.
        If RwRunStatusLbl.Text = "Monitor Not Running" Then
            RwSetStopBtn.Enabled = False
        Else
            Try
                Rwerrorlist = RocketBPFile.Read("rwerrorlist")
            Catch ex As UniFileException
                If ex.ErrorCode <> 30001 Then
                    MsgBox("rwerrorlist read from file ROCKET.BP failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                        & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                    Me.Close()
                    Exit Sub
                Else
                    Rwerrorlist = New UniDynArray(MachineASession, "")
                End If
            Catch ex As Exception
                MsgBox("rwerrorlist read from file ROCKET.BP failed : " & ex.Message, MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            End Try
            If Rwerrorlist.Extract(1).ToString = "STOP" Then
                RwStopStatusLbl.Text = "Stop has been set"
                RwSetStopBtn.Enabled = False
            Else
                RwStopStatusLbl.Text = "Stop has not been set"
                RwSetStopBtn.Enabled = True
            End If
        End If
        ' Same stop-marker logic for the group status monitor, using record repmonlist.
        If RepRunStatusLbl.Text = "Monitor Not Running" Then
            RsSetStopBtn.Enabled = False
        Else
            Try
                repmonlist = RocketBPFile.Read("repmonlist")
            Catch ex As UniFileException
                If ex.ErrorCode <> 30001 Then
                    MsgBox("repmonlist read from file ROCKET.BP failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                        & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                    Me.Close()
                    Exit Sub
                Else
                    repmonlist = New UniDynArray(MachineASession, "")
                End If
            Catch ex As Exception
                MsgBox("repmonlist read from file ROCKET.BP failed : " & ex.Message, MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            End Try
            If repmonlist.Extract(1).ToString = "STOP" Then
                RepStopStatusLbl.Text = "Stop has been set"
                RsSetStopBtn.Enabled = False
            Else
                RepStopStatusLbl.Text = "Stop has not been set"
                RsSetStopBtn.Enabled = True
            End If
        End If
        'Re check permission (this would also be set at menu level)
        If WriteAllowedtoParamsFile = False Then
            CommitButton.Enabled = False
        End If
        ' These checks come after all the status-based enabling so that missing BP or reptool
        ' rights always win over a running or stopped state.
        If WriteAllowedtoBPFile = False Then
            RsStartMonBtn.Enabled = False
            RwStartMonBtn.Enabled = False
            RwSetStopBtn.Enabled = False
            RsSetStopBtn.Enabled = False
            TestRepToolBtn.Enabled = False
        End If
        If RepToolUser = False Then
            TestRepToolBtn.Enabled = False
            RsStartMonBtn.Enabled = False
        End If

        ' Repaints the updated labels before the possible modal warning below.
        Me.Refresh()
        ' Example: the writer monitor reports running while the file name box is blank, so
        ' SubStatus is "0" and the warning appears. If the subscription call failed, SubStatus is
        ' Nothing and no warning is shown.
        If (RepRunStatusLbl.Text = "Monitor Running" Or RwRunStatusLbl.Text = "Monitor Running") And SubStatus = "0" Then
            MsgBox("It appears the Monitors may be running in a different account", MsgBoxStyle.Exclamation)
        End If
    End Sub
    Private Sub CommitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CommitButton.Click
        UpdateParamsOnServer()
        If WriteOkay Then
            MsgBox("Parameters Updated on the Server", MsgBoxStyle.Information)
            ' Runs only after a good write. The form then shows what the server now holds,
            ' defaults included.
            Status_Check()
        End If
    End Sub

    Private Sub RwSetStopBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RwSetStopBtn.Click
        ' Mode 1 is sent for the writer monitor stop. Status_Check runs even if the call fails, so
        ' the stop label shows the marker actually on the server.
        RepMonUoSub.SetArg(0, "1")
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                   "Error Message : " & ex.Message, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
        End Try
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " & MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        Status_Check()
    End Sub

    Private Sub RsStartMonBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RsStartMonBtn.Click
        ' These checks use the form's current fields, not the server record. The parameters are
        ' written first so the monitor reads the values just checked; a failed write stops the
        ' start.
        If SubStatusLbl.Text = "Subscribed File" And FromMachine.Text <> "" And FromSender.Text <> "" And SleepST.Text <> "" And EmailTo.Text <> "" Then
            UpdateParamsOnServer()
            If WriteOkay = False Then
                Exit Sub
            End If
            ' Mode 5 starts the group status monitor. SubCallOkay is reset first because an
            ' earlier handler may have left it False.
            RepMonUoSub.SetArg(0, "5")
            SubCallOkay = True
            Try
                RepMonUoSub.Call()
            Catch ex As UniSubroutineException
                MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                       "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                SubCallOkay = False
            Catch ex As Exception
                MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
                SubCallOkay = False
            End Try
            If SubCallOkay = True Then
                MsgBox("Request to Start Replication Group Status monitior has been made", MsgBoxStyle.Information)
            End If
            If MachineASession.LastServerError <> "" Then
                MsgBox("LastServerError Message was " & MachineASession.LastServerError, MsgBoxStyle.Information)
            End If
            Status_Check()
        Else
            MsgBox("Not all of the required Parameters are set on the Server", MsgBoxStyle.Information)

        End If
    End Sub

    Private Sub RwStartMonBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RwStartMonBtn.Click
        ' Mirrors the group status start but requires SleepRW instead of SleepST and sends mode 4.
        ' The label test only passes after a successful subscription check.
        If SubStatusLbl.Text = "Subscribed File" And FromMachine.Text <> "" And FromSender.Text <> "" And SleepRW.Text <> "" And EmailTo.Text <> "" Then
            UpdateParamsOnServer()
            If WriteOkay = False Then
                Exit Sub
            End If
            RepMonUoSub.SetArg(0, "4")
            SubCallOkay = True
            Try
                RepMonUoSub.Call()
            Catch ex As UniSubroutineException
                MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                       "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                SubCallOkay = False
            Catch ex As Exception
                MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
                SubCallOkay = False
            End Try
            If SubCallOkay = True Then
                MsgBox("Request to Start Replication Writer errlog monitior has been made", MsgBoxStyle.Information)
            End If
            If MachineASession.LastServerError <> "" Then
                MsgBox("LastServerError Message was " & MachineASession.LastServerError, MsgBoxStyle.Information)
            End If
            Status_Check()
        Else
            MsgBox("Not all of the required Parameters are set on the Server", MsgBoxStyle.Information)

        End If
    End Sub

    Private Sub RsSetStopBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RsSetStopBtn.Click
        ' Mode 2 is sent for the group status stop. As with the writer stop, Status_Check always
        ' follows.
        RepMonUoSub.SetArg(0, "2")
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                   "Error Message : " & ex.Message, MsgBoxStyle.Critical)
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
        End Try
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " & MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        Status_Check()
    End Sub

    ''' <summary>
    ''' Trims the boxes in place, maps them into ParamsRecord and writes the record. The trimmed
    ''' text is written back to the form, which re-runs the sleep validators. WriteOkay reports the
    ''' outcome to the caller.
    ''' </summary>
    Private Sub UpdateParamsOnServer()
        PubSubFile.Text = Trim(PubSubFile.Text)
        FromMachine.Text = Trim(FromMachine.Text)
        FromSender.Text = Trim(FromSender.Text)
        SleepRW.Text = Trim(SleepRW.Text)
        EmailTo.Text = Trim(EmailTo.Text)
        SleepST.Text = Trim(SleepST.Text)
        MailxLocation.Text = Trim(MailxLocation.Text)
        ' Removes a single trailing slash, for example "/usr/bin/" (length 9) becomes "/usr/bin".
        ' "/a//" becomes "/a/", and an empty box is left alone.
        Dim MailxTextLen As Integer = Len(MailxLocation.Text)
        If MailxTextLen > 0 Then
            If Mid(MailxLocation.Text, MailxTextLen, 1) = "/" Then
                MailxLocation.Text = Mid(MailxLocation.Text, 1, MailxTextLen - 1)
            End If
        End If
        ParamsRecord.Replace(1, 0, 0, PubSubFile.Text)
        ParamsRecord.Replace(2, 0, 0, FromMachine.Text)
        ParamsRecord.Replace(3, 0, 0, FromSender.Text)
        ParamsRecord.Replace(4, 0, 0, SleepRW.Text)
        ' Email goes to attribute 5 and SleepST to 6, not the order of the form's boxes. Load and
        ' Status_Check read with the same mapping.
        ParamsRecord.Replace(5, 0, 0, EmailTo.Text)
        ParamsRecord.Replace(6, 0, 0, SleepST.Text)
        ParamsRecord.Replace(7, 0, 0, MailxLocation.Text)
        ' A blank HostName falls back to the session's host name. The box itself is not trimmed or
        ' updated.
        If HostName.Text = "" Then
            ParamsRecord.Replace(8, 0, 0, MachineASession.HostName)
        Else
            ParamsRecord.Replace(8, 0, 0, HostName.Text)
        End If
        ' Attribute 9 records the server type: "UD" when the session service is "udcs", "UV" for
        ' any other service.
        If MachineASession.Service = "udcs" Then
            ParamsRecord.Replace(9, 0, 0, "UD")
        Else
            ParamsRecord.Replace(9, 0, 0, "UV")
        End If

        ' Reset before each write so that a failure from an earlier attempt does not block later
        ' callers.
        WriteOkay = True
        Try
            RepParamsFile.Write("REP.MON.PARAMS", ParamsRecord)
        Catch ex As UniFileException
            MsgBox("REP.MON.PARAMS write to file REP.PARAMS failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                    & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            WriteOkay = False
        Catch ex As Exception
            MsgBox("REP.MON.PARAMS write to file REP.PARAMS failed (Exception)" & ex.Message, MsgBoxStyle.Critical)
            WriteOkay = False
        End Try
    End Sub

    ''' <summary>
    ''' Sends mode 6 and shows the reply without refreshing the status.
    ''' </summary>
    Private Sub TestRepToolBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestRepToolBtn.Click
        'Tests the REPTOOL subroutine 
        RepMonUoSub.SetArg(0, "6")
        SubCallOkay = True
        Dim Counter As Integer
        Dim Counter2 As Integer
        Dim UoReturnString As String = Nothing
        Try
            RepMonUoSub.Call()
        Catch ex As UniSubroutineException
            MsgBox("Subroutine REPMON.UO Call Failed (UniSubroutine Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf & _
                   "Error Message : " & ex.Message, MsgBoxStyle.Critical)
            SubCallOkay = False
        Catch ex As Exception
            MsgBox("Subroutine REPMON.UO Call Failed : " & ex.Message, MsgBoxStyle.Critical)
            SubCallOkay = False
        End Try
        If MachineASession.LastServerError <> "" Then
            MsgBox("LastServerError Message was " & MachineASession.LastServerError, MsgBoxStyle.Information)
        End If
        If SubCallOkay = True Then
            RepMonUoReturn = RepMonUoSub.GetArgDynArray(1)
            ' Joins the reply's attributes with CRLF. For example, attributes "A", "B", "C" become
            ' "A\r\nB\r\nC". With a count of 0 the loop does not run and UoReturnString stays
            ' Nothing.
            Counter2 = RepMonUoReturn.Dcount
            For Counter = 1 To Counter2
                If Counter = 1 Then
                    UoReturnString = RepMonUoReturn.Extract(1).ToString
                Else
                    UoReturnString = UoReturnString & vbCrLf & RepMonUoReturn.Extract(Counter).ToString
                End If
            Next Counter
            RichTextDisplay = UoReturnString
            ' The help menu sets HelpFile to a file name before showing the same AppHelp form.
            ' Here it is cleared and RichTextDisplay carries the joined reply instead.
            HelpFile = ""
            AppHelp.Show()
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        HelpFile = "ParametersHelp.rtf"
        AppHelp.Show()
    End Sub

    Private Sub RwLastErrorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RwLastErrorBtn.Click
        Dim LastErrorData As UniDynArray = Nothing
        Dim Counter As Integer = 0
        Dim OutputstrString As String = ""
        Try
            ' Unlike the reads in Status_Check, a failed read here only ends the handler and
            ' leaves the form open. A missing record (30001) gives an empty array, whose count of
            ' 0 produces "No Errors Reported".
            LastErrorData = RocketBPFile.Read("rwerrorlist.txt")
        Catch ex As UniFileException
            If ex.ErrorCode <> 30001 Then
                MsgBox("rwerrorlist.txt read from file ROCKET.BP failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                    & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            Else
                LastErrorData = New UniDynArray(MachineASession, "")
            End If
        Catch ex As Exception
            MsgBox("rwerrorlist.txt read from file ROCKET.BP failed : " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Counter = LastErrorData.Dcount
        If Counter = 0 Then
            OutputstrString = "No Errors Reported"
        Else
            ' Each attribute becomes one line of the message box. The first line is assigned and
            ' the rest are appended after a CRLF.
            For Counter2 As Integer = 1 To Counter
                If Counter2 = 1 Then
                    OutputstrString = LastErrorData.Extract(Counter2).ToString
                Else
                    OutputstrString = OutputstrString & vbCrLf & LastErrorData.Extract(Counter2).ToString
                End If
            Next Counter2
        End If
        MsgBox(OutputstrString, MsgBoxStyle.Information, "Replication Writter - Last Error Sent")
    End Sub

    Private Sub GsLastErrorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GsLastErrorBtn.Click
        Dim LastErrorData As UniDynArray = Nothing
        Dim Counter As Integer = 0
        Dim OutputstrString As String = ""
        Try
            ' Same read-and-join pattern as the writer's last-error button, applied to record
            ' repstatusrep.txt with its own title.
            LastErrorData = RocketBPFile.Read("repstatusrep.txt")
        Catch ex As UniFileException
            If ex.ErrorCode <> 30001 Then
                MsgBox("repstatusrep.txt read from file ROCKET.BP failed (UniFile Exception)" & vbCrLf & "Error Number : " & ex.ErrorCode.ToString & vbCrLf _
                    & "Error Message : " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            Else
                LastErrorData = New UniDynArray(MachineASession, "")
            End If
        Catch ex As Exception
            MsgBox("repstatusrep.txt read from file ROCKET.BP failed : " & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Counter = LastErrorData.Dcount
        If Counter = 0 Then
            OutputstrString = "No Errors Reported"
        Else
            For Counter2 As Integer = 1 To Counter
                If Counter2 = 1 Then
                    OutputstrString = LastErrorData.Extract(Counter2).ToString
                Else
                    OutputstrString = OutputstrString & vbCrLf & LastErrorData.Extract(Counter2).ToString
                End If
            Next Counter2
        End If
        MsgBox(OutputstrString, MsgBoxStyle.Information, "Replication LSN Status - Last Error Sent")
    End Sub
End Class
