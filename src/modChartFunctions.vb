''' <summary>
''' Builds an Excel workbook and chart from the radon monitor report shown in the form's tbOutput
''' box, with one layout per monitor model chosen by the shared RS_UNIT setting. Each model routine
''' first calls GenerateParsedData, then reads ParsedDataList and writes three sheets through Excel
''' automation: "Data" holds header values and the hourly table, "Calculations" holds formulas that
''' refer back to Data, and "Chart" holds a scatter chart built from Calculations. The chart's
''' series order is set by the column order in Calculations, so the SeriesCollection indexes used
''' later depend on that column layout. Header text is pulled from the report with GetValueAtSection
''' and Data_GetLine.
''' </summary>
Module modChartFunctions
    ''' <summary>
    ''' Sends the request to the routine for the current RS_UNIT value. There is no Case Else, so
    ''' any other value returns without doing anything.
    ''' </summary>
    Public Sub GenerateChart(ByRef _frm As frmMain)
        Select Case RS_UNIT
            Case RS_UNIT_ENUM.RS300
                GenerateChart_RS300(_frm)
            Case RS_UNIT_ENUM.RS500
                GenerateChart_RS500(_frm)
            Case RS_UNIT_ENUM.RS800
                GenerateChart_RS800(_frm)
        End Select
    End Sub
    ''' <summary>
    ''' Writes an RS300 report into a new workbook, where each parsed row becomes a Data row and a
    ''' set of Calculations formulas, and then charts radon plus the tamper, battery and A/C event
    ''' markers. Every Excel call sits inside the Try, so any failure ends in the same message box.
    ''' </summary>
    Private Sub GenerateChart_RS300(ByRef _frm As frmMain)

        Dim bIsInternationalModel As Boolean
        ' True when "RS300-I" is found anywhere in the output text. It switches
        ' every unit label, title and axis text below to Bq/m3.
        bIsInternationalModel = _frm.tbOutput.Text.IndexOf("RS300-I") >= 0
        ' Parsing has to succeed before ParsedDataList is read below. If it fails, the routine
        ' returns before Excel is started.
        If Not GenerateParsedData(RS_UNIT, _frm) Then Exit Sub
        Dim i As Integer
        Dim XLApp As Excel.Application
        Dim XLBook As Excel.Workbook
        Dim XLsheet1 As Excel.Worksheet
        Dim XLsheet2 As Excel.Worksheet
        Dim XLsheet3 As Excel.Worksheet
        Dim XLSeries As Excel.Series
        Dim XLAxis As Excel.Axis

        Try
            ' Starts a separate Excel instance through late-bound COM. Making it visible right
            ' away means the user sees the workbook as it is filled.
            XLApp = CType(CreateObject("Excel.Application"), Excel.Application)
            XLApp.Visible = True
            XLBook = XLApp.Workbooks.Add

            ' Assumes the new workbook opens with at least three sheets. If it has fewer,
            ' Sheets(3) throws and the Catch below handles it.
            XLsheet1 = CType(XLBook.ActiveSheet, Excel.Worksheet)
            XLsheet1.Name = "Data"
            XLsheet2 = CType(XLBook.Sheets(2), Excel.Worksheet)
            XLsheet2.Name = "Chart"
            XLsheet3 = CType(XLBook.Sheets(3), Excel.Worksheet)
            XLsheet3.Name = "Calculations"

            'Fill Data
            XLsheet1.Cells(1, 1).Value = Data_GetLine(_frm, 0)
            XLsheet1.Cells(2, 1).Value = Data_GetLine(_frm, 1)
            XLsheet1.Cells(3, 1).Value = "Version "
            XLsheet1.Cells(3, 2).Value = Trim(GetValueAtSection(_frm, "Version "))
            ' Serial, calibration and test ID are placed in A4:A6 because the Chart sheet refers
            ' to exactly those cells by formula. Moving these rows changes the chart header.
            XLsheet1.Cells(4, 1).Value = "Serial #" + Trim(GetValueAtSection(_frm, "Serial#: "))
            XLsheet1.Cells(5, 1).Value = "Calib. #" + Trim(GetValueAtSection(_frm, "Calib.#: "))
            XLsheet1.Cells(6, 1).Value = "TestID #" + Trim(GetValueAtSection(_frm, "TestID#: "))

            XLsheet1.Cells(8, 1).Value = "Interval Report"
            ' Row 7 gets the delay text only when RS_DELAY is positive; otherwise it stays empty.
            If RS_DELAY > 0 Then
                XLsheet1.Cells(7, 1).Value = RS_DELAY.ToString + " Hour Delay"
            End If
            XLsheet1.Cells(10, 1).value = "Hour"
            XLsheet1.Cells(10, 2).value = "Tamper"
            XLsheet1.Cells(10, 3).value = "Battery"
            XLsheet1.Cells(10, 4).value = "A/C Adapter"
            XLsheet1.Cells(10, 5).value = "Alpha"
            XLsheet1.Cells(10, 6).value = IIf(Not bIsInternationalModel, "pCi/L", "Bq/m3")
            XLsheet1.Cells(10, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(10, 2).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(10, 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(10, 4).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(10, 5).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(10, 6).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            ' Sets the first row that is charted. With RS_DELAY = 0, rows 11 to 14 are still
            ' written to Data but get no Calculations formulas, so the first four readings are
            ' left out of the chart. With RS_DELAY = 3, every row from 11 onward is charted.
            Dim StartRow As Integer = 15
            If RS_DELAY > 0 Then
                StartRow = 11
            End If
            ' The table starts just under the header row 10. After the loop, RowCount points one
            ' row past the last data row. For example, 24 readings fill rows 11 to 34 and leave
            ' RowCount at 35.
            Dim RowCount As Integer = 11
            Dim Parsed As _ParsedData
            For Each Parsed In ParsedDataList
                XLsheet1.Cells(RowCount, 1).Value = Parsed.Hour
                XLsheet1.Cells(RowCount, 2).Value = Parsed.Tamper
                XLsheet1.Cells(RowCount, 3).Value = Parsed.B
                XLsheet1.Cells(RowCount, 4).Value = Parsed.AlphaCount
                XLsheet1.Cells(RowCount, 5).Value = Parsed.Alpha
                XLsheet1.Cells(RowCount, 6).Value = Parsed.pCiL
                ' Calculations rows use the same row numbers as Data rows, so each formula refers
                ' to its own row number on Data.
                If (RowCount >= StartRow) Then
                    'fill in calculations for chart adjustment
                    XLsheet3.Cells(RowCount, 1).Formula = "=Data!A" & CStr(RowCount)
                    XLsheet3.Cells(RowCount, 2).Formula = "=Data!F" & CStr(RowCount)
                    ' Each event flag becomes a fixed height on the chart: 0.1 for tamper, 0.5 for
                    ' column C and 1 for column D, but only when the Data cell is exactly "*".
                    ' Otherwise the value is -100, which lies below the value axis minimum of 0
                    ' set later, so no marker is drawn.
                    XLsheet3.Cells(RowCount, 3).Formula = "=IF(Data!B" & CStr(RowCount) & "=""*"",.1, -100)"
                    XLsheet3.Cells(RowCount, 4).Formula = "=IF(Data!C" & CStr(RowCount) & "=""*"",.5, -100)"
                    XLsheet3.Cells(RowCount, 5).Formula = "=IF(Data!D" & CStr(RowCount) & "=""*"",1, -100)"
                End If
                RowCount += 1
            Next Parsed
            ' The summary starts after one blank row. The Avg value lands in column B at RowCount
            ' + 1, the cell the Chart sheet's average formula points to.
            XLsheet1.Cells(RowCount + 1, 1).Value = "Avg:"
            XLsheet1.Cells(RowCount + 1, 2).Value = Trim(GetValueAtSection(_frm, "Avg: "))
            XLsheet1.Cells(RowCount + 2, 1).Value = "Max:"
            XLsheet1.Cells(RowCount + 2, 2).Value = Trim(GetValueAtSection(_frm, "Max: "))
            XLsheet1.Cells(RowCount + 3, 1).Value = "Min:"
            XLsheet1.Cells(RowCount + 3, 2).Value = Trim(GetValueAtSection(_frm, "Min: "))
            ' These rows are headings with underscore lines and hold no values from the report.
            XLsheet1.Cells(RowCount + 5, 1).Value = "Start Date/Time"
            XLsheet1.Cells(RowCount + 6, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 8, 1).Value = "End Date/Time"
            XLsheet1.Cells(RowCount + 9, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 11, 1).Value = "Address"
            XLsheet1.Cells(RowCount + 12, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 13, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 15, 1).Value = "Location of Instrument"
            XLsheet1.Cells(RowCount + 16, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 18, 1).Value = "Tested By"
            XLsheet1.Cells(RowCount + 19, 1).Value = "_________________________"

            If RowCount = 2 Then Exit Sub
            ' i is the last data row and marks the end of every chart range. With rows 11 to 34
            ' filled, i = 34.
            i = RowCount - 1

            'Add chart to Excel sheet

            XLsheet2.Cells(1, 1).Value = IIf(Not bIsInternationalModel, "RS300 Radon Test", "RS300-I Radon Test")
            XLsheet2.Cells(1, 1).Font.Bold = True
            XLsheet2.Cells(1, 1).Font.Underline = True
            XLsheet2.Cells(1, 1).Font.Size = 12
            XLsheet2.Cells(2, 1).Formula = "=Data!A4"
            XLsheet2.Cells(3, 1).Formula = "=Data!A5"
            XLsheet2.Cells(4, 1).Formula = "=Data!A6"
            XLsheet2.Cells(3, 11).Value = "Average Radon Level, " & IIf(Not bIsInternationalModel, "pCi/L:", "Bq/m3:")
            XLsheet2.Cells(3, 11).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            XLsheet2.Cells(3, 11).Font.Bold = True
            XLsheet2.Cells(3, 11).Font.Size = 12
            ' i + 2 equals RowCount + 1, which is the Avg row. With i = 34, the formula becomes
            ' "=Data!B36".
            XLsheet2.Cells(3, 12).Formula = "=Data!B" & CStr(i + 2)
            XLsheet2.Cells(3, 12).NumberFormat = "0.0"
            XLsheet2.Cells(3, 12).Font.Bold = True
            XLsheet2.Cells(3, 12).Font.Size = 12
            ' Only labels are written in column D; no values are placed beside them.
            XLsheet2.Cells(1, 4).value = "Address"
            XLsheet2.Cells(2, 4).value = "Location"
            XLsheet2.Cells(3, 4).value = "Technician"
            XLsheet2.Cells(4, 4).value = "Period"

            'Create chart
            Dim ao As Excel.ChartObject
            Dim xlchart As Excel.Chart

            ' The arguments are left, top, width and height in points. A top of 60 keeps the chart
            ' below the header cells in rows 1 to 4.
            ao = XLsheet2.ChartObjects.Add(10, 60, 600, 300)
            xlchart = ao.Chart

            With xlchart

                ' The source covers Calculations columns B to E, taken by columns, so Excel
                ' creates four series in column order: radon, tamper, then the two other flags.
                ' Column A is left out of the source and is attached as the X values of each
                ' series below.
                .ChartWizard(Source:=XLsheet3.Range("B" & StartRow & ":E" & i), _
                        Gallery:=Excel.XlChartType.xlXYScatter, _
                        PlotBy:=Excel.XlRowCol.xlColumns, _
                        Title:="", _
                        CategoryTitle:="Hour", _
                        ValueTitle:=IIf(Not bIsInternationalModel, "Radon, pCi/L", "Radon Bq/m3"), _
                        ExtraTitle:="")

                'Modify properties of the series.
                XLSeries = CType(.SeriesCollection(1), Excel.Series)
                ' Series 1 is the radon reading from column B. It is drawn as a smoothed line with
                ' diamond markers.
                XLSeries.Name = IIf(Not bIsInternationalModel, "Radon, pCi/L", "Radon Bq/m3")
                XLSeries.ApplyCustomType(Excel.XlChartType.xlXYScatterLines)
                XLSeries.Smooth = True
                XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleDiamond

                ' The X range has to cover the same rows as the source, StartRow to i, so that
                ' each hour matches its value.
                XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)
                With XLSeries.Border
                    .ColorIndex = 57
                    .Weight = Excel.XlBorderWeight.xlMedium
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                End With

                ' Series 2 to 4 are the flag columns C to E. They are drawn as markers only, so
                ' each event shows as a point at its fixed height.
                XLSeries = CType(.SeriesCollection(2), Excel.Series)
                XLSeries.Name = "Tamper"
                XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleTriangle
                XLSeries.MarkerBackgroundColorIndex = -4105
                XLSeries.ChartType = Excel.XlChartType.xlXYScatter
                XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)

                XLSeries = CType(.SeriesCollection(3), Excel.Series)
                XLSeries.Name = "Battery"
                XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleSquare
                XLSeries.MarkerBackgroundColorIndex = -4105
                XLSeries.ChartType = Excel.XlChartType.xlXYScatter
                XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)

                XLSeries = CType(.SeriesCollection(4), Excel.Series)
                XLSeries.Name = "AC"
                XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleCircle
                XLSeries.MarkerBackgroundColorIndex = -4105
                XLSeries.ChartType = Excel.XlChartType.xlXYScatter
                XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)

                'Modify properties of the axis
                XLAxis = CType(.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
                ' Fixing the value axis minimum at 0 is what hides the -100 values written for
                ' rows without an event.
                XLAxis.AxisTitle.Font.Size = 14
                XLAxis.MinimumScaleIsAuto = False
                XLAxis.MinimumScale = 0
                XLAxis.HasMajorGridlines = True
                XLAxis.HasMinorGridlines = False

                ' Hours are marked every 2 with minor gridlines and every 12 with major gridlines.
                XLAxis = CType(.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
                XLAxis.AxisTitle.Font.Size = 14
                XLAxis.MinorUnitIsAuto = False
                XLAxis.MinorUnit = 2
                XLAxis.MajorUnitIsAuto = False
                XLAxis.MajorUnit = 12
                XLAxis.MajorTickMark = Excel.XlTickMark.xlTickMarkOutside
                XLAxis.HasMajorGridlines = True
                XLAxis.HasMinorGridlines = True
                ' The hour axis starts at the delay value. With RS_DELAY = 0, the axis starts at
                ' hour 0.
                XLAxis.MinimumScale = RS_DELAY

                .Legend.Position = Excel.XlLegendPosition.xlLegendPositionTop
                .PlotArea.Interior.Color = RGB(255, 255, 255)
            End With 'xlchart
            XLsheet2.Select()
            XLsheet2.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            ' Make Excel visible.
            XLApp.Visible = True
            ' With UserControl set to True, Excel stays open for the user after this routine drops
            ' its references.
            XLApp.UserControl = True

            ' Only the .NET variables are cleared here; the workbook remains open in Excel.
            xlchart = Nothing
            XLsheet1 = Nothing
            XLBook = Nothing
            XLApp = Nothing

        Catch eChart As Exception
            ' The same message appears for any exception, including one raised after Excel has
            ' already started and part of the workbook has been written.
            MsgBox("Error: Could not open Excel to generate the graph. Please check to see if Microsoft Excel is installed.", MsgBoxStyle.Critical, "Graph Error")
        End Try
    End Sub
    ''' <summary>
    ''' Writes an RS500 report with a different header layout: label and value pairs in column A, a
    ''' four-column table starting at row 16, and a chart of radon and tamper only. Unlike the RS300
    ''' routine, every parsed row is charted.
    ''' </summary>
    Private Sub GenerateChart_RS500(ByRef _frm As frmMain)
        If Not GenerateParsedData(RS_UNIT, _frm) Then Exit Sub
        Dim i As Integer
        Dim XLApp As Excel.Application
        Dim XLBook As Excel.Workbook
        Dim XLsheet1 As Excel.Worksheet
        Dim XLsheet2 As Excel.Worksheet
        Dim XLsheet3 As Excel.Worksheet
        Dim XLSeries As Excel.Series
        Dim XLAxis As Excel.Axis

        Try
            XLApp = CType(CreateObject("Excel.Application"), Excel.Application)
            XLApp.Visible = True
            XLBook = XLApp.Workbooks.Add

            XLsheet1 = CType(XLBook.ActiveSheet, Excel.Worksheet)
            XLsheet1.Name = "Data"
            XLsheet2 = CType(XLBook.Sheets(2), Excel.Worksheet)
            XLsheet2.Name = "Chart"
            XLsheet3 = CType(XLBook.Sheets(3), Excel.Worksheet)
            XLsheet3.Name = "Calculations"

            'Fill Data
            XLsheet1.Cells(1, 1).Value = Trim(Data_GetLine(_frm, 4))
            XLsheet1.Cells(2, 1).Value = Trim(Data_GetLine(_frm, 5))
            ' Labels and values alternate down column A in rows 4 to 13, and the value rows are
            ' right-aligned below. The search keys, including their inner spacing, must match the
            ' report text exactly or the lookup returns nothing useful.
            XLsheet1.Cells(4, 1).Value = "Start Date"
            XLsheet1.Cells(5, 1).Value = Trim(GetValueAtSection(_frm, "Start Date (mm/dd/yyyy)  "))
            XLsheet1.Cells(6, 1).Value = "Start Time"
            XLsheet1.Cells(7, 1).Value = Trim(GetValueAtSection(_frm, "Start Time (hh:mm)  "))
            XLsheet1.Cells(8, 1).Value = "Sensitivity F1"
            XLsheet1.Cells(9, 1).Value = Trim(GetValueAtSection(_frm, "Sensitivity F1 = "))
            XLsheet1.Cells(10, 1).Value = "Measurement Time (Hours)"
            XLsheet1.Cells(11, 1).Value = Trim(GetValueAtSection(_frm, "Measurement Time (Hours) "))
            XLsheet1.Cells(12, 1).Value = "Average [Rn] (pCi/l)"
            ' A13 holds the average text, and the Chart sheet reads it directly rather than from a
            ' summary row.
            XLsheet1.Cells(13, 1).Value = Trim(GetValueAtSection(_frm, "Average [Rn] (pCi/l) ="))

            XLsheet1.Cells(5, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            XLsheet1.Cells(7, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            XLsheet1.Cells(9, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            XLsheet1.Cells(11, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            XLsheet1.Cells(13, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight

            XLsheet1.Cells(15, 1).value = "Hour"
            XLsheet1.Cells(15, 2).value = "Tamper"
            XLsheet1.Cells(15, 3).value = "pCi/L"
            XLsheet1.Cells(15, 4).value = "Alpha"

            XLsheet1.Cells(15, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(15, 2).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(15, 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            XLsheet1.Cells(15, 4).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

            ' The header is in row 15, so the data starts at row 16. Every row gets Calculations
            ' formulas here; there is no StartRow cut-off.
            Dim RowCount As Integer = 16
            Dim Parsed As _ParsedData
            For Each Parsed In ParsedDataList
                XLsheet1.Cells(RowCount, 1).Value = Parsed.Hour
                XLsheet1.Cells(RowCount, 2).Value = Parsed.Tamper
                XLsheet1.Cells(RowCount, 3).Value = Parsed.Rn
                XLsheet1.Cells(RowCount, 4).Value = Parsed.AlphaCount

                'fill in calculations for chart adjustment
                XLsheet3.Cells(RowCount, 1).Formula = "=Data!A" & CStr(RowCount)
                XLsheet3.Cells(RowCount, 2).Formula = "=Data!C" & CStr(RowCount)
                ' Tamper is flagged by the letter "I" here, not by "*". A flagged row plots at
                ' 0.1, and any other row plots at -1, which the value axis minimum of 0 keeps off
                ' the chart.
                XLsheet3.Cells(RowCount, 3).Formula = "=IF(Data!B" & CStr(RowCount) & "=""I"",.1, -1)"

                RowCount += 1
            Next Parsed
            ' No Avg, Max or Min rows are written for this model, so the form headings start right
            ' after one blank row.
            XLsheet1.Cells(RowCount + 1, 1).Value = "Start Date/Time"
            XLsheet1.Cells(RowCount + 2, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 4, 1).Value = "End Date/Time"
            XLsheet1.Cells(RowCount + 5, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 7, 1).Value = "Address"
            XLsheet1.Cells(RowCount + 8, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 9, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 11, 1).Value = "Location of Instrument"
            XLsheet1.Cells(RowCount + 12, 1).Value = "_________________________"
            XLsheet1.Cells(RowCount + 14, 1).Value = "Tested By"
            XLsheet1.Cells(RowCount + 15, 1).Value = "_________________________"

            If RowCount = 2 Then Exit Sub
            ' i is the last data row. With 10 readings in rows 16 to 25, i = 25.
            i = RowCount - 1

            'Add chart to Excel sheet
            XLsheet2.Cells(1, 1).Value = "RS500 Radon Test"
            XLsheet2.Cells(1, 1).Font.Bold = True
            XLsheet2.Cells(1, 1).Font.Underline = True
            XLsheet2.Cells(1, 1).Font.Size = 12
            XLsheet2.Cells(2, 1).Formula = "=Data!A2"
            XLsheet2.Cells(3, 11).Value = "Average Radon Level, pCi/L:"
            XLsheet2.Cells(3, 11).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            XLsheet2.Cells(3, 11).Font.Bold = True
            XLsheet2.Cells(3, 11).Font.Size = 12
            ' Shows the average from A13 to two decimal places, while the other models use one.
            XLsheet2.Cells(3, 12).Formula = "=Data!A13"
            XLsheet2.Cells(3, 12).NumberFormat = "0.00"
            XLsheet2.Cells(3, 12).Font.Bold = True
            XLsheet2.Cells(3, 12).Font.Size = 12
            XLsheet2.Cells(1, 4).Value = "Address"
            XLsheet2.Cells(2, 4).Value = "Location"
            XLsheet2.Cells(3, 4).Value = "Technician"
            XLsheet2.Cells(4, 4).Value = "Period"

            'Create chart
            Dim ao As Excel.ChartObject
            Dim xlchart As Excel.Chart

            ao = XLsheet2.ChartObjects.Add(10, 60, 600, 300)
            xlchart = ao.Chart

            With xlchart

                ' A source of B16:C{i} gives two series: radon from column B and tamper from
                ' column C. With i = 25, the source range is B16:C25.
                .ChartWizard(Source:=XLsheet3.Range("B16:C" & i), _
                        Gallery:=Excel.XlChartType.xlXYScatter, _
                        PlotBy:=Excel.XlRowCol.xlColumns, _
                        Title:="", _
                        CategoryTitle:="Hour", _
                        ValueTitle:="Radon, pCi/L", _
                        ExtraTitle:="")

                'Modify properties of the series.
                XLSeries = CType(.SeriesCollection(1), Excel.Series)
                ' This name uses a backslash and so differs from the value axis title text.
                XLSeries.Name = "Radon, pCi\L"
                XLSeries.ApplyCustomType(Excel.XlChartType.xlXYScatterLines)
                XLSeries.Smooth = True
                XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleDiamond

                XLSeries.XValues = XLsheet3.Range("A16:A" & i)
                With XLSeries.Border
                    .ColorIndex = 57
                    .Weight = Excel.XlBorderWeight.xlMedium
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                End With

                XLSeries = CType(.SeriesCollection(2), Excel.Series)
                XLSeries.Name = "Tamper"
                XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleTriangle
                XLSeries.MarkerBackgroundColorIndex = -4105
                XLSeries.ChartType = Excel.XlChartType.xlXYScatter
                XLSeries.XValues = XLsheet3.Range("A16:A" & i)

                'Modify properties of the axis
                XLAxis = CType(.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
                XLAxis.AxisTitle.Font.Size = 14
                XLAxis.MinimumScaleIsAuto = False
                XLAxis.MinimumScale = 0
                XLAxis.HasMajorGridlines = True
                XLAxis.HasMinorGridlines = False

                XLAxis = CType(.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
                XLAxis.AxisTitle.Font.Size = 14
                XLAxis.MinorUnitIsAuto = False
                XLAxis.MinorUnit = 2
                XLAxis.MajorUnitIsAuto = False
                XLAxis.MajorUnit = 12
                XLAxis.MajorTickMark = Excel.XlTickMark.xlTickMarkOutside
                XLAxis.HasMajorGridlines = True
                XLAxis.HasMinorGridlines = True

                .Legend.Position = Excel.XlLegendPosition.xlLegendPositionTop
                .PlotArea.Interior.Color = RGB(255, 255, 255)
            End With 'xlchart
            XLsheet2.Select()
            XLsheet2.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
            ' Make Excel visible.
            XLApp.Visible = True
            XLApp.UserControl = True

            xlchart = Nothing
            XLsheet1 = Nothing
            XLBook = Nothing
            XLApp = Nothing

        Catch eChart As Exception
            ' Shows the full exception text instead of a fixed message.
            MsgBox(eChart.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes an RS800 report that adds temperature and humidity on a secondary axis and sets the
    ''' radon axis to the report's own Min and Max. It has no Try block, so any exception from Excel
    ''' or from the number conversions passes back to the caller.
    ''' </summary>
    Private Sub GenerateChart_RS800(ByRef _frm As frmMain)
        Dim bIsInternationalModel As Boolean
        ' True when "RS800-I" is found anywhere in the output text. It switches
        ' units, temperature scale and titles below.
        bIsInternationalModel = _frm.tbOutput.Text.IndexOf("RS800-I") >= 0
        ' Parsing must succeed before Excel is started and before ParsedDataList is read.
        If Not GenerateParsedData(RS_UNIT, _frm) Then Exit Sub
        Dim i As Integer
        Dim StartRow As Integer
        Dim MaxYaxis As Double
        Dim MinYaxis As Double
        Dim XLApp As Excel.Application
        Dim XLBook As Excel.Workbook
        Dim XLsheet1 As Excel.Worksheet
        Dim XLsheet2 As Excel.Worksheet
        Dim XLsheet3 As Excel.Worksheet
        Dim XLSeries As Excel.Series
        Dim XLAxis As Excel.Axis
        ' Excel is started outside any error handler. If Excel cannot be created, the exception
        ' goes straight to the caller.
        XLApp = CType(CreateObject("Excel.Application"), Excel.Application)
        XLApp.Visible = True
        XLBook = XLApp.Workbooks.Add

        XLsheet1 = CType(XLBook.ActiveSheet, Excel.Worksheet)
        XLsheet1.Name = "Data"
        XLsheet2 = CType(XLBook.Sheets(2), Excel.Worksheet)
        XLsheet2.Name = "Chart"
        XLsheet3 = CType(XLBook.Sheets(3), Excel.Worksheet)
        XLsheet3.Name = "Calculations"

        'Fill Data
        XLsheet1.Cells(1, 1).Value = Data_GetLine(_frm, 0)
        XLsheet1.Cells(2, 1).Value = Data_GetLine(_frm, 1)
        XLsheet1.Cells(3, 1).Value = "Version "
        XLsheet1.Cells(3, 2).Value = Trim(GetValueAtSection(_frm, "Version "))
        XLsheet1.Cells(4, 1).Value = "Serial #" + Trim(GetValueAtSection(_frm, "Serial#: "))
        XLsheet1.Cells(5, 1).Value = "Calib. #" + Trim(GetValueAtSection(_frm, "Calib.#: "))
        XLsheet1.Cells(6, 1).Value = "TestID #" + Trim(GetValueAtSection(_frm, "TestID#: "))
        ' Row 8 holds the text returned by RS800_GetDelay, which is also used below to choose the
        ' first charted row.
        XLsheet1.Cells(8, 1).Value = RS800_GetDelay(_frm)
        XLsheet1.Cells(10, 1).Value = "Interval Report"

        XLsheet1.Cells(12, 1).value = "Hour"
        XLsheet1.Cells(12, 2).value = "Tamper"
        XLsheet1.Cells(12, 3).value = "Battery"
        XLsheet1.Cells(12, 4).value = "A/C Adapter"
        If Not bIsInternationalModel Then
            XLsheet1.Cells(12, 5).Value = "pCi/L"
        Else
            XLsheet1.Cells(12, 5).value = "Bq/m3"
        End If
        XLsheet1.Cells(12, 6).value = "Temp"
        XLsheet1.Cells(12, 7).value = "Humd"
        XLsheet1.Cells(12, 8).value = "Alpha"
        XLsheet1.Cells(12, 1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 2).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 4).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 5).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 6).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 7).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        XLsheet1.Cells(12, 8).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' Only the exact text "No Delay" moves charting to row 17, which skips data rows 13 to 16.
        ' Any other returned text starts the chart at row 13.
        If RS800_GetDelay(_frm) = "No Delay" Then
            StartRow = 17
        Else
            StartRow = 13
        End If

        ' The header is in row 12, so the data starts at row 13. After the loop, RowCount points
        ' one row past the last reading.
        Dim RowCount As Integer = 13
        Dim Parsed As _ParsedData
        For Each Parsed In ParsedDataList
            XLsheet1.Cells(RowCount, 1).Value = Parsed.Hour
            XLsheet1.Cells(RowCount, 2).Value = Parsed.Tamper
            XLsheet1.Cells(RowCount, 3).Value = Parsed.B
            XLsheet1.Cells(RowCount, 4).Value = Parsed.AlphaCount
            XLsheet1.Cells(RowCount, 5).Value = Parsed.pCiL
            XLsheet1.Cells(RowCount, 6).Value = Parsed.Temp
            XLsheet1.Cells(RowCount, 7).Value = Parsed.Humd
            XLsheet1.Cells(RowCount, 8).Value = Parsed.Alpha
            If (RowCount >= StartRow) Then

                'fill in calculations for chart adjustment
                XLsheet3.Cells(RowCount, 1).Formula = "=Data!A" & CStr(RowCount)
                ' Calculations columns B to D copy radon, temperature and humidity from Data
                ' columns E to G. Columns E to G hold the event flags, using the same 0.1, 0.5, 1
                ' or -100 scheme as the RS300.
                XLsheet3.Cells(RowCount, 2).Formula = "=Data!E" & CStr(RowCount)
                XLsheet3.Cells(RowCount, 3).Formula = "=Data!F" & CStr(RowCount)
                XLsheet3.Cells(RowCount, 4).Formula = "=Data!G" & CStr(RowCount)
                XLsheet3.Cells(RowCount, 5).Formula = "=IF(Data!B" & CStr(RowCount) & "=""*"",.1, -100)"
                XLsheet3.Cells(RowCount, 6).Formula = "=IF(Data!C" & CStr(RowCount) & "=""*"",.5, -100)"
                XLsheet3.Cells(RowCount, 7).Formula = "=IF(Data!D" & CStr(RowCount) & "=""*"",1, -100)"
            End If
            RowCount += 1
        Next Parsed
        XLsheet1.Cells(RowCount + 1, 1).Value = "Avg:"
        XLsheet1.Cells(RowCount + 1, 2).Value = Trim(GetValueAtSection(_frm, "Avg: "))
        XLsheet1.Cells(RowCount + 2, 1).Value = "Max:"
        XLsheet1.Cells(RowCount + 2, 2).Value = Trim(GetValueAtSection(_frm, "Max: "))
        XLsheet1.Cells(RowCount + 3, 1).Value = "Min:"
        XLsheet1.Cells(RowCount + 3, 2).Value = Trim(GetValueAtSection(_frm, "Min: "))
        ' The report's Min and Max text is converted with CDbl and later becomes the fixed range
        ' of the radon axis. Text that is not numeric, including an empty result, throws at this
        ' point, after the Data sheet has been partly filled.
        MinYaxis = CDbl(Trim(GetValueAtSection(_frm, "Min: ")))
        MaxYaxis = CDbl(Trim(GetValueAtSection(_frm, "Max: ")))
        XLsheet1.Cells(RowCount + 5, 1).Value = "Start Date/Time"
        XLsheet1.Cells(RowCount + 6, 1).Value = "_________________________"
        XLsheet1.Cells(RowCount + 8, 1).Value = "End Date/Time"
        XLsheet1.Cells(RowCount + 9, 1).Value = "_________________________"
        XLsheet1.Cells(RowCount + 11, 1).Value = "Address"
        XLsheet1.Cells(RowCount + 12, 1).Value = "_________________________"
        XLsheet1.Cells(RowCount + 13, 1).Value = "_________________________"
        XLsheet1.Cells(RowCount + 15, 1).Value = "Location of Instrument"
        XLsheet1.Cells(RowCount + 16, 1).Value = "_________________________"
        XLsheet1.Cells(RowCount + 18, 1).Value = "Tested By"
        XLsheet1.Cells(RowCount + 19, 1).Value = "_________________________"

        If RowCount = 2 Then Exit Sub
        ' i is the last data row. For example, 24 readings fill rows 13 to 36, so i = 36.
        i = RowCount - 1
        'Add chart to Excel sheet
        If Not bIsInternationalModel Then
            XLsheet2.Cells(1, 1).Value = "RS800 Radon Test"
        Else
            XLsheet2.Cells(1, 1).Value = "RS800-I Radon Test"
        End If
        XLsheet2.Cells(1, 1).Font.Bold = True
        XLsheet2.Cells(1, 1).Font.Underline = True
        XLsheet2.Cells(1, 1).Font.Size = 12
        XLsheet2.Cells(2, 1).Formula = "=Data!A4"
        XLsheet2.Cells(3, 1).Formula = "=Data!A5"
        XLsheet2.Cells(4, 1).Formula = "=Data!A6"
        If Not bIsInternationalModel Then
            XLsheet2.Cells(3, 11).Value = "Average Radon Level, pCi/L:"
        Else
            XLsheet2.Cells(3, 11).Value = "Average Radon Level, Bq/m3:"
        End If
        XLsheet2.Cells(3, 11).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        XLsheet2.Cells(3, 11).Font.Bold = True
        XLsheet2.Cells(3, 11).Font.Size = 12
        ' i + 2 is the Avg row, RowCount + 1. With i = 36, the formula becomes "=Data!B38".
        XLsheet2.Cells(3, 12).Formula = "=Data!B" & CStr(i + 2)
        XLsheet2.Cells(3, 12).NumberFormat = "0.0"
        XLsheet2.Cells(3, 12).Font.Bold = True
        XLsheet2.Cells(3, 12).Font.Size = 12
        XLsheet2.Cells(1, 4).Value = "Address"
        XLsheet2.Cells(2, 4).Value = "Location"
        XLsheet2.Cells(3, 4).Value = "Technician"
        XLsheet2.Cells(4, 4).Value = "Period"

        'Create chart
        Dim ao As Excel.ChartObject
        Dim xlchart As Excel.Chart

        ao = XLsheet2.ChartObjects.Add(10, 60, 600, 300)
        xlchart = ao.Chart

        With xlchart
            If Not bIsInternationalModel Then
                ' A source of columns B to G gives six series in this order: radon, temperature,
                ' humidity, tamper, battery and A/C. The SeriesCollection indexes below depend on
                ' this order. The two branches differ only in the value axis title.
                .ChartWizard(Source:=XLsheet3.Range("B" & StartRow & ":G" & i), _
                        Gallery:=Excel.XlChartType.xlXYScatter, _
                        PlotBy:=Excel.XlRowCol.xlColumns, _
                        Title:="", _
                        CategoryTitle:="Hour", _
                        ValueTitle:="Radon, pCi/L", _
                        ExtraTitle:="")
            Else
                .ChartWizard(Source:=XLsheet3.Range("B" & StartRow & ":G" & i), _
                        Gallery:=Excel.XlChartType.xlXYScatter, _
                        PlotBy:=Excel.XlRowCol.xlColumns, _
                        Title:="", _
                        CategoryTitle:="Hour", _
                        ValueTitle:="Radon, Bq/m3", _
                        ExtraTitle:="")
            End If
            'Modify properties of the series.
            XLSeries = CType(.SeriesCollection(1), Excel.Series)
            If Not bIsInternationalModel Then
                XLSeries.Name = "Radon, pCi\L"
            Else
                XLSeries.Name = "Radon, Bq/m3"
            End If
            XLSeries.ApplyCustomType(Excel.XlChartType.xlXYScatterLines)
            XLSeries.Smooth = True
            XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleDiamond

            XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)
            With XLSeries.Border
                .Weight = Excel.XlBorderWeight.xlMedium
                .LineStyle = Excel.XlLineStyle.xlContinuous
            End With

            XLSeries = CType(.SeriesCollection(2), Excel.Series)
            If Not bIsInternationalModel Then
                XLSeries.Name = "Temp, Deg F"
            Else
                XLSeries.Name = "Temp, Deg C"
            End If
            XLSeries.Smooth = True
            XLSeries.ApplyCustomType(Excel.XlChartType.xlXYScatterLines)
            XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleNone
            ' Moving series 2 to the secondary axis group is what creates the secondary value axis
            ' that is configured further down.
            XLSeries.AxisGroup = Excel.XlAxisGroup.xlSecondary
            XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)
            With XLSeries.Border
                .Weight = Excel.XlBorderWeight.xlMedium
                .LineStyle = Excel.XlLineStyle.xlContinuous
            End With

            XLSeries = CType(.SeriesCollection(3), Excel.Series)
            XLSeries.Name = "Relative Humidity, %"
            XLSeries.Smooth = True
            XLSeries.ApplyCustomType(Excel.XlChartType.xlXYScatterLines)
            XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleNone
            XLSeries.AxisGroup = Excel.XlAxisGroup.xlSecondary
            XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)
            With XLSeries.Border
                .ColorIndex = 3
                .Weight = Excel.XlBorderWeight.xlMedium
                .LineStyle = Excel.XlLineStyle.xlContinuous
            End With

            XLSeries = CType(.SeriesCollection(4), Excel.Series)
            XLSeries.Name = "Tamper"
            XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleTriangle
            XLSeries.MarkerBackgroundColorIndex = -4105
            ' The flag markers get fixed fill and outline colours: magenta for tamper, yellow for
            ' battery and cyan for A/C.
            XLSeries.MarkerBackgroundColor = RGB(255, 0, 255)
            XLSeries.MarkerForegroundColor = RGB(255, 0, 255)
            XLSeries.ChartType = Excel.XlChartType.xlXYScatter
            XLSeries.AxisGroup = Excel.XlAxisGroup.xlSecondary
            XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)

            XLSeries = CType(.SeriesCollection(5), Excel.Series)
            XLSeries.Name = "Battery"
            XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleSquare
            XLSeries.MarkerBackgroundColorIndex = -4105
            XLSeries.MarkerBackgroundColor = RGB(255, 255, 0)
            XLSeries.MarkerForegroundColor = RGB(255, 255, 0)
            XLSeries.ChartType = Excel.XlChartType.xlXYScatter
            XLSeries.AxisGroup = Excel.XlAxisGroup.xlSecondary
            XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)

            XLSeries = CType(.SeriesCollection(6), Excel.Series)
            XLSeries.Name = "AC"
            XLSeries.MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleCircle
            XLSeries.MarkerBackgroundColorIndex = -4105
            XLSeries.MarkerBackgroundColor = RGB(0, 255, 255)
            XLSeries.MarkerForegroundColor = RGB(0, 255, 255)
            XLSeries.ChartType = Excel.XlChartType.xlXYScatter
            XLSeries.AxisGroup = Excel.XlAxisGroup.xlSecondary
            XLSeries.XValues = XLsheet3.Range("A" & StartRow & ":A" & i)

            'Modify properties of the value axis
            XLAxis = CType(.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            XLAxis.AxisTitle.Font.Size = 14
            XLAxis.MinimumScaleIsAuto = False
            ' The radon axis covers exactly the report's Min to Max. For example, Min 0.4 and Max
            ' 3.2 give an axis from 0.4 to 3.2, so the extreme readings sit on the plot edges.
            XLAxis.MinimumScale = MinYaxis
            XLAxis.MaximumScaleIsAuto = False
            XLAxis.MaximumScale = MaxYaxis
            XLAxis.HasMajorGridlines = True
            XLAxis.HasMinorGridlines = False

            'Modify properties of the second value axis
            XLAxis = CType(.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlSecondary), Excel.Axis)
            ' Series 2 to 6 share this axis, fixed from 0 to 100. The flags plot at 0.1, 0.5 and 1
            ' near the bottom, and the -100 values fall below 0 and are hidden.
            XLAxis.HasTitle = True
            XLAxis.AxisTitle.Text = "Temp, Deg " & IIf(bIsInternationalModel, "C", "F") & "/Relative Humidity %"
            XLAxis.AxisTitle.Font.Size = 14
            XLAxis.MinimumScale = 0
            XLAxis.MinimumScaleIsAuto = False
            XLAxis.MaximumScaleIsAuto = False
            XLAxis.MaximumScale = 100
            'Modify properties of the category axis
            XLAxis = CType(.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary), Excel.Axis)
            ' Unlike the RS300 routine, this code leaves the hour axis minimum on automatic.
            XLAxis.AxisTitle.Font.Size = 14
            XLAxis.MinorUnitIsAuto = False
            XLAxis.MinorUnit = 2
            XLAxis.MajorUnitIsAuto = False
            XLAxis.MajorUnit = 12
            XLAxis.MajorTickMark = Excel.XlTickMark.xlTickMarkOutside
            XLAxis.HasMajorGridlines = True
            XLAxis.HasMinorGridlines = True

            .Legend.Position = Excel.XlLegendPosition.xlLegendPositionTop
            .PlotArea.Interior.Color = RGB(255, 255, 255)
        End With 'xlchart
        XLsheet2.Select()
        XLsheet2.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
        ' Make Excel visible.
        XLApp.Visible = True
        ' With UserControl set to True, Excel stays open after the references are cleared below.
        XLApp.UserControl = True

        xlchart = Nothing
        XLsheet1 = Nothing
        XLBook = Nothing
        XLApp = Nothing
    End Sub

End Module
