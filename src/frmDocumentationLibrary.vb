''' <summary>
''' A form of link labels, each of which opens a fixed PDF from the "docs" folder under the
''' application's startup directory. Every click handler passes a bare file name to OpenDoc, which
''' builds the full path and hands it to the shell, so the PDF opens in whatever program is
''' registered for .pdf files. The handlers share no state.
''' </summary>
Public Class frmDocumentationLibrary

    ''' <summary>
    ''' The path is built by plain concatenation, so sFilename must have no leading backslash. For
    ''' example, with a startup path of C:\App, "RS300 Operating Instructions.pdf" becomes
    ''' C:\App\docs\RS300 Operating Instructions.pdf. If that file is missing, Process.Start throws.
    ''' </summary>
    Private Sub OpenDoc(ByVal sFilename As String)
        System.Diagnostics.Process.Start(Application.StartupPath() & "\docs\" & sFilename)
    End Sub

    ''' <summary>
    ''' Loading needs no setup, because all work happens on link clicks.
    ''' </summary>
    Private Sub frmDocumentationLibrary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Each file name must exactly match a PDF shipped in the docs folder, so renaming a document
    ''' means changing its string here.
    ''' </summary>
    Private Sub lnkDoc_InstallBelnodor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_InstallBelnodor.LinkClicked
        OpenDoc("Install BelnoDor Data Capture Program.pdf")
    End Sub

    Private Sub lnkDoc_InstallUSBtoSerial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_InstallUSBtoSerial.LinkClicked
        OpenDoc("Installing the USB to Serial Port Driver.pdf")
    End Sub

    Private Sub lnkDoc_UninstallBelnodor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_UninstallBelnodor.LinkClicked
        OpenDoc("Uninstall existing BelnoDor Data Capture Program.pdf")
    End Sub

    Private Sub lnkDoc_UninstallUSBtoSerial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_UninstallUSBtoSerial.LinkClicked
        OpenDoc("Uninstalling the USB to Serial Port Driver.pdf")
    End Sub

    Private Sub lnkDoc_RS300_OperIns_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_RS300_OperIns.LinkClicked
        OpenDoc("RS300 Operating Instructions.pdf")
    End Sub

    Private Sub lnkDoc_RS500_OperIns_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_RS500_OperIns.LinkClicked
        OpenDoc("RS500 Operating Instructions.pdf")
    End Sub

    Private Sub lnkDoc_RS800_OperIns_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_RS800_OperIns.LinkClicked
        OpenDoc("RS800 Operating Instructions.pdf")
    End Sub

    Private Sub lnkDoc_RS800_QuickStart_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_RS800_QuickStart.LinkClicked
        OpenDoc("RS800 Quick Start Instructions.pdf")
    End Sub

    ''' <summary>
    ''' This handler's name speaks of changing the baud rate, but the file it opens has a different
    ''' title.
    ''' </summary>
    Private Sub lnkDoc_ChangeBAUDRate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDoc_ChangeBAUDRate.LinkClicked
        OpenDoc("BelnoDor Printer Baud Rate.pdf")
    End Sub
End Class
