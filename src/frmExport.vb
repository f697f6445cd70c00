Public Class frmExport

    Public frmParent As frmMain

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Codes: 1 is TXT, 2 is CSV, 3 is Chart. frmParent must be set beforehand.
        If optExport_TXT.Checked Then frmParent.nExportFormat = 1
        If optExport_CSV.Checked Then frmParent.nExportFormat = 2
        If optExport_Chart.Checked Then frmParent.nExportFormat = 3
        Close()
    End Sub

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
