''' <summary>
''' Jobs 9, 10, 12 and 13: export to TXT and CSV, clear, and print.
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' Exports with the toolbar in the chosen format to a new file, as a user names it in the save
    ''' dialog, and returns the file's path.
    ''' </summary>
    Private Shared Function Export(ByVal oUI As UI, ByVal bCsv As Boolean) As String
        ' A GUID name gives a path that no earlier export has used.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & If(bCsv, ".csv", ".txt"))
        ' Answers are taken from the queue in the order the dialogs open: first the format dialog,
        ' then the save dialog.
        oUI.Answer(Sub(oForm)
                       CType(oForm, frmExport).optExport_CSV.Checked = bCsv
                       UI.Press(oForm, "OK")
                   End Sub)
        oUI.Answer(Sub(oForm)
                       ' The file name box of the save dialog is found by its proposed name,
                       ' "Capture" followed by today's date in yyyyMMdd form, and is replaced by
                       ' the full path.
                       UI.Find(oForm, Function(c) TypeOf c Is ComboBox AndAlso c.Text.StartsWith("Capture" & Format(Today, "yyyyMMdd"))).Text = sFile
                       UI.Press(oForm, "Save")
                   End Sub)
        ' Both answers must be queued before this click, because the dialogs open from inside it.
        oUI.Click(oUI.Main.cmdExport)
        ' The status line names the path that was typed, which shows that the save dialog's answer
        ' was used.
        Assert.Equal("Export Complete - " & sFile, oUI.Status)
        Return sFile
    End Function

    <Fact>
    Public Sub ExportTxt_WritesTextOnScreen()
        Using oUI As New UI()
            oUI.Download("RS500")
            Dim sFile As String = Export(oUI, False)
            ' The whole screen text is compared with the file, so line endings and spacing must
            ' match exactly.
            Assert.Equal(oUI.Main.tbOutput.Text, IO.File.ReadAllText(sFile))
            IO.File.Delete(sFile)
        End Using
    End Sub

    ''' <summary>
    ''' Each row gives the model, the delay answer for RS300, and the expected title, header, first
    ''' hour, last hour and label rows, written as CSV text with doubled quotes.
    ''' </summary>
    <Theory>
    <InlineData("RS300", 3, """BelnoDor RS300 Radon Monitor"","""","""","""",""""", """Hour"",""Tamper"",""Battery"",""A/C Adapter"",""Alpha"",""pCi/L""", """004"","" "","" "",""*"",""0010"",""001.2""", """048"","" "","" "","" "",""0013"",""001.4""", """3 Hour Delay"","""","""",""""")>
    <InlineData("RS500", 0, """   BelnoDor RS500 Radon Monitor"","""","""",""""", """Tamper"",""Hour"",""Rn (pCi/l)"",""Alpha Count""", """"",""1"",""0.8"",""9""", """"",""48"",""1.5"",""13""", """Start Date"",""11/02/2026"","""",""""")>
    <InlineData("RS800", 0, """BelnoDor RS800 Radon Monitor"","""","""","""",""""", """Hour"",""Tamper"",""Battery"",""A/C Adapter"",""pCi/L"",""Temp"",""Humd"",""Alpha""", """001"","" "","" "","" "",""000.7"",""66.0"",""48"",""0009""", """048"","" "","" "","" "",""001.4"",""66.1"",""40"",""0013""", """No Delay"","""","""","""",""""")>
    Public Sub ExportCsv_WritesLayoutOfModel(ByVal sModel As String, ByVal nDelay As Integer, ByVal sTitle As String, ByVal sHeader As String, ByVal sFirstHour As String, ByVal sLastHour As String, ByVal sLabel As String)
        Using oUI As New UI()
            ' Only the RS300 download asks for a delay, so the other rows pass 0.
            oUI.Download(sModel, nDelay)
            Dim sFile As String = Export(oUI, True)
            Dim sLines As String() = IO.File.ReadAllLines(sFile)
            IO.File.Delete(sFile)

            Assert.Equal(sTitle, sLines(0))
            ' The label row can sit anywhere, so only its presence is checked.
            Assert.Contains(sLabel, sLines)
            ' The hour rows are found relative to the header, because the lines before the header
            ' differ by model.
            Dim nHeader As Integer = Array.IndexOf(sLines, sHeader)
            Assert.Equal(sFirstHour, sLines(nHeader + 1))
            ' The last hour row is 48 hours less the delay past the header: RS300 with a delay of
            ' 3 runs from hour 004 to hour 048 at nHeader + 45, and RS500 and RS800 end at nHeader
            ' + 48.
            Assert.Equal(sLastHour, sLines(nHeader + 48 - nDelay))
        End Using
    End Sub

    <Fact>
    Public Sub ExportAndPrint_WithEmptyScreen_SayThereIsNothing()
        Using oUI As New UI()
            ' The menu items are clicked directly, without the enabled check that Click makes on
            ' toolbar buttons.
            oUI.Main.mnuExport.PerformClick()
            oUI.Main.mniPrintResults.PerformClick()
            ' Dialogs keeps one entry for each dialog in the order they opened, so each command
            ' must show exactly its own message.
            Assert.Equal({"Export Error: No Data to Export!", "Print Results: No Results to Print."}, oUI.Dialogs)
        End Using
    End Sub

    <Fact>
    Public Sub Clear_AsksAndClearsOnlyOnYes()
        Using oUI As New UI()
            oUI.Main.tbOutput.Text = UI.SampleAsShown("RS500")
            ' The No answer must be queued before the click that opens the confirm dialog.
            oUI.AnswerButton("No")
            oUI.Click(oUI.Main.cmdClear)
            Assert.Equal("Clear Results: Are you sure you want to clear the results?", oUI.Dialogs.Last())
            Assert.Equal(UI.SampleAsShown("RS500"), oUI.Main.tbOutput.Text)

            ' The second confirm dialog takes this Yes from the queue.
            oUI.AnswerButton("Yes")
            oUI.Click(oUI.Main.cmdClear)
            Assert.Equal("", oUI.Main.tbOutput.Text)
            Assert.Equal("Results Cleared", oUI.Status)
        End Using
    End Sub

    ''' <summary>
    ''' A printed line as pdftotext reads it back: its words, one space apart.
    ''' </summary>
    Private Shared Function Words(ByVal sLine As String) As String
        ' Runs of whitespace collapse to one space, so the layout spacing from pdftotext and from
        ' the sample compare equal.
        Return Text.RegularExpressions.Regex.Replace(sLine, "\s+", " ").Trim()
    End Function

    ''' <summary>
    ''' Prints to the CUPS printer that writes PDF files to ~/PDF, and reads the pages back.
    ''' </summary>
    <Fact>
    Public Sub Print_PaginatesText()
        ' The folder is created if it is missing, and its files are listed first so that the new
        ' PDF can be told apart from older ones.
        Dim sPdfFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(sPdfFolder)
        Dim sBefore As String() = IO.Directory.GetFiles(sPdfFolder)
        Using oUI As New UI()
            oUI.Download("RS800")
            oUI.AnswerButton("OK")
            oUI.Click(oUI.Main.cmdPrint)
            ' The print dialog logs no message text after its caption, and the queued OK confirms
            ' printing.
            Assert.Equal("Print: ", oUI.Dialogs.Last())
        End Using

        Dim sPdf As String = Nothing
        ' The printer gets up to 60 seconds to produce the PDF.
        UI.WaitFor(Function()
                       sPdf = IO.Directory.GetFiles(sPdfFolder).Except(sBefore).FirstOrDefault()
                       Return sPdf IsNot Nothing
                   End Function, 60)
        ' The file can appear before it is fully written, so the pause gives the writing time to
        ' finish.
        UI.Pause(2000)
        Dim sPages As New List(Of String())
        Dim nPage As Integer = 1
        ' Pages are read one at a time until pdftotext exits with an error, which it does for a
        ' page past the end.
        Do
            Dim oText As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout -f " & nPage & " -l " & nPage & " """ & sPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim sText As String = oText.StandardOutput.ReadToEnd()
            oText.WaitForExit()
            If oText.ExitCode <> 0 Then Exit Do
            ' Blank lines are dropped, so only text lines are compared.
            sPages.Add(sText.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(AddressOf Words).Where(Function(s) s <> "").ToArray())
            nPage += 1
        Loop
        IO.File.Delete(sPdf)

        Dim sPrinted As String() = UI.SampleAsShown("RS800").Split({vbCrLf}, StringSplitOptions.None).Select(AddressOf Words).Where(Function(s) s <> "").ToArray()
        ' The pages joined in order must equal the sample's non-blank lines, and the page count of
        ' two shows that the report was split across pages.
        Assert.Equal(sPrinted, sPages.SelectMany(Function(p) p))
        Assert.Equal(2, sPages.Count)
    End Sub

End Class
