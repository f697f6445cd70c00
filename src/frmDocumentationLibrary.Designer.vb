<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentationLibrary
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

    Friend WithEvents lnkDoc_InstallBelnodor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_InstallUSBtoSerial As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_UninstallBelnodor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_UninstallUSBtoSerial As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_RS300_OperIns As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_RS500_OperIns As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_RS800_OperIns As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_RS800_QuickStart As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDoc_ChangeBAUDRate As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDocumentationLibrary))
        Me.lnkDoc_InstallBelnodor = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_InstallUSBtoSerial = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_UninstallBelnodor = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_UninstallUSBtoSerial = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_RS300_OperIns = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_RS500_OperIns = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_RS800_OperIns = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_RS800_QuickStart = New System.Windows.Forms.LinkLabel
        Me.lnkDoc_ChangeBAUDRate = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lnkDoc_InstallBelnodor
        '
        Me.lnkDoc_InstallBelnodor.AutoSize = True
        Me.lnkDoc_InstallBelnodor.Location = New System.Drawing.Point(8, 8)
        Me.lnkDoc_InstallBelnodor.Name = "lnkDoc_InstallBelnodor"
        Me.lnkDoc_InstallBelnodor.Size = New System.Drawing.Size(301, 23)
        Me.lnkDoc_InstallBelnodor.TabIndex = 0
        Me.lnkDoc_InstallBelnodor.TabStop = True
        Me.lnkDoc_InstallBelnodor.Text = "Installing Belnodor Data Capture Program"
        '
        'lnkDoc_InstallUSBtoSerial
        '
        Me.lnkDoc_InstallUSBtoSerial.AutoSize = True
        Me.lnkDoc_InstallUSBtoSerial.Location = New System.Drawing.Point(8, 32)
        Me.lnkDoc_InstallUSBtoSerial.Name = "lnkDoc_InstallUSBtoSerial"
        Me.lnkDoc_InstallUSBtoSerial.Size = New System.Drawing.Size(284, 23)
        Me.lnkDoc_InstallUSBtoSerial.TabIndex = 1
        Me.lnkDoc_InstallUSBtoSerial.TabStop = True
        Me.lnkDoc_InstallUSBtoSerial.Text = "Installing the USB to Serial Port Driver"
        '
        'lnkDoc_UninstallBelnodor
        '
        Me.lnkDoc_UninstallBelnodor.AutoSize = True
        Me.lnkDoc_UninstallBelnodor.Location = New System.Drawing.Point(8, 56)
        Me.lnkDoc_UninstallBelnodor.Name = "lnkDoc_UninstallBelnodor"
        Me.lnkDoc_UninstallBelnodor.Size = New System.Drawing.Size(380, 23)
        Me.lnkDoc_UninstallBelnodor.TabIndex = 2
        Me.lnkDoc_UninstallBelnodor.TabStop = True
        Me.lnkDoc_UninstallBelnodor.Text = "Uninstalling Existing Belnodor Data Capture Program"
        '
        'lnkDoc_UninstallUSBtoSerial
        '
        Me.lnkDoc_UninstallUSBtoSerial.AutoSize = True
        Me.lnkDoc_UninstallUSBtoSerial.Location = New System.Drawing.Point(8, 80)
        Me.lnkDoc_UninstallUSBtoSerial.Name = "lnkDoc_UninstallUSBtoSerial"
        Me.lnkDoc_UninstallUSBtoSerial.Size = New System.Drawing.Size(301, 23)
        Me.lnkDoc_UninstallUSBtoSerial.TabIndex = 3
        Me.lnkDoc_UninstallUSBtoSerial.TabStop = True
        Me.lnkDoc_UninstallUSBtoSerial.Text = "Uninstalling the USB to Serial Port Driver"
        '
        'lnkDoc_RS300_OperIns
        '
        Me.lnkDoc_RS300_OperIns.AutoSize = True
        Me.lnkDoc_RS300_OperIns.Location = New System.Drawing.Point(8, 120)
        Me.lnkDoc_RS300_OperIns.Name = "lnkDoc_RS300_OperIns"
        Me.lnkDoc_RS300_OperIns.Size = New System.Drawing.Size(273, 23)
        Me.lnkDoc_RS300_OperIns.TabIndex = 4
        Me.lnkDoc_RS300_OperIns.TabStop = True
        Me.lnkDoc_RS300_OperIns.Text = "Belnodor RS300 Operating Instruction"
        '
        'lnkDoc_RS500_OperIns
        '
        Me.lnkDoc_RS500_OperIns.AutoSize = True
        Me.lnkDoc_RS500_OperIns.Location = New System.Drawing.Point(8, 144)
        Me.lnkDoc_RS500_OperIns.Name = "lnkDoc_RS500_OperIns"
        Me.lnkDoc_RS500_OperIns.Size = New System.Drawing.Size(273, 23)
        Me.lnkDoc_RS500_OperIns.TabIndex = 5
        Me.lnkDoc_RS500_OperIns.TabStop = True
        Me.lnkDoc_RS500_OperIns.Text = "Belnodor RS500 Operating Instruction"
        '
        'lnkDoc_RS800_OperIns
        '
        Me.lnkDoc_RS800_OperIns.AutoSize = True
        Me.lnkDoc_RS800_OperIns.Location = New System.Drawing.Point(8, 168)
        Me.lnkDoc_RS800_OperIns.Name = "lnkDoc_RS800_OperIns"
        Me.lnkDoc_RS800_OperIns.Size = New System.Drawing.Size(273, 23)
        Me.lnkDoc_RS800_OperIns.TabIndex = 6
        Me.lnkDoc_RS800_OperIns.TabStop = True
        Me.lnkDoc_RS800_OperIns.Text = "Belnodor RS800 Operating Instruction"
        '
        'lnkDoc_RS800_QuickStart
        '
        Me.lnkDoc_RS800_QuickStart.AutoSize = True
        Me.lnkDoc_RS800_QuickStart.Location = New System.Drawing.Point(8, 192)
        Me.lnkDoc_RS800_QuickStart.Name = "lnkDoc_RS800_QuickStart"
        Me.lnkDoc_RS800_QuickStart.Size = New System.Drawing.Size(245, 23)
        Me.lnkDoc_RS800_QuickStart.TabIndex = 7
        Me.lnkDoc_RS800_QuickStart.TabStop = True
        Me.lnkDoc_RS800_QuickStart.Text = "Belnodor RS800 Quick Start Guide"
        '
        'lnkDoc_ChangeBAUDRate
        '
        Me.lnkDoc_ChangeBAUDRate.AutoSize = True
        Me.lnkDoc_ChangeBAUDRate.Location = New System.Drawing.Point(8, 232)
        Me.lnkDoc_ChangeBAUDRate.Name = "lnkDoc_ChangeBAUDRate"
        Me.lnkDoc_ChangeBAUDRate.Size = New System.Drawing.Size(457, 23)
        Me.lnkDoc_ChangeBAUDRate.TabIndex = 8
        Me.lnkDoc_ChangeBAUDRate.TabStop = True
        Me.lnkDoc_ChangeBAUDRate.Text = "How to change the BAUD rate for the Portable Belnodor Printer"
        '
        'frmDocumentationLibrary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 20)
        Me.ClientSize = New System.Drawing.Size(464, 261)
        Me.Controls.Add(Me.lnkDoc_ChangeBAUDRate)
        Me.Controls.Add(Me.lnkDoc_RS800_QuickStart)
        Me.Controls.Add(Me.lnkDoc_RS800_OperIns)
        Me.Controls.Add(Me.lnkDoc_RS500_OperIns)
        Me.Controls.Add(Me.lnkDoc_RS300_OperIns)
        Me.Controls.Add(Me.lnkDoc_UninstallUSBtoSerial)
        Me.Controls.Add(Me.lnkDoc_UninstallBelnodor)
        Me.Controls.Add(Me.lnkDoc_InstallUSBtoSerial)
        Me.Controls.Add(Me.lnkDoc_InstallBelnodor)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmDocumentationLibrary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Belnodor Data Capture Documentation Library"
        Me.ResumeLayout(False)

    End Sub

End Class
