' Stand-in for Microsoft Excel, a host program this machine lacks (and there is no COM here). It
' holds only the types, members and values that modChartFunctions uses. It keeps what the code
' writes: cell values and formulas, sheet names, and the chart with its source range, series names
' and their X ranges. When the code hands the workbook to the user (UserControl = True), it writes
' the workbook out as plain text, Book<N>.txt in the current directory. Formulas are kept as
' written, not computed, and nothing is drawn.
Namespace Excel

    ''' <summary>
    ''' Members here take the values 0, 1 and so on, not the constants Excel gives them, so only the
    ''' names carry over.
    ''' </summary>
    Public Enum XlHAlign
        xlHAlignCenter
        xlHAlignRight
    End Enum

    Public Enum XlChartType
        xlXYScatter
        xlXYScatterLines
    End Enum

    Public Enum XlRowCol
        xlColumns
    End Enum

    Public Enum XlMarkerStyle
        xlMarkerStyleNone
        xlMarkerStyleDiamond
        xlMarkerStyleTriangle
        xlMarkerStyleSquare
        xlMarkerStyleCircle
    End Enum

    Public Enum XlBorderWeight
        xlMedium
    End Enum

    Public Enum XlLineStyle
        xlContinuous
    End Enum

    Public Enum XlAxisType
        xlCategory
        xlValue
    End Enum

    Public Enum XlAxisGroup
        xlPrimary
        xlSecondary
    End Enum

    Public Enum XlTickMark
        xlTickMarkOutside
    End Enum

    Public Enum XlLegendPosition
        xlLegendPositionTop
    End Enum

    Public Enum XlPageOrientation
        xlLandscape
    End Enum

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Private m_UserControl As Boolean

        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>
        ''' Setting it to True hands the workbooks to the user: each is written out as text.
        ''' </summary>
        Public Property UserControl As Boolean
            Get
                Return m_UserControl
            End Get
            Set(ByVal value As Boolean)
                m_UserControl = value
                If value Then
                    For Each oBook As Workbook In Workbooks.m_Books
                        oBook.WriteOut()
                    Next
                End If
            End Set
        End Property
    End Class

    Public Class Workbooks
        Private Shared s_Count As Integer
        Friend ReadOnly m_Books As New List(Of Workbook)

        ''' <summary>
        ''' A new workbook has three sheets, named as Excel names them, and is named Book1, Book2
        ''' and so on through the program's run.
        ''' </summary>
        Public Function Add() As Workbook
            s_Count += 1
            Dim oBook As New Workbook("Book" & s_Count)
            m_Books.Add(oBook)
            Return oBook
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly m_Name As String
        Private ReadOnly m_Sheets As New List(Of Worksheet)
        Friend m_ActiveSheet As Worksheet

        Friend Sub New(ByVal sName As String)
            m_Name = sName
            ' Every new workbook gets three sheets here, whatever Excel's SheetsInNewWorkbook
            ' setting would give.
            For nSheet As Integer = 1 To 3
                m_Sheets.Add(New Worksheet(Me, "Sheet" & nSheet))
            Next
            m_ActiveSheet = m_Sheets(0)
        End Sub

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return m_ActiveSheet
            End Get
        End Property

        ''' <summary>
        ''' Sheets by their position from 1.
        ''' </summary>
        Public ReadOnly Property Sheets(ByVal nIndex As Integer) As Object
            Get
                ' Only a position is taken, where Excel also takes a sheet name, and a position
                ' out of range throws ArgumentOutOfRangeException here.
                Return m_Sheets(nIndex - 1)
            End Get
        End Property

        ''' <summary>
        ''' Writes each sheet's filled cells by address, then each chart's source and series.
        ''' </summary>
        Friend Sub WriteOut()
            Using oWriter As New IO.StreamWriter(m_Name & ".txt", False)
                For Each oSheet As Worksheet In m_Sheets
                    oWriter.WriteLine("Sheet " & oSheet.Name)
                    For Each oCell As Range In oSheet.m_Cells.Values
                        If oCell.Formula <> "" Then
                            oWriter.WriteLine(oCell.m_Address & vbTab & oCell.Formula)
                        ElseIf oCell.Value IsNot Nothing AndAlso CStr(oCell.Value) <> "" Then
                            oWriter.WriteLine(oCell.m_Address & vbTab & CStr(oCell.Value))
                        End If
                    Next
                    oWriter.WriteLine()
                Next
                For Each oSheet As Worksheet In m_Sheets
                    For Each oChartObject As ChartObject In oSheet.ChartObjects.m_Items
                        Dim oChart As Chart = oChartObject.Chart
                        oWriter.WriteLine("Chart on " & oSheet.Name & ", source " & oChart.m_Source.FullAddress())
                        For nSeries As Integer = 1 To oChart.m_Series.Count
                            Dim oSeries As Series = oChart.m_Series(nSeries - 1)
                            Dim sXValues As String = ""
                            If TypeOf oSeries.XValues Is Range Then sXValues = CType(oSeries.XValues, Range).FullAddress()
                            oWriter.WriteLine("Series " & nSeries & vbTab & oSeries.Name & vbTab & "values " & oSeries.m_Values.FullAddress() & vbTab & "X values " & sXValues)
                        Next
                    Next
                Next
            End Using
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly m_Book As Workbook
        ''' <summary>
        ''' The cells written to or read, in order of row, then column.
        ''' </summary>
        Friend ReadOnly m_Cells As New SortedDictionary(Of Tuple(Of Integer, Integer), Range)

        Public Property Name As String
        Public ReadOnly Property ChartObjects As New ChartObjects
        Public ReadOnly Property PageSetup As New PageSetup

        Friend Sub New(ByVal oBook As Workbook, ByVal sName As String)
            m_Book = oBook
            Name = sName
        End Sub

        Public ReadOnly Property Cells(ByVal nRow As Integer, ByVal nColumn As Integer) As Range
            Get
                Dim oKey As Tuple(Of Integer, Integer) = Tuple.Create(nRow, nColumn)
                ' Row or column 0 is not refused as Excel refuses it, and merely reading a cell
                ' records it, though WriteOut skips it while it is empty.
                If Not m_Cells.ContainsKey(oKey) Then m_Cells(oKey) = New Range(Me, ColumnName(nColumn) & nRow)
                Return m_Cells(oKey)
            End Get
        End Property

        ''' <summary>
        ''' A block of cells by its address, such as "B15:E58".
        ''' </summary>
        Public ReadOnly Property Range(ByVal sAddress As String) As Range
            Get
                ' The sheet does not keep the range made here, so values or formulas set through
                ' it are lost and never written out, unlike Excel, where they fill the cells.
                Return New Range(Me, sAddress)
            End Get
        End Property

        Public Sub [Select]()
            m_Book.m_ActiveSheet = Me
        End Sub

        ''' <summary>
        ''' Column 1 is A, 26 is Z, 27 is AA.
        ''' </summary>
        Friend Shared Function ColumnName(ByVal nColumn As Integer) As String
            Dim sName As String = ""
            While nColumn > 0
                sName = Chr(Asc("A") + (nColumn - 1) Mod 26) & sName
                nColumn = (nColumn - 1) \ 26
            End While
            Return sName
        End Function
    End Class

    Public Class Range
        Private ReadOnly m_Sheet As Worksheet
        Friend ReadOnly m_Address As String

        Public Property Value As Object
        Public Property Formula As String = ""
        Public Property HorizontalAlignment As XlHAlign
        Public Property NumberFormat As String
        Public ReadOnly Property Font As New Font

        Friend Sub New(ByVal oSheet As Worksheet, ByVal sAddress As String)
            m_Sheet = oSheet
            m_Address = sAddress
        End Sub

        Friend Function FullAddress() As String
            Return m_Sheet.Name & "!" & m_Address
        End Function

        ''' <summary>
        ''' One range for each column of this block: "B15:E58" gives B15:B58 to E15:E58.
        ''' </summary>
        Friend Function Columns() As List(Of Range)
            ' Only an address of two corners in capital letters, such as B15:E58, splits into
            ' columns here; a single cell or lower-case letters give no match and a malformed
            ' range, where Excel splits any range.
            Dim oMatch As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(m_Address, "^([A-Z]+)(\d+):([A-Z]+)(\d+)$")
            Dim oColumns As New List(Of Range)
            Dim nColumn As Integer = ColumnNumber(oMatch.Groups(1).Value)
            While nColumn <= ColumnNumber(oMatch.Groups(3).Value)
                Dim sColumn As String = Worksheet.ColumnName(nColumn)
                oColumns.Add(New Range(m_Sheet, sColumn & oMatch.Groups(2).Value & ":" & sColumn & oMatch.Groups(4).Value))
                nColumn += 1
            End While
            Return oColumns
        End Function

        Private Shared Function ColumnNumber(ByVal sColumn As String) As Integer
            Dim nColumn As Integer = 0
            For Each cLetter As Char In sColumn
                nColumn = nColumn * 26 + Asc(cLetter) - Asc("A") + 1
            Next
            Return nColumn
        End Function
    End Class

    Public Class Font
        Public Property Bold As Boolean
        Public Property Underline As Boolean
        Public Property Size As Double
    End Class

    Public Class PageSetup
        Public Property Orientation As XlPageOrientation
    End Class

    Public Class ChartObjects
        Friend ReadOnly m_Items As New List(Of ChartObject)

        Public Function Add(ByVal dLeft As Double, ByVal dTop As Double, ByVal dWidth As Double, ByVal dHeight As Double) As ChartObject
            ' Position and size are ignored, where Excel places and sizes the chart by them.
            Dim oChartObject As New ChartObject
            m_Items.Add(oChartObject)
            Return oChartObject
        End Function
    End Class

    Public Class ChartObject
        Public ReadOnly Property Chart As New Chart
    End Class

    Public Class Chart
        Friend m_Source As Range
        Friend ReadOnly m_Series As New List(Of Series)
        Private ReadOnly m_Axes As New Dictionary(Of Tuple(Of XlAxisType, XlAxisGroup), Axis)

        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property PlotArea As New PlotArea

        ''' <summary>
        ''' Plots the source by columns: each column of it becomes a series of values. The titles go
        ''' to the primary axes.
        ''' </summary>
        Public Sub ChartWizard(ByVal Source As Range, ByVal Gallery As XlChartType, ByVal PlotBy As XlRowCol, ByVal Title As String, ByVal CategoryTitle As String, ByVal ValueTitle As String, ByVal ExtraTitle As String)
            ' PlotBy, Title and ExtraTitle are ignored: series always come from columns and no
            ' chart title is kept.
            m_Source = Source
            m_Series.Clear()
            For Each oColumn As Range In Source.Columns()
                m_Series.Add(New Series With {.m_Values = oColumn, .ChartType = Gallery})
            Next
            Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary).AxisTitle.Text = CategoryTitle
            Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).AxisTitle.Text = ValueTitle
        End Sub

        ''' <summary>
        ''' Series by their position from 1.
        ''' </summary>
        Public Function SeriesCollection(ByVal nIndex As Integer) As Object
            Return m_Series(nIndex - 1)
        End Function

        Public Function Axes(ByVal nType As XlAxisType, ByVal nGroup As XlAxisGroup) As Object
            Dim oKey As Tuple(Of XlAxisType, XlAxisGroup) = Tuple.Create(nType, nGroup)
            If Not m_Axes.ContainsKey(oKey) Then m_Axes(oKey) = New Axis
            Return m_Axes(oKey)
        End Function
    End Class

    Public Class Series
        Friend m_Values As Range

        Public Property Name As String
        Public Property XValues As Object
        Public Property ChartType As XlChartType
        Public Property Smooth As Boolean
        Public Property MarkerStyle As XlMarkerStyle
        Public Property MarkerBackgroundColorIndex As Integer
        Public Property MarkerBackgroundColor As Integer
        Public Property MarkerForegroundColor As Integer
        Public Property AxisGroup As XlAxisGroup
        Public ReadOnly Property Border As New Border

        Public Sub ApplyCustomType(ByVal nChartType As XlChartType)
            ChartType = nChartType
        End Sub
    End Class

    Public Class Border
        Public Property ColorIndex As Integer
        Public Property Weight As XlBorderWeight
        Public Property LineStyle As XlLineStyle
    End Class

    Public Class Axis
        Public Property HasTitle As Boolean
        Public ReadOnly Property AxisTitle As New AxisTitle
        Public Property MinimumScaleIsAuto As Boolean = True
        ''' <summary>
        ''' Setting a scale or unit here leaves its IsAuto flag True, whereas Excel turns it False.
        ''' </summary>
        Public Property MinimumScale As Double
        Public Property MaximumScaleIsAuto As Boolean = True
        Public Property MaximumScale As Double
        Public Property MinorUnitIsAuto As Boolean = True
        Public Property MinorUnit As Double
        Public Property MajorUnitIsAuto As Boolean = True
        Public Property MajorUnit As Double
        Public Property MajorTickMark As XlTickMark
        Public Property HasMajorGridlines As Boolean
        Public Property HasMinorGridlines As Boolean
    End Class

    Public Class AxisTitle
        Public Property Text As String
        Public ReadOnly Property Font As New Font
    End Class

    Public Class Legend
        Public Property Position As XlLegendPosition
    End Class

    Public Class PlotArea
        Public ReadOnly Property Interior As New Interior
    End Class

    Public Class Interior
        Public Property Color As Integer
    End Class

End Namespace
