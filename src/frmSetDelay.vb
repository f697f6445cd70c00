''' <summary>
''' Asks for RS_DELAY, the number of whole hours that WriteRS300DelayOutput drops from the start of
''' an RS300 report. Cancel or closing the form leaves it as it was.
''' </summary>
Public Class frmSetDelay

    Private Sub frmSetDelay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDelay.Text = RS_DELAY
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim nDelay As Integer
        If Not Integer.TryParse(txtDelay.Text.Trim(), nDelay) OrElse nDelay < 0 Then
            MsgBox("Please enter the delay as a whole number of hours.", MsgBoxStyle.Critical, "Set Delay")
            Exit Sub
        End If
        RS_DELAY = nDelay
        Close()
    End Sub
End Class
