''' <summary>
''' Job 8: the RS300 delay, asked before a download and from Setup > Set Delay.
''' </summary>
Public Class DelayTests

    ''' <summary>
    ''' The Avg, Max and Min lines for the sample's hour rows after the first nDelay, as the
    ''' program computes them: the average cut to one decimal.
    ''' </summary>
    Private Shared Function Summary(ByVal nDelay As Integer) As String
        Dim dReadings As List(Of Double) = IO.File.ReadAllLines(UI.Sample("RS300")).
            Where(Function(s) Text.RegularExpressions.Regex.IsMatch(s, "^\d{3} ")).Skip(nDelay).
            Select(Function(s) Double.Parse(s.Substring(18))).ToList()
        Return "Avg: " & Format(Math.Floor(dReadings.Average() * 10) / 10, "000.0") & vbCrLf &
               "Max: " & Format(dReadings.Max(), "000.0") & vbCrLf &
               "Min: " & Format(dReadings.Min(), "000.0") & vbCrLf
    End Function

    Private Shared Sub AssertDelayed(ByVal sShown As String, ByVal nDelay As Integer)
        Assert.Contains(vbCrLf & nDelay & " Hour Delay" & vbCrLf & "Interval Report" & vbCrLf, sShown)
        Dim sRows As String() = sShown.Split({vbCrLf}, StringSplitOptions.None).Where(Function(s) Text.RegularExpressions.Regex.IsMatch(s, "^\d{3} ")).ToArray()
        Assert.Equal(48 - nDelay, sRows.Length)
        Assert.StartsWith((nDelay + 1).ToString("000") & " ", sRows(0))
        Assert.Contains(vbCrLf & Summary(nDelay), sShown)
        Assert.NotEqual(Summary(0), Summary(nDelay))
    End Sub

    Private Shared Sub SetDelay(ByVal oUI As UI, ByVal nDelay As Integer)
        oUI.Answer(nDelay.ToString())
        oUI.Main.mniSetDelay.PerformClick()
    End Sub

    <Fact>
    Public Sub Delay_TrimsReportAndRedoesAvgMaxMin()
        Using oUI As New UI()
            oUI.Download("RS300", 2)
            Assert.Equal("RS300 Delay: ", oUI.Dialogs(0))
            AssertDelayed(oUI.Main.tbOutput.Text, 2)
            Assert.Equal("Download Complete - " & UBound(Split(oUI.Main.tbOutput.Text, vbCrLf)) & " Lines Read.", oUI.Status)

            ' A new delay applies to the report as downloaded.
            SetDelay(oUI, 5)
            AssertDelayed(oUI.Main.tbOutput.Text, 5)
            Assert.DoesNotContain("2 Hour Delay", oUI.Main.tbOutput.Text)

            ' A delay as long as the report is refused and keeps the screen.
            Dim sShown As String = oUI.Main.tbOutput.Text
            SetDelay(oUI, 48)
            Assert.Equal("Error: Insufficient data existing on the BelnoDor.", oUI.Dialogs.Last())
            Assert.Equal("Download Error - Insufficient data existing on the BelnoDor.", oUI.Status)
            Assert.Equal(sShown, oUI.Main.tbOutput.Text)

            ' No delay puts the report back as downloaded.
            SetDelay(oUI, 0)
            Assert.Equal(UI.SampleAsShown("RS300"), oUI.Main.tbOutput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SetDelay_RefusesBadEntry_AndBeforeDownloadEndsInMessages()
        Using oUI As New UI()
            oUI.Main.mnuRS300.PerformClick()
            oUI.Answer(Sub(oForm)
                           CType(oForm, frmSetDelay).txtDelay.Text = "two"
                           UI.Press(oForm, "OK")
                           CType(oForm, frmSetDelay).txtDelay.Text = "2"
                           UI.Press(oForm, "OK")
                       End Sub)
            oUI.Main.mniSetDelay.PerformClick()
            Assert.Equal({"RS300 Delay: ",
                          "Set Delay: Please enter the delay as a whole number of hours.",
                          "Error: Error Parsing file, please check to make sure this is the correct RSUnit.",
                          "Error: Insufficient data existing on the BelnoDor."}, oUI.Dialogs)
            Assert.Equal(2, RS_DELAY)

            ' Cancel keeps the delay.
            oUI.Answer("7", "Cancel")
            oUI.Main.mniSetDelay.PerformClick()
            Assert.Equal(2, RS_DELAY)
        End Using
    End Sub

End Class
