Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Text is built at load so the label always shows the current BuildInfo_Version.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first line assigns and the rest append; every line but the last ends in vbCrLf,
        ' giving five lines.
        Me.lblDescription.Text = "BelnoDor Professional Radon Monitor" & vbCrLf
        Me.lblDescription.Text &= "Models RS300, RS300-I, RS500, RS800, and RS800-I" & vbCrLf
        Me.lblDescription.Text &= "Data Capture Utility v" & BuildInfo_Version & vbCrLf
        Me.lblDescription.Text &= "Copyright JalvaRen, Inc © 2007" & vbCrLf
        Me.lblDescription.Text &= "All Rights Reserved"
        ' Date as yyyy.MM.dd, then a dot and the revision, so four dot-separated fields.
        Me.lblBuild.Text = "Build " & BuildInfo_BuildDate.ToString("yyyy.MM.dd") + "." + CStr(BuildInfo_Rev)
    End Sub
End Class
