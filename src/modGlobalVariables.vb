''' <summary>
''' Holds program-wide state shared by the modules: the unit and serial port loaded from the INI
''' file, plus the parsed readings list and statistics that each parse clears and refills.
''' </summary>
Module modGlobalVariables
    Enum RS_UNIT_ENUM
        RS300 = 1
        RS500 = 2
        RS800 = 3
    End Enum
    Enum ExportFormat
        NONE = 0
        TXT = 1
        CSV = 2
        CHART = 3
    End Enum
    Public BAUD_RATE() As Object = New Object() {0, 9600, 1200, 9600, 9600, 9600}

    Public RS_UNIT As RS_UNIT_ENUM
    Public COMM_PORT As Integer
    Public PATH_INI As String
    Public RS_DELAY As Integer = 0

    'For Parsing Daily Information
    Public ParsedDataList As New System.Collections.ArrayList
    ''' <summary>
    ''' Only the RS300 parser fills these, seeding Min at 9999 and Max at -9999 before scanning.
    ''' </summary>
    Public ParsedData_Count As Double
    Public ParsedData_Total As Double
    Public ParsedData_Avg As Double
    Public ParsedData_Min As Double
    Public ParsedData_Max As Double
    Structure _ParsedData
        Dim Tamper As String
        Dim Hour As String
        Dim Rn As String
        Dim AlphaCount As String
        Dim B As String
        Dim pCiL As String
        Dim Temp As String
        Dim Humd As String
        Dim Alpha As String
    End Structure

End Module
