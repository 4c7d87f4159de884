Public Class AppHelp

    ' Callers set HelpFile to an RTF file, or HelpFile to "" and RichTextDisplay to plain text,
    ' before each Show, so the text is loaded afresh whenever the window is shown or brought up.
    Private Sub AppHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, MyBase.Activated
        If GlobalVars.HelpFile = "" Then
            HelpTextBox.Text = GlobalVars.RichTextDisplay
        Else
            HelpTextBox.LoadFile(GlobalVars.HelpFile)
        End If
    End Sub
End Class
