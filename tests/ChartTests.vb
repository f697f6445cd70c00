''' <summary>
''' Job 11: export to an Excel chart, here the Excel stand-in, which writes Book&lt;N&gt;.txt.
''' </summary>
Public Class ChartTests

    ''' <summary>
    ''' Downloads the sample, exports it as a chart, and returns the workbook the stand-in wrote.
    ''' </summary>
    Private Shared Function ExportChart(ByVal sModel As String, ByVal nDelay As Integer) As String()
        For Each sOld As String In IO.Directory.GetFiles(".", "Book*.txt")
            IO.File.Delete(sOld)
        Next
        Using oUI As New UI()
            oUI.Download(sModel, nDelay)
            oUI.Answer(Sub(oForm)
                           CType(oForm, frmExport).optExport_Chart.Checked = True
                           UI.Press(oForm, "OK")
                       End Sub)
            oUI.Click(oUI.Main.cmdExport)
            Assert.Equal("Please Choose an Export Format: ", oUI.Dialogs.Last())
        End Using
        Return IO.File.ReadAllLines(IO.Directory.GetFiles(".", "Book*.txt").Single())
    End Function

    ''' <summary>
    ''' Data rows from nFirstRow hold the sample's hours in order, from hour nFirstHour; the
    ''' Calculations sheet refers to them from nStartRow, with sFlags for the flag columns; the
    ''' chart's source and each series span nStartRow to the last data row.
    ''' </summary>
    <Theory>
    <InlineData("RS300", 0, 11, 1, 15, "E", "Radon, pCi/L|Tamper|Battery|AC")>
    <InlineData("RS300", 2, 11, 3, 11, "E", "Radon, pCi/L|Tamper|Battery|AC")>
    <InlineData("RS500", 0, 16, 1, 16, "C", "Radon, pCi\L|Tamper")>
    <InlineData("RS800", 0, 13, 1, 17, "G", "Radon, pCi\L|Temp, Deg F|Relative Humidity, %|Tamper|Battery|AC")>
    Public Sub ExportChart_LaysOutDataCalculationsAndSeries(ByVal sModel As String, ByVal nDelay As Integer, ByVal nFirstRow As Integer, ByVal nFirstHour As Integer, ByVal nStartRow As Integer, ByVal sLastColumn As String, ByVal sSeries As String)
        Dim sBook As String() = ExportChart(sModel, nDelay)
        Dim nHours As Integer = 48 - nDelay
        Dim nLastRow As Integer = nFirstRow + nHours - 1
        Dim sCells As New Dictionary(Of String, String)
        Dim sSheet As String = ""
        For Each sLine As String In sBook
            If sLine.StartsWith("Sheet ") Then sSheet = sLine.Substring(6)
            If sLine.Contains(vbTab) And Not sLine.StartsWith("Series") Then sCells(sSheet & "!" & sLine.Split(vbTab)(0)) = sLine.Split(vbTab)(1)
        Next

        Assert.Equal({"Sheet Data", "Sheet Chart", "Sheet Calculations"}, sBook.Where(Function(s) s.StartsWith("Sheet ")))
        For nHour As Integer = nFirstHour To 48
            Assert.Equal(nHour, CInt(sCells("Data!A" & (nFirstRow + nHour - nFirstHour))))
        Next
        Assert.False(sCells.ContainsKey("Data!A" & (nLastRow + 1)))
        For nRow As Integer = nFirstRow To nLastRow
            Assert.Equal(nRow >= nStartRow, sCells.ContainsKey("Calculations!A" & nRow))
        Next
        Assert.Equal("=Data!A" & nStartRow, sCells("Calculations!A" & nStartRow))
        Assert.Equal("=Data!A" & nLastRow, sCells("Calculations!A" & nLastRow))
        Assert.True(sCells.ContainsKey("Calculations!" & sLastColumn & nLastRow))

        Assert.Contains("Chart on Chart, source Calculations!B" & nStartRow & ":" & sLastColumn & nLastRow, sBook)
        Dim sNames As String() = sSeries.Split("|"c)
        For nSeries As Integer = 1 To sNames.Length
            Dim sColumn As String = Chr(Asc("A") + nSeries)
            Assert.Contains("Series " & nSeries & vbTab & sNames(nSeries - 1) & vbTab &
                            "values Calculations!" & sColumn & nStartRow & ":" & sColumn & nLastRow & vbTab &
                            "X values Calculations!A" & nStartRow & ":A" & nLastRow, sBook)
        Next
        Assert.Equal(sNames.Length, sBook.Count(Function(s) s.StartsWith("Series ")))
    End Sub

End Class
