''' <summary>
''' Jobs 6 and 7: download from the monitor stand-in, cancel, and a port that can't be opened.
''' </summary>
Public Class DownloadTests

    ''' <summary>
    ''' Each model is run against its own sample report from the data folder.
    ''' </summary>
    <Theory>
    <InlineData("RS300")>
    <InlineData("RS500")>
    <InlineData("RS800")>
    Public Sub Download_ShowsWholeReport(ByVal sModel As String)
        Using oUI As New UI()
            oUI.Download(sModel)
            Dim sShown As String = UI.SampleAsShown(sModel)
            Assert.Equal(sShown, oUI.Main.tbOutput.Text)
            ' Splitting on CRLF gives one piece more than there are CRLFs, so Length - 1 counts
            ' the line breaks; "a" & vbCrLf & "b" & vbCrLf splits into three pieces and expects
            ' "Download Complete - 2 Lines Read.".
            Assert.Equal("Download Complete - " & (sShown.Split({vbCrLf}, StringSplitOptions.None).Length - 1) & " Lines Read.", oUI.Status)
            Assert.Equal("BelnoDor Data: Download Complete!", oUI.Dialogs.Last())
            Assert.True(oUI.Main.cmdExport.Enabled And oUI.Main.cmdPrint.Enabled And oUI.Main.cmdDownload.Enabled)
            Assert.False(oUI.Main.cmdCancel.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CancelDownload_StopsReading()
        Dim sReport As String = IO.Path.GetTempFileName()
        Using oUI As New UI()
            oUI.Main.mnuCOM3.PerformClick()
            ' The monitor script serves the still empty temp file on COM3, so the test decides
            ' when each line arrives by appending to that file.
            oUI.StartMonitor(3, sReport)
            oUI.Click(oUI.Main.cmdDownload)
            Assert.Equal("Downloading Data...", oUI.Status)
            ' The line is written with LF alone, and the wait below expects the screen to show it
            ' ending in CRLF.
            IO.File.AppendAllText(sReport, "First line" & vbLf)
            UI.WaitFor(Function() oUI.Main.tbOutput.Text = "First line" & vbCrLf)

            oUI.Click(oUI.Main.cmdCancel)
            Assert.Equal("Download Cancelled", oUI.Status)
            IO.File.AppendAllText(sReport, "Second line" & vbLf)
            ' The pause gives a read that is still running time to show the second line, so an
            ' unchanged screen shows that reading stopped.
            UI.Pause(1000)
            Assert.Equal("First line" & vbCrLf, oUI.Main.tbOutput.Text)
            Assert.True(oUI.Main.cmdDownload.Enabled)
            Assert.False(oUI.Main.cmdCancel.Enabled Or oUI.Main.cmdExport.Enabled Or oUI.Main.cmdPrint.Enabled)
        End Using
        ' The file is deleted only after the Using, because Dispose stops the monitor that reads
        ' it.
        IO.File.Delete(sReport)
    End Sub

    <Fact>
    Public Sub Download_FromPortNobodyServes_SaysSo()
        Using oUI As New UI()
            ' No monitor is started on COM9, so no COM9 file exists and opening the port fails.
            oUI.Main.mnuCOM9.PerformClick()
            oUI.Click(oUI.Main.cmdDownload)
            Assert.Equal("Error: Error Opening Comm Port 9.", oUI.Dialogs.Last())
            Assert.True(oUI.Main.cmdDownload.Enabled)
            Assert.False(oUI.Main.cmdCancel.Enabled)
        End Using
    End Sub

End Class
