''' <summary>
''' Loads the file named by GlobalVars.DisclaimerFile into the disclaimer text box when the form
''' loads.
''' </summary>
Public Class DisclaimerDisplay

    Private Sub DisclaimerDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisclaimerTextBox.LoadFile(GlobalVars.DisclaimerFile)
    End Sub
End Class
