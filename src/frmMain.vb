' Downloads a plain-text report from an instrument over a serial port into tbOutput, then lets the
' user clear, print, or export it as text, CSV or a chart. StartDownload opens m_CommPort and
' starts tmrReadData. Each tick appends the received bytes through WriteOutput and looks for a
' unit-specific end marker. When the marker is found, the tick stops the download, snapshots the
' text into sDownloadedData and, for an RS300 with a delay, rebuilds the interval table through
' WriteRS300DelayOutput. The settings RS_UNIT, COMM_PORT and RS_DELAY are globals loaded from an
' INI file at load and saved on close, and bDownloadComplete decides whether Export and Print are
' enabled. Printing shares rdrString between PrintResults and the PrintPage handler, so that each
' page continues where the previous one stopped.
Imports System.IO

Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Serial connection used by one download at a time: opened in StartDownload, drained byte by
    ''' byte in tmrReadData_Tick and closed in StopDownload.
    ''' </summary>
    Private m_CommPort As New Rs232

    Private m_IsModemFound As Boolean = False
    ''' <summary>
    ''' Copy of COMM_PORT taken when a download starts, so the port that is opened is the one
    ''' selected at that moment.
    ''' </summary>
    Private m_ModemPort As Integer = 0

    'Delaration for the download
    Private nLines As Integer
    ''' <summary>
    ''' Set by frmExport through frmParent to an ExportFormat value. NONE means the dialog was
    ''' cancelled.
    ''' </summary>
    Public nExportFormat As Integer
    ''' <summary>
    ''' Raw report text captured when the end marker arrives. WriteRS300DelayOutput always starts
    ''' from this copy, so applying a new delay shifts the original hours and not a table that was
    ''' already shifted.
    ''' </summary>
    Private sDownloadedData As String = ""
    ''' <summary>
    ''' True only after a download finished and, for a delayed RS300, held enough rows.
    ''' SetToolbarButtons combines it with the idle state to enable Export and Print.
    ''' </summary>
    Private bDownloadComplete As Boolean

#Region "Utility Subs"
    ''' <summary>
    ''' Resets the output and the snapshot, lets the RS300 user pick a delay in a modal dialog
    ''' before any data is read, then opens the port. The timer is enabled before Open and switched
    ''' back off if Open throws. In that case the buttons and status are left untouched because the
    ''' method exits early.
    ''' </summary>
    Private Sub StartDownload()

        m_ModemPort = COMM_PORT
        Me.tbOutput.Text = ""

        sDownloadedData = ""
        bDownloadComplete = False

        If RS_UNIT = RS_UNIT_ENUM.RS300 Then
            Dim frmDelay As New frmSetDelay
            frmDelay.ShowDialog()
        End If

        Me.tmrReadData.Enabled = True
        Try
            ' Port number from the global setting and baud rate looked up for the selected unit,
            ' with 8 data bits, no parity and one stop bit.
            m_CommPort.Open(m_ModemPort, BAUD_RATE(RS_UNIT), 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        Catch ex As Exception
            MsgBox("Error Opening Comm Port " & COMM_PORT & ".", MsgBoxStyle.Critical, "Error")
            Me.tmrReadData.Enabled = False

            Exit Sub
        End Try

        SetStatus("Downloading Data...")
        SetToolbarButtons(True)

        ' The line counter starts from zero for each download. WriteOutput adds to it and shows it
        ' in the status bar.
        nLines = 0

    End Sub

    ''' <summary>
    ''' Used both for Cancel and for a finished download. The timer is stopped before Close so that
    ''' no further tick reads from the port. The pause and DoEvents run between the two. The status
    ''' always reads "Download Cancelled", and the completion path in tmrReadData_Tick overwrites it
    ''' straight after.
    ''' </summary>
    Private Sub StopDownload()

        SetToolbarButtons(False)

        Me.tmrReadData.Enabled = False
        System.Threading.Thread.Sleep(200)
        Application.DoEvents()
        m_CommPort.Close()

        SetStatus("Download Cancelled")
    End Sub

    ''' <summary>
    ''' Not binds tighter than And, so Export and Print need both (Not bDownloading) and
    ''' bDownloadComplete. cmdDownload being disabled is also what frmMain_Closing takes as "a
    ''' download is running".
    ''' </summary>
    Private Sub SetToolbarButtons(ByVal bDownloading As Boolean)
        cmdDownload.Enabled = Not bDownloading
        cmdExport.Enabled = Not bDownloading And bDownloadComplete
        cmdClear.Enabled = Not bDownloading
        cmdPrint.Enabled = Not bDownloading And bDownloadComplete
        cmdCancel.Enabled = bDownloading

    End Sub

    ''' <summary>
    ''' Rebuilds the RS300 report for RS_DELAY hours of delay from sDownloadedData. A delay line
    ''' goes before each "Interval Report", the first RS_DELAY rows of every hourly table are
    ''' dropped, and the kept rows are renumbered. The text box then gets the result, and Avg, Max
    ''' and Min are recomputed. With bFromDownload True it also reports completion. When the unit is
    ''' not RS300 or the delay is 0, the box simply gets the untouched snapshot back.
    ''' </summary>
    Private Sub WriteRS300DelayOutput(ByVal bFromDownload As Boolean)

        'Temp output
        Dim sTempOutput As String = sDownloadedData

        If RS_UNIT = RS_UNIT_ENUM.RS300 And RS_DELAY > 0 Then

            GenerateParsedData(RS_UNIT_ENUM.RS300, Me)

            ' Replace acts on every occurrence, so each interval report in the text gets its own
            ' delay line.
            sTempOutput = sTempOutput.Replace("Interval Report", RS_DELAY.ToString() & " Hour Delay" & vbCrLf & "Interval Report")

            'Change the hour
            Dim nCurrHour As Integer = -1
            ' Counts data rows across all tables. It is compared with RS_DELAY afterwards to
            ' decide whether anything is left once the delayed hours are removed.
            Dim nCount As Integer = 0
            ' Starts as Nothing. VB's &= treats Nothing as an empty string, so the first append
            ' works.
            Dim sNewData As String
            ' Any line that still begins with the LF of a CR LF pair after the split has that LF
            ' removed below, so the header comparison and the Substring(3) cut see the text as
            ' displayed.
            For Each sLine As String In sTempOutput.Split(Chr(13) & Chr(10))
                'Start cueing data at "Hour T B AC Alpha pCi/L"
                If sLine.StartsWith(Chr(10)) = True Then sLine = sLine.Substring(1, sLine.Length - 1)

                ' nCurrHour is -1 outside a table, so lines are copied as they are until the exact
                ' header line, including its four trailing spaces, in either pCi/L or Bq/m3 form,
                ' starts a table at hour 0.
                If nCurrHour = -1 Then
                    sNewData &= sLine & vbCrLf
                    If sLine = "Hour T B AC Alpha pCi/L    " Or sLine = "Hour T B AC Alpha Bq/m3    " Then nCurrHour = 0
                ElseIf sLine.Trim() <> "" Then
                    'Change the current hour
                    nCurrHour += 1
                    ' Each non-blank line inside a table is one hour. With RS_DELAY = 2 and rows
                    ' for hours 1 to 5, hours 1 and 2 are skipped and the rest are kept.
                    nCount += 1
                    If nCurrHour > RS_DELAY Then
                        ' The kept row's first three characters are replaced by its position in
                        ' the table as three digits. In the example, the third row is written as
                        ' "003" followed by the rest of its original text. Each row must therefore
                        ' be at least three characters long.
                        sNewData &= nCurrHour.ToString("000") & sLine.Substring(3) & vbCrLf
                    End If
                Else
                    ' A blank line ends the table and is kept, so the layout after the table
                    ' survives and a later header can start a new table.
                    nCurrHour = -1
                    sNewData &= sLine & vbCrLf
                End If
            Next

            sTempOutput = sNewData

            ' Too few rows for the delay. Coming from a download, the box and snapshot are cleared
            ' and Export stays disabled. Coming from the menu, the box keeps its previous text.
            If nCount <= RS_DELAY Then
                MsgBox("Insufficient data existing on the BelnoDor.", MsgBoxStyle.Critical, "Error")
                SetStatus("Download Error - Insufficient data existing on the BelnoDor.")

                If bFromDownload = True Then
                    Me.tbOutput.Text = ""

                    sDownloadedData = ""
                    bDownloadComplete = False
                End If

                Exit Sub
            Else
                ' The shifted text goes into the box before the second GenerateParsedData call,
                ' which is given the form, so the recomputed averages describe the shifted table.
                tbOutput.Text = sTempOutput

                'Reload the data
                GenerateParsedData(RS_UNIT_ENUM.RS300, Me)

                ' Values are formatted with three integer digits and one decimal, so 5.23 becomes
                ' "005.2", and each is passed with the label whose value it replaces.
                SetValueAtSection(sTempOutput, "Avg: ", "Avg: " & Format(ParsedData_Avg, "000.0"))
                SetValueAtSection(sTempOutput, "Max: ", "Max: " & Format(ParsedData_Max, "000.0"))
                SetValueAtSection(sTempOutput, "Min: ", "Min: " & Format(ParsedData_Min, "000.0"))
            End If

        End If

        Me.tbOutput.Text = sTempOutput

        If bFromDownload = True Then
            ' UBound of the split counts the CR LF separators. For example, "a", "b" and "c"
            ' joined by two CR LF pairs give 2.
            SetStatus("Download Complete - " & UBound(Split(Me.tbOutput.Text, vbCrLf)) & " Lines Read.")
            MsgBox("Download Complete!", MsgBoxStyle.Information, "BelnoDor Data")
            bDownloadComplete = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Receives what the timer read, one character per call. A CR from the device becomes CR LF so
    ''' the text box breaks lines. The listed control characters are dropped before the text is
    ''' appended.
    ''' </summary>
    Private Sub WriteOutput(ByVal sOutput As String)
        sOutput = Replace(sOutput, Chr(13), vbCrLf)
        sOutput = Replace(sOutput, Chr(29), "")       'Ctrl-]
        sOutput = Replace(sOutput, Chr(30), "")       'Ctrl-^
        sOutput = Replace(sOutput, Chr(31), "")       'Ctrl-_
        sOutput = Replace(sOutput, Chr(14), "")       'Ctrl-N
        sOutput = Replace(sOutput, Chr(15), "")       'Ctrl-O

        Me.tbOutput.Text &= sOutput

        ' Counts the line breaks in this piece. A single CR turned into CR LF splits into two
        ' parts, so it adds 1.
        nLines += UBound(Split(sOutput, vbCrLf))

        SetStatus("Downloading Data...     " & nLines & " Lines Read")
    End Sub

    ''' <summary>
    ''' Only the visible text is cleared. The snapshot and bDownloadComplete keep their values, and
    ''' Export checks for blank text separately.
    ''' </summary>
    Private Sub ClearOutput()

        'Ask them if they are sure they want to do this before proceeding
        If MsgBox("Are you sure you want to clear the results?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Clear Results") = MsgBoxResult.Yes Then
            Me.tbOutput.Text = ""
            SetStatus("Results Cleared")
            'Else No - do nothing
        End If

    End Sub

    ''' <summary>
    ''' Refuses blank output, asks frmExport for a format through nExportFormat, then writes the
    ''' chosen file or builds a chart. All errors end in a message box and no exception leaves this
    ''' method.
    ''' </summary>
    Private Sub ExportData()

        If Trim(tbOutput.Text) = "" Then
            MsgBox("No Data to Export!", MsgBoxStyle.Critical, "Export Error")
            Exit Sub
        End If

        ' Reset before the dialog, so a dialog closed without a choice leaves NONE and the export
        ' stops.
        nExportFormat = ExportFormat.NONE
        Dim frmExportFormat As New frmExport
        frmExportFormat.frmParent = Me
        frmExportFormat.ShowDialog()

        If nExportFormat = ExportFormat.NONE Then Exit Sub

        Dim sFileName As String

        If nExportFormat = ExportFormat.TXT Then

            'Exports the file to a text document in its current format
            dlgSave.DefaultExt = "txt"
            dlgSave.Filter = "Text Files|*.txt|All Files|*.*"
            ' Suggested name is "Capture" plus today's date as yyyyMMdd, with the extension for
            ' the chosen format.
            dlgSave.FileName = "Capture" & Format(DateTime.Today, "yyyyMMdd") & ".txt"

            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            sFileName = dlgSave.FileName

            Try
                ' Append is False, so an existing file with the chosen name is overwritten with
                ' the box text exactly as shown.
                Dim oStream As StreamWriter = New StreamWriter(sFileName, False)
                oStream.Write(tbOutput.Text)
                oStream.Close()

                SetStatus("Export Complete - " & sFileName)

            Catch ex As Exception
                MsgBox("Error writing to file, please check to see if the file is already open.", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End Try
        ElseIf nExportFormat = ExportFormat.CSV Then
            ' The CSV rows come from ParsedDataList, so the export stops before the save dialog if
            ' the report cannot be parsed for the selected unit.
            If Not GenerateParsedData(RS_UNIT, Me) Then
                Exit Sub
            End If

            'Ask where the file is to go and generate it
            dlgSave.DefaultExt = "csv"
            dlgSave.Filter = "CSV Files|*.csv|All Files|*.*"
            dlgSave.FileName = "Capture" & Format(DateTime.Today, "yyyyMMdd") & ".csv"

            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            sFileName = dlgSave.FileName

            'Generate the CSV file
            Dim oStream As StreamWriter = Nothing
            Try
                oStream = New StreamWriter(sFileName, False)
                Dim data As _ParsedData

                Select Case RS_UNIT
                    Case RS_UNIT_ENUM.RS300
                        ' The result only chooses the concentration unit in the column header.
                        Dim new_rs300 As Boolean = Me.tbOutput.Text.IndexOf("RS300-I") >= 0

                        'Determine if the data is of the rs300-I

                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 0), "", "", "", ""))  'Title
                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 1), "", "", "", ""))  'Subtitle
                        oStream.WriteLine(GenerateCSVLine("Version " & Trim(GetValueAtSection(Me, "Version ")), "", "", "", ""))  'Version number
                        oStream.WriteLine(GenerateCSVLine("Serial#", Trim(GetValueAtSection(Me, "Serial#: ")), "", "", ""))             'Serial number
                        oStream.WriteLine(GenerateCSVLine("Calib.#", Trim(GetValueAtSection(Me, "Calib.#: ")), "", "", ""))             'Calibration number
                        oStream.WriteLine(GenerateCSVLine("TestID#", Trim(GetValueAtSection(Me, "TestID#: ")), "", "", ""))             'TestId
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        ' The delay line appears only when a delay is set, matching the line
                        ' WriteRS300DelayOutput inserts into the report.
                        If RS_DELAY > 0 Then
                            oStream.WriteLine(GenerateCSVLine(RS_DELAY.ToString() & " Hour Delay", "", "", ""))   'Number of hours delayed
                        End If
                        oStream.WriteLine(GenerateCSVLine("Interval Report", "", "", "", ""))   'Interval report header
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        'The Tamper is no longer a T
                        If new_rs300 = False Then
                            oStream.WriteLine(GenerateCSVLine("Hour", "Tamper", "Battery", "A/C Adapter", "Alpha", "pCi/L"))
                        Else
                            oStream.WriteLine(GenerateCSVLine("Hour", "Tamper", "Battery", "A/C Adapter", "Alpha", "Bq/m3"))
                        End If

                        ' One CSV row per parsed interval entry, in the order of ParsedDataList.
                        For Each data In ParsedDataList
                            oStream.WriteLine(GenerateCSVLine(data))   'Interval report data
                        Next

                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        ' Avg, Max and Min are read back from the report text by their labels, not
                        ' from the ParsedData_ values.
                        oStream.WriteLine(GenerateCSVLine("Avg:", Trim(GetValueAtSection(Me, "Avg: ")), "", "", ""))   'Avg.
                        oStream.WriteLine(GenerateCSVLine("Max:", Trim(GetValueAtSection(Me, "Max: ")), "", "", ""))   'Max.
                        oStream.WriteLine(GenerateCSVLine("Min:", Trim(GetValueAtSection(Me, "Min: ")), "", "", ""))   'Min.
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        ' Caption rows followed by underscore rows leave blank fields in the CSV
                        ' to be filled in by hand.
                        oStream.WriteLine(GenerateCSVLine("Start Date/Time", "", "", "", ""))    'Start date
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("End Date/Time", "", "", "", ""))    'end date
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Address", "", "", "", ""))    'Address
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Location of Instrument", "", "", "", ""))    'Location
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Tested By", "", "", "", ""))    'Tested By
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))

                    Case RS_UNIT_ENUM.RS500
                        'Title
                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 3), "", "", ""))  'Title
                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 4), "", "", ""))  'Subtitle
                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 5), "", "", ""))  'Copyright
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))   'blank

                        oStream.WriteLine(GenerateCSVLine("Start Date", Trim(GetValueAtSection(Me, "Start Date (mm/dd/yyyy)  ")), "", ""))   'start date (mm/dd/yyyy)
                        oStream.WriteLine(GenerateCSVLine("Start Time", Trim(GetValueAtSection(Me, "Start Time (hh:mm)  ")), "", ""))   'start time (hh:mm)
                        oStream.WriteLine(GenerateCSVLine("Sensitivity F1", Trim(GetValueAtSection(Me, "Sensitivity F1 = ")), "", ""))    'sensitivity F1
                        oStream.WriteLine(GenerateCSVLine("Measurement Time (Hours)", Trim(GetValueAtSection(Me, "Measurement Time (Hours) ")), "", ""))   'measurement time (hours)
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Average [Rn] (pCi/l)", Trim(GetValueAtSection(Me, "Average [Rn] (pCi/l) =")), "", ""))   'Average [Rn] (pCi/l)
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Tamper", "Hour", "Rn (pCi/l)", "Alpha Count"))   'Interval report table
                        For Each data In ParsedDataList
                            oStream.WriteLine(GenerateCSVLine(data))
                        Next
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Conducted By:", "", "", ""))  'Cond by header
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Signature:", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Date:", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("For:", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Location of Instrument:", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("ADRS:", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("JalvaRen", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Springfield, ST", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("USA", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Copyright 2002", "", "", ""))

                    Case RS_UNIT_ENUM.RS800

                        ' Like the RS300 case, the presence of this marker only picks the
                        ' concentration unit in the table header.
                        Dim new_rs800 As Boolean = Me.tbOutput.Text.IndexOf("RS800-I") >= 0

                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 0), "", "", "", ""))  'Title
                        oStream.WriteLine(GenerateCSVLine(Data_GetLine(Me, 1), "", "", "", ""))  'Subtitle
                        oStream.WriteLine(GenerateCSVLine("Version " & Trim(GetValueAtSection(Me, "Version ")), "", "", "", ""))  'Version number
                        oStream.WriteLine(GenerateCSVLine("Serial#", Trim(GetValueAtSection(Me, "Serial#: ")), "", "", ""))             'Serial number
                        oStream.WriteLine(GenerateCSVLine("Calib.#", Trim(GetValueAtSection(Me, "Calib.#: ")), "", "", ""))             'Calibration number
                        oStream.WriteLine(GenerateCSVLine("TestID#", Trim(GetValueAtSection(Me, "TestID#: ")), "", "", ""))             'TestId
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        ' The RS800 delay line comes from the report text through RS800_GetDelay.
                        ' RS_DELAY is used only in the RS300 case.
                        oStream.WriteLine(GenerateCSVLine(RS800_GetDelay(Me), "", "", "", ""))  'This is a just a hack

                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Interval Report", "", "", "", ""))   'Interval report header
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        'The Tamper is no longer a T
                        If new_rs800 = False Then
                            oStream.WriteLine(GenerateCSVLine("Hour", "Tamper", "Battery", "A/C Adapter", "pCi/L", "Temp", "Humd", "Alpha"))
                        Else
                            oStream.WriteLine(GenerateCSVLine("Hour", "Tamper", "Battery", "A/C Adapter", "Bq/m3", "Temp", "Humd", "Alpha"))
                        End If

                        For Each data In ParsedDataList
                            oStream.WriteLine(GenerateCSVLine(data))   'Interval report data
                        Next

                        oStream.WriteLine(GenerateCSVLine("Avg:", Trim(GetValueAtSection(Me, "Avg: ")), "", "", ""))   'Avg.
                        oStream.WriteLine(GenerateCSVLine("Max:", Trim(GetValueAtSection(Me, "Max: ")), "", "", ""))   'Max.
                        oStream.WriteLine(GenerateCSVLine("Min:", Trim(GetValueAtSection(Me, "Min: ")), "", "", ""))   'Min.
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))

                        oStream.WriteLine(GenerateCSVLine("Start Date/Time", "", "", "", ""))    'Start date
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("End Date/Time", "", "", "", ""))    'end date
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Address", "", "", "", ""))    'Address
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Location of Instrument", "", "", "", ""))    'Location
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("", "", "", "", ""))
                        oStream.WriteLine(GenerateCSVLine("Tested By", "", "", "", ""))    'Tested By
                        oStream.WriteLine(GenerateCSVLine("_________________________", "", "", "", ""))

                End Select

                ' Closing flushes the buffered rows, so the file is complete only after this line.
                oStream.Close()

                SetStatus("Export Complete - " & sFileName)

            Catch ex As Exception
                ' Closes the stream if it was opened, so the file handle is released before the
                ' error is shown.
                If oStream IsNot Nothing Then oStream.Close()
                MsgBox("Error writing/creating the export file, please check to see if the file is already open and also if the correct RS Unit was selected. ", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End Try

        ElseIf nExportFormat = ExportFormat.CHART Then
            ' Chart output needs no file dialog here. The form is handed to GenerateChart, which
            ' works from its contents.
            GenerateChart(Me)
        End If

    End Sub

    Private Sub SetStatus(ByVal sMessage As String)
        Me.StatusBar.Panels(0).Text = sMessage
    End Sub

    ''' <summary>
    ''' Ticks exactly the menu item for the current unit and shows the Set Delay item only for the
    ''' RS300, the only unit WriteRS300DelayOutput shifts.
    ''' </summary>
    Private Sub UpdateRSUnitMenu()
        Me.mnuRS300.Checked = (RS_UNIT = RS_UNIT_ENUM.RS300)
        Me.mnuRS500.Checked = (RS_UNIT = RS_UNIT_ENUM.RS500)
        Me.mnuRS800.Checked = (RS_UNIT = RS_UNIT_ENUM.RS800)
        SetStatus(GetEnvironmentStatus())

        Me.mniSetDelay.Visible = RS_UNIT = RS_UNIT_ENUM.RS300
    End Sub

    ''' <summary>
    ''' Ticks the numbered item that matches COMM_PORT, or Other for ports above 15. A port of 0 or
    ''' below leaves every item unticked.
    ''' </summary>
    Public Sub UpdateCommPortMenu()
        'Makes all other comm ports false
        Me.mnuCOM1.Checked = (COMM_PORT = 1)
        Me.mnuCOM2.Checked = (COMM_PORT = 2)
        Me.mnuCOM3.Checked = (COMM_PORT = 3)
        Me.mnuCOM4.Checked = (COMM_PORT = 4)
        Me.mnuCOM5.Checked = (COMM_PORT = 5)
        Me.mnuCOM6.Checked = (COMM_PORT = 6)
        Me.mnuCOM7.Checked = (COMM_PORT = 7)
        Me.mnuCOM8.Checked = (COMM_PORT = 8)
        Me.mnuCOM9.Checked = (COMM_PORT = 9)
        Me.mnuCOM10.Checked = (COMM_PORT = 10)
        Me.mnuCOM11.Checked = (COMM_PORT = 11)
        Me.mnuCOM12.Checked = (COMM_PORT = 12)
        Me.mnuCOM13.Checked = (COMM_PORT = 13)
        Me.mnuCOM14.Checked = (COMM_PORT = 14)
        Me.mnuCOM15.Checked = (COMM_PORT = 15)

        Me.mnuOtherCOMPort.Checked = COMM_PORT > 15

        SetStatus(GetEnvironmentStatus())
    End Sub

    ''' <summary>
    ''' Reader shared by PrintResults and docPrint_PrintPage. Its position carries over between
    ''' PrintPage calls, which is how later pages continue the text.
    ''' </summary>
    Dim rdrString As StringReader

    ''' <summary>
    ''' The reader is created over the text with trailing white space removed, so trailing blank
    ''' lines cannot produce an empty last page. docPrint.Print then raises PrintPage once per page.
    ''' </summary>
    Private Sub PrintResults()
        If Me.tbOutput.Text = "" Then
            MsgBox("No Results to Print.", MsgBoxStyle.Critical, "Print Results")
            Exit Sub
        End If

        Dim dlgPrint As New PrintDialog
        dlgPrint.Document = docPrint

        Me.rdrString = New StringReader(Me.tbOutput.Text.TrimEnd)

        If dlgPrint.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.docPrint.Print()
        End If


    End Sub

#End Region

#Region "Window Events"
    ''' <summary>
    ''' A unit outside the three cases leaves sRSUnit as Nothing, which concatenates as an empty
    ''' string.
    ''' </summary>
    Private Function GetEnvironmentStatus() As String
        Dim sRSUnit As String

        Select Case RS_UNIT
            Case RS_UNIT_ENUM.RS300
                sRSUnit = "RS300"
            Case RS_UNIT_ENUM.RS500
                sRSUnit = "RS500"
            Case RS_UNIT_ENUM.RS800
                sRSUnit = "RS800"
        End Select

        Return "Current Settings: " & sRSUnit & " on Com Port " & COMM_PORT & ".  To change these settings please go to ""Setup""."
    End Function

    ''' <summary>
    ''' PATH_INI must be set before LoadINIFile, which loads the settings the menus are ticked from.
    ''' The auto-detect dialog runs modally before the status is built, so the status shows the
    ''' settings as they stand after it closes.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetStatus("")

        'Configuration File Settings
        PATH_INI = Application.StartupPath & "\config.ini"
        INIFunctions.LoadINIFile()

        Select Case RS_UNIT
            Case RS_UNIT_ENUM.RS300
                Me.mnuRS300.Checked = True
            Case RS_UNIT_ENUM.RS500
                Me.mnuRS500.Checked = True
            Case RS_UNIT_ENUM.RS800
                Me.mnuRS800.Checked = True
        End Select

        ' Unlike UpdateCommPortMenu, Case Else here also ticks Other for a port of 0 or below.
        Select Case COMM_PORT
            Case 1
                Me.mnuCOM1.Checked = True
            Case 2
                Me.mnuCOM2.Checked = True
            Case 3
                Me.mnuCOM3.Checked = True
            Case 4
                Me.mnuCOM4.Checked = True
            Case 5
                Me.mnuCOM5.Checked = True
            Case 6
                Me.mnuCOM6.Checked = True
            Case 7
                Me.mnuCOM7.Checked = True
            Case 8
                Me.mnuCOM8.Checked = True
            Case 9
                Me.mnuCOM9.Checked = True
            Case 10
                Me.mnuCOM10.Checked = True
            Case 11
                Me.mnuCOM11.Checked = True
            Case 12
                Me.mnuCOM12.Checked = True
            Case 13
                Me.mnuCOM13.Checked = True
            Case 14
                Me.mnuCOM14.Checked = True
            Case 15
                Me.mnuCOM15.Checked = True
            Case Else
                Me.mnuOtherCOMPort.Checked = True
        End Select

        '*****************************************************************

        Dim frmAutoDetect As New frmDetectCOMPort
        frmAutoDetect._frmMain = Me
        frmAutoDetect.ShowDialog()

        SetStatus(GetEnvironmentStatus())

        '*****************************************************************

        Me.mniSetDelay.Visible = RS_UNIT = RS_UNIT_ENUM.RS300

        SetToolbarButtons(False)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

    End Sub

    ''' <summary>
    ''' Runs on the UI thread while a download is active. It first checks the text for the end
    ''' marker, then drains every byte waiting on the port. A marker that arrives in this tick's
    ''' read is therefore detected on the next tick.
    ''' </summary>
    Private Sub tmrReadData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReadData.Tick

        If InStr(tbOutput.Text, "  Serial Number        ") Then
            ' Moves one space from before the serial-number label to after it, keeping the label's
            ' total width. This runs on the whole box each tick.
            tbOutput.Text = Replace(tbOutput.Text, "  Serial Number        ", " Serial Number         ")
        End If

        Dim bFinished As Boolean = False

        Select Case RS_UNIT
            Case RS_UNIT_ENUM.RS300, RS_UNIT_ENUM.RS800
                Dim Tested_By As Integer = InStr(tbOutput.Text, "Tested By")
                If Tested_By > 0 Then
                    ' Mid from the marker returns the rest of the text. The report counts as
                    ' finished once at least 49 characters, the 9-character marker plus 40 more,
                    ' have arrived from "Tested By" on.
                    If Len(Mid(tbOutput.Text, Tested_By)) >= 49 Then
                        bFinished = True
                    End If
                End If
            Case RS_UNIT_ENUM.RS500
                Dim Copyright_2002 As Integer = InStr(tbOutput.Text, "Copyright  2002")
                If Copyright_2002 > 0 Then
                    ' The same rule for the RS500 marker: at least 29 characters from the marker's
                    ' position to the end of the text.
                    If Len(Mid(tbOutput.Text, Copyright_2002)) >= 29 Then
                        bFinished = True
                    End If
                End If
        End Select

        If bFinished = True Then
            'Download Complete
            StopDownload()

            ' Snapshot taken before WriteRS300DelayOutput, which rebuilds its output from this
            ' copy.
            sDownloadedData = tbOutput.Text

            If RS_UNIT = RS_UNIT_ENUM.RS300 And RS_DELAY > 0 Then
                WriteRS300DelayOutput(True)
            Else
                SetStatus("Download Complete - " & UBound(Split(Me.tbOutput.Text, vbCrLf)) & " Lines Read.")
                MsgBox("Download Complete!", MsgBoxStyle.Information, "BelnoDor Data")
                bDownloadComplete = True
            End If
            ' StopDownload already refreshed the buttons while bDownloadComplete was still False.
            ' This second call turns Export and Print on.
            SetToolbarButtons(False)

            Exit Sub
        End If


        Try
            ' Read(1) returning -1 ends the loop once no byte is waiting. Any exception during a
            ' read is swallowed, so this tick ends quietly and the next one tries again.
            While m_CommPort.Read(1) <> -1
                WriteOutput(Chr(m_CommPort.InputStream(0)))
            End While
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Routes each toolbar button by identity to the same actions as the matching menu items.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        If e.Button Is cmdDownload Then
            StartDownload()
        ElseIf e.Button Is cmdCancel Then
            StopDownload()
        ElseIf e.Button Is cmdExport Then
            ExportData()
        ElseIf e.Button Is cmdClear Then
            ClearOutput()
        ElseIf e.Button Is cmdPrint Then
            PrintResults()
        End If
    End Sub

    Private Sub mnuStartDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartDownload.Click
        Call StartDownload()
    End Sub

    Private Sub mnuStopDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStopDownload.Click
        Call StopDownload()
    End Sub

    Private Sub mnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        Call ExportData()
    End Sub

    Private Sub mnuClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClear.Click
        Call ClearOutput()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the five RS500 header values, each in its own message box, as GetValueAtSection finds
    ''' them after their labels.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox(Trim(GetValueAtSection(Me, "Start Date (mm/dd/yyyy)  ")))
        MsgBox(Trim(GetValueAtSection(Me, "Start Time (hh:mm)  ")))
        MsgBox(Trim(GetValueAtSection(Me, "Sensitivity F1 =")))
        MsgBox(Trim(GetValueAtSection(Me, "Measurement Time (Hours)")))
        MsgBox(Trim(GetValueAtSection(Me, "Average [Rn] (pCi/l) =")))
    End Sub

    ''' <summary>
    ''' Parses the report for the selected unit and shows each parsed entry's Tamper, Hour, Rn and
    ''' AlphaCount in braces, one message box per entry.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        GenerateParsedData(RS_UNIT, Me)

        Dim dat As _ParsedData
        For Each dat In ParsedDataList
            Dim form As String = "{" & dat.Tamper & "}" & vbCrLf
            form &= "{" & dat.Hour & "}" & vbCrLf
            form &= "{" & dat.Rn & "}" & vbCrLf
            form &= "{" & dat.AlphaCount & "}" & vbCrLf
            MsgBox(form)
        Next
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A disabled Download button means a download is running. The user can keep the form open or
    ''' stop the download first. Settings are saved on every close that is not cancelled.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Confirms the program to close
        If cmdDownload.Enabled = False Then
            If MsgBox("Download in process - Are you sure you want to quit?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Close Program") = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                StopDownload()
            End If
        End If

        INIFunctions.SaveINIInformation(Me)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmAboutBox As New frmAbout
        frmAboutBox.ShowDialog()
    End Sub

    Private Sub mnuReadme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReadme.Click
        'Actually a dummy function to allow development of sub-menu
    End Sub

    Private Sub mnuRS300_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS300.Click
        RS_UNIT = RS_UNIT_ENUM.RS300
        UpdateRSUnitMenu()
    End Sub

    Private Sub mnuRS500_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS500.Click
        RS_UNIT = RS_UNIT_ENUM.RS500
        UpdateRSUnitMenu()
    End Sub

    Private Sub mnuRS800_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS800.Click
        RS_UNIT = RS_UNIT_ENUM.RS800
        UpdateRSUnitMenu()
    End Sub

    Private Sub mnuCOM1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM1.Click
        COMM_PORT = 1
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM2.Click
        COMM_PORT = 2
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM3.Click
        COMM_PORT = 3
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM4.Click
        COMM_PORT = 4
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuRS300ReadMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS300ReadMe.Click
        ' Shell with Wait set to False opens the unit's readme in Notepad and returns at once.
        Shell("notepad.exe " & Application.StartupPath & "\README_RS300.txt", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub mnuRS500ReadMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS500ReadMe.Click
        Shell("notepad.exe " & Application.StartupPath & "\README_RS500.txt", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub mnuRS800ReadMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRS800ReadMe.Click
        Shell("notepad.exe " & Application.StartupPath & "\README_RS800.txt", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.tbOutput.ReadOnly = True
    End Sub

    Private Sub mnuCOM5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM5.Click
        COMM_PORT = 5
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM6.Click
        COMM_PORT = 6
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM7.Click
        COMM_PORT = 7
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM8.Click
        COMM_PORT = 8
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM9.Click
        COMM_PORT = 9
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM10.Click
        COMM_PORT = 10
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM11.Click
        COMM_PORT = 11
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM12.Click
        COMM_PORT = 12
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM13.Click
        COMM_PORT = 13
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM14.Click
        COMM_PORT = 14
        UpdateCommPortMenu()
    End Sub

    Private Sub mnuCOM15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCOM15.Click
        COMM_PORT = 15
        UpdateCommPortMenu()
    End Sub

    ''' <summary>
    ''' Seeds the dialog with the current port and gives it a reference to this form.
    ''' </summary>
    Private Sub mnuOtherCOMPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOtherCOMPort.Click
        Dim frmFormOtherComPort As New frmOtherCOMPort
        frmFormOtherComPort._frmParent = Me
        frmFormOtherComPort.nOtherCOMPort = COMM_PORT
        frmFormOtherComPort.ShowDialog()

    End Sub


