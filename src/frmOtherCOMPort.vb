''' <summary>
''' Asks for a COM port number above the ones in the menu. OK sets COMM_PORT and updates the
''' parent's menu and status line; Cancel or closing the form changes nothing.
''' </summary>
Public Class frmOtherCOMPort

    Public _frmParent As frmMain
    Public nOtherCOMPort As Integer

    Private Sub frmOtherCOMPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCOMPort.Text = nOtherCOMPort
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim nPort As Integer
        If Not Integer.TryParse(txtCOMPort.Text.Trim(), nPort) OrElse nPort < 1 Then
            MsgBox("Please enter a COM port number.", MsgBoxStyle.Critical, "Other COM Port")
            Exit Sub
        End If
        COMM_PORT = nPort
        _frmParent.UpdateCommPortMenu()
        Close()
    End Sub
End Class
