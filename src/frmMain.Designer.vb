Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents cmdDownload As System.Windows.Forms.ToolBarButton
    Friend WithEvents Spacer2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Spacer1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmdCancel As System.Windows.Forms.ToolBarButton
    Friend WithEvents Spacer3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmdExport As System.Windows.Forms.ToolBarButton
    Friend WithEvents tmrReadData As System.Windows.Forms.Timer
    Friend WithEvents tbOutput As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents Spacer4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmdClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStartDownload As System.Windows.Forms.MenuItem
    Friend WithEvents mnuStopDownload As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReadme As System.Windows.Forms.MenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRS300 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRS500 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRS800 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRS300ReadMe As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRS500ReadMe As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRS800ReadMe As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCOM15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOtherCOMPort As System.Windows.Forms.MenuItem
    Friend WithEvents Spacer5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmdPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents docPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents mniPrintResults As System.Windows.Forms.MenuItem
    Friend WithEvents mniViewDocLibr As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoDetect As System.Windows.Forms.MenuItem
    Friend WithEvents mniSetDelay As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.tbOutput = New System.Windows.Forms.TextBox()
        Me.MainMenu = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuStartDownload = New System.Windows.Forms.MenuItem()
        Me.mnuStopDownload = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuExport = New System.Windows.Forms.MenuItem()
        Me.mnuClear = New System.Windows.Forms.MenuItem()
        Me.mniPrintResults = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuRS300 = New System.Windows.Forms.MenuItem()
        Me.mnuRS500 = New System.Windows.Forms.MenuItem()
        Me.mnuRS800 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuAutoDetect = New System.Windows.Forms.MenuItem()
        Me.mnuCOM1 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM2 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM3 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM4 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM5 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM6 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM7 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM8 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM9 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM10 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM11 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM12 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM13 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM14 = New System.Windows.Forms.MenuItem()
        Me.mnuCOM15 = New System.Windows.Forms.MenuItem()
        Me.mnuOtherCOMPort = New System.Windows.Forms.MenuItem()
        Me.mniSetDelay = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuAbout = New System.Windows.Forms.MenuItem()
        Me.mnuReadme = New System.Windows.Forms.MenuItem()
        Me.mnuRS300ReadMe = New System.Windows.Forms.MenuItem()
        Me.mnuRS500ReadMe = New System.Windows.Forms.MenuItem()
        Me.mnuRS800ReadMe = New System.Windows.Forms.MenuItem()
        Me.mniViewDocLibr = New System.Windows.Forms.MenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolBar = New System.Windows.Forms.ToolBar()
        Me.Spacer1 = New System.Windows.Forms.ToolBarButton()
        Me.cmdDownload = New System.Windows.Forms.ToolBarButton()
        Me.Spacer2 = New System.Windows.Forms.ToolBarButton()
        Me.cmdCancel = New System.Windows.Forms.ToolBarButton()
        Me.Spacer3 = New System.Windows.Forms.ToolBarButton()
        Me.cmdExport = New System.Windows.Forms.ToolBarButton()
        Me.Spacer4 = New System.Windows.Forms.ToolBarButton()
        Me.cmdClear = New System.Windows.Forms.ToolBarButton()
        Me.Spacer5 = New System.Windows.Forms.ToolBarButton()
        Me.cmdPrint = New System.Windows.Forms.ToolBarButton()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.tmrReadData = New System.Windows.Forms.Timer(Me.components)
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.docPrint = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbOutput
        '
        Me.tbOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbOutput.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbOutput.Location = New System.Drawing.Point(0, 0)
        Me.tbOutput.Multiline = True
        Me.tbOutput.Name = "tbOutput"
        Me.tbOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbOutput.Size = New System.Drawing.Size(712, 336)
        Me.tbOutput.TabIndex = 0
        Me.tbOutput.Text = ""
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.mnuHelp})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuStartDownload, Me.mnuStopDownload, Me.MenuItem6, Me.mnuExport, Me.mnuClear, Me.mniPrintResults, Me.MenuItem15, Me.mnuExit})
        Me.MenuItem1.Text = "File"
        '
        'mnuStartDownload
        '
        Me.mnuStartDownload.Index = 0
        Me.mnuStartDownload.Text = "Start Download"
        '
        'mnuStopDownload
        '
        Me.mnuStopDownload.Index = 1
        Me.mnuStopDownload.Text = "Stop Download"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'mnuExport
        '
        Me.mnuExport.Index = 3
        Me.mnuExport.Text = "Export Results"
        '
        'mnuClear
        '
        Me.mnuClear.Index = 4
        Me.mnuClear.Text = "Clear Results"
        '
        'mniPrintResults
        '
        Me.mniPrintResults.Index = 5
        Me.mniPrintResults.Text = "Print Results"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 6
        Me.MenuItem15.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 7
        Me.mnuExit.Text = "Exit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem3, Me.mniSetDelay})
        Me.MenuItem2.Text = "Setup"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRS300, Me.mnuRS500, Me.mnuRS800})
        Me.MenuItem4.Text = "BelnoDor Unit"
        '
        'mnuRS300
        '
        Me.mnuRS300.Index = 0
        Me.mnuRS300.Text = "RS300"
        '
        'mnuRS500
        '
        Me.mnuRS500.Index = 1
        Me.mnuRS500.Text = "RS500"
        '
        'mnuRS800
        '
        Me.mnuRS800.Index = 2
        Me.mnuRS800.Text = "RS800"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutoDetect, Me.mnuCOM1, Me.mnuCOM2, Me.mnuCOM3, Me.mnuCOM4, Me.mnuCOM5, Me.mnuCOM6, Me.mnuCOM7, Me.mnuCOM8, Me.mnuCOM9, Me.mnuCOM10, Me.mnuCOM11, Me.mnuCOM12, Me.mnuCOM13, Me.mnuCOM14, Me.mnuCOM15, Me.mnuOtherCOMPort})
        Me.MenuItem3.Text = "Comm Port"
        '
        'mnuAutoDetect
        '
        Me.mnuAutoDetect.Index = 0
        Me.mnuAutoDetect.Text = "Automatically Detect"
        '
        'mnuCOM1
        '
        Me.mnuCOM1.Index = 1
        Me.mnuCOM1.Text = "COM1"
        '
        'mnuCOM2
        '
        Me.mnuCOM2.Index = 2
        Me.mnuCOM2.Text = "COM2"
        '
        'mnuCOM3
        '
        Me.mnuCOM3.Index = 3
        Me.mnuCOM3.Text = "COM3"
        '
        'mnuCOM4
        '
        Me.mnuCOM4.Index = 4
        Me.mnuCOM4.Text = "COM4"
        '
        'mnuCOM5
        '
        Me.mnuCOM5.Index = 5
        Me.mnuCOM5.Text = "COM5"
        '
        'mnuCOM6
        '
        Me.mnuCOM6.Index = 6
        Me.mnuCOM6.Text = "COM6"
        '
        'mnuCOM7
        '
        Me.mnuCOM7.Index = 7
        Me.mnuCOM7.Text = "COM7"
        '
        'mnuCOM8
        '
        Me.mnuCOM8.Index = 8
        Me.mnuCOM8.Text = "COM8"
        '
        'mnuCOM9
        '
        Me.mnuCOM9.Index = 9
        Me.mnuCOM9.Text = "COM9"
        '
        'mnuCOM10
        '
        Me.mnuCOM10.Index = 10
        Me.mnuCOM10.Text = "COM10"
        '
        'mnuCOM11
        '
        Me.mnuCOM11.Index = 11
        Me.mnuCOM11.Text = "COM11"
        '
        'mnuCOM12
        '
        Me.mnuCOM12.Index = 12
        Me.mnuCOM12.Text = "COM12"
        '
        'mnuCOM13
        '
        Me.mnuCOM13.Index = 13
        Me.mnuCOM13.Text = "COM13"
        '
        'mnuCOM14
        '
        Me.mnuCOM14.Index = 14
        Me.mnuCOM14.Text = "COM14"
        '
        'mnuCOM15
        '
        Me.mnuCOM15.Index = 15
        Me.mnuCOM15.Text = "COM15"
        '
        'mnuOtherCOMPort
        '
        Me.mnuOtherCOMPort.Index = 16
        Me.mnuOtherCOMPort.Text = "Other COM Port"
        '
        'mniSetDelay
        '
        Me.mniSetDelay.Index = 2
        Me.mniSetDelay.Text = "Set Delay"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout, Me.mnuReadme, Me.mniViewDocLibr})
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "About This Program"
        '
        'mnuReadme
        '
        Me.mnuReadme.Index = 1
        Me.mnuReadme.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRS300ReadMe, Me.mnuRS500ReadMe, Me.mnuRS800ReadMe})
        Me.mnuReadme.Text = "View README File"
        Me.mnuReadme.Visible = False
        '
        'mnuRS300ReadMe
        '
        Me.mnuRS300ReadMe.Index = 0
        Me.mnuRS300ReadMe.Text = "RS300"
        '
        'mnuRS500ReadMe
        '
        Me.mnuRS500ReadMe.Index = 1
        Me.mnuRS500ReadMe.Text = "RS500"
        '
        'mnuRS800ReadMe
        '
        Me.mnuRS800ReadMe.Index = 2
        Me.mnuRS800ReadMe.Text = "RS800"
        '
        'mniViewDocLibr
        '
        Me.mniViewDocLibr.Index = 2
        Me.mniViewDocLibr.Text = "View Documentation Library"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.ToolBar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(712, 64)
        Me.Panel1.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(624, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 24)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Button3"
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(624, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Button2"
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(624, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'ToolBar
        '
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.Spacer1, Me.cmdDownload, Me.Spacer2, Me.cmdCancel, Me.Spacer3, Me.cmdExport, Me.Spacer4, Me.cmdClear, Me.Spacer5, Me.cmdPrint})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(100, 56)
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(712, 62)
        Me.ToolBar.TabIndex = 0
        '
        'Spacer1
        '
        Me.Spacer1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'cmdDownload
        '
        Me.cmdDownload.ImageIndex = 0
        Me.cmdDownload.Text = "Download Data"
        '
        'Spacer2
        '
        Me.Spacer2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'cmdCancel
        '
        Me.cmdCancel.Enabled = False
        Me.cmdCancel.ImageIndex = 1
        Me.cmdCancel.Text = "Cancel Download"
        '
        'Spacer3
        '
        Me.Spacer3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'cmdExport
        '
        Me.cmdExport.ImageIndex = 2
        Me.cmdExport.Text = "Export Results"
        '
        'Spacer4
        '
        Me.Spacer4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'cmdClear
        '
        Me.cmdClear.ImageIndex = 3
        Me.cmdClear.Text = "Clear Results"
        '
        'Spacer5
        '
        Me.Spacer5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'cmdPrint
        '
        Me.cmdPrint.ImageIndex = 6
        Me.cmdPrint.Text = "Print Results"
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tbOutput)
        Me.Panel2.Controls.Add(Me.StatusBar)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 64)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(712, 358)
        Me.Panel2.TabIndex = 2
        '
        'StatusBar
        '
        Me.StatusBar.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar.Location = New System.Drawing.Point(0, 336)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(712, 22)
        Me.StatusBar.TabIndex = 1
        Me.StatusBar.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 696
        '
        'tmrReadData
        '
        '
        'dlgSave
        '
        Me.dlgSave.DefaultExt = "txt"
        Me.dlgSave.Filter = "Text Files|*.txt|All Files|*.*"
        '
        'docPrint
        '
        Me.docPrint.DocumentName = "RadonResults"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(712, 422)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Belnodor Data Capture Utility"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
