<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents optExport_TXT As System.Windows.Forms.RadioButton
    Friend WithEvents optExport_CSV As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents optExport_Chart As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.optExport_TXT = New System.Windows.Forms.RadioButton
        Me.optExport_CSV = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.optExport_Chart = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'optExport_TXT
        '
        Me.optExport_TXT.Checked = True
        Me.optExport_TXT.Location = New System.Drawing.Point(8, 8)
        Me.optExport_TXT.Name = "optExport_TXT"
        Me.optExport_TXT.Size = New System.Drawing.Size(184, 24)
        Me.optExport_TXT.TabIndex = 0
        Me.optExport_TXT.TabStop = True
        Me.optExport_TXT.Text = "Export to TXT File"
        '
        'optExport_CSV
        '
        Me.optExport_CSV.Location = New System.Drawing.Point(8, 32)
        Me.optExport_CSV.Name = "optExport_CSV"
        Me.optExport_CSV.Size = New System.Drawing.Size(208, 24)
        Me.optExport_CSV.TabIndex = 1
        Me.optExport_CSV.Text = "Export to Comma Delimited CSV File"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(144, 80)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'optExport_Chart
        '
        Me.optExport_Chart.Location = New System.Drawing.Point(8, 56)
        Me.optExport_Chart.Name = "optExport_Chart"
        Me.optExport_Chart.Size = New System.Drawing.Size(184, 24)
        Me.optExport_Chart.TabIndex = 3
        Me.optExport_Chart.Text = "Export to Excel Chart"
        '
        'frmExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(218, 114)
        Me.Controls.Add(Me.optExport_Chart)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.optExport_CSV)
        Me.Controls.Add(Me.optExport_TXT)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please Choose an Export Format"
        Me.ResumeLayout(False)

    End Sub

End Class