#End Region

#Region "Print Functions"
    ''' <summary>
    ''' Draws as many whole lines as fit between the margins from the shared reader, then asks for
    ''' another page if text remains.
    ''' </summary>
    Private Sub docPrint_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles docPrint.PrintPage
        Dim nPageLineCount As Integer = 0
        Dim nLine As Integer = 0
        Dim nNewTop As Integer = 0
        Dim nLeft As Integer = e.MarginBounds.Left
        Dim nTop As Integer = e.MarginBounds.Top
        Dim sLine As String = Nothing
        Dim font As New Font("Courier New", 10)
        Dim brush As New SolidBrush(Color.Black)
        Dim format As New StringFormat
        ' Mono's printer Graphics draws in points whatever its PageUnit. This scales the hundredths
        ' of an inch of MarginBounds and the line height to fit the page as on Windows, so under
        ' Mono the text also comes out at 72% of its size.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then e.Graphics.Transform = New Drawing2D.Matrix(0.72, 0, 0, 0.72, 0, 0)
        ' This is how many lines fit between the margins. With a 900 unit margin height and a line
        ' height of about 15.6, 900 / 15.6 ≈ 57.7, which Math.Floor cuts to 57 whole lines.
        nPageLineCount = Math.Floor(e.MarginBounds.Height / font.GetHeight(e.Graphics))

        While nLine < nPageLineCount And rdrString.Peek() <> -1
            sLine = rdrString.ReadLine()

            nNewTop = nTop + (nLine * font.GetHeight(e.Graphics))

            e.Graphics.DrawString(sLine, font, brush, nLeft, nNewTop, format)
            nLine = nLine + 1
        End While
        '*****************************************************************************************
        If rdrString.Peek() <> -1 Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

        ' Font, brush and format are created for each page, so they are disposed for each page.
        brush.Dispose()
        font.Dispose()
        format.Dispose()

    End Sub


    Private Sub mniPrintResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniPrintResults.Click
        Call PrintResults()
    End Sub

#End Region

#Region "Help"
    Private Sub mniViewDocLibr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniViewDocLibr.Click
        Dim frmDocLib As New frmDocumentationLibrary
        frmDocLib.ShowDialog()
    End Sub

#End Region

    Private Sub mnuAutoDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoDetect.Click
        Dim frmAutoDetect As New frmDetectCOMPort
        frmAutoDetect._frmMain = Me
        frmAutoDetect.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the delay dialog, the new delay is applied to the last downloaded data. With
    ''' bFromDownload False, no completion message is shown and the box is not cleared if too few
    ''' rows remain.
    ''' </summary>
    Private Sub mniSetDelay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniSetDelay.Click
        Dim frmDelay As New frmSetDelay
        frmDelay.ShowDialog()

        WriteRS300DelayOutput(False)


    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Shows the "000.0" format used for Avg, Max and Min: 5.23 is displayed as "005.2".
        MsgBox((5.23).ToString("000.0"))
    End Sub
End Class
