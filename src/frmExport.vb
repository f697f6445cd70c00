''' <summary>
''' Dialog that writes the selected export option into frmParent.nExportFormat when OK is clicked,
''' then closes itself.
''' </summary>
Public Class frmExport

    Public frmParent As frmMain

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' frmParent must be set beforehand.
        If optExport_TXT.Checked Then frmParent.nExportFormat = ExportFormat.TXT
        If optExport_CSV.Checked Then frmParent.nExportFormat = ExportFormat.CSV
        If optExport_Chart.Checked Then frmParent.nExportFormat = ExportFormat.CHART
        ' If no option is checked, nExportFormat keeps whatever value it had before.
        Close()
    End Sub

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
