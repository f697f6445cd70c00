''' <summary>
''' Reads the unit type and serial port number from the INI file at PATH_INI into the shared RS_UNIT
''' and COMM_PORT globals, then writes them straight back; SaveINIInformation writes the same two
''' keys from the globals. PATH_INI must be set before either runs.
''' </summary>
Module INIFunctions
    Public Sub LoadINIFile()
        Dim sTemp As String
        Dim objIni As New INIFile(PATH_INI)

        'Check if we need to write default values
        '*****************************************,
        If objIni.GetString("System", "FileExists", "") = "N" Then
            'Set the Current File Exists Flag
            objIni.WriteString("System", "FileExists", "Y")
        End If

        'Load Default Values
        '*************************************
        sTemp = objIni.GetString("DefaultValues", "RSUnit", "2")
        ' A missing or non-numeric entry falls back to 2, which is RS500, and the write-back then
        ' stores that default.
        If Not IsNumeric(sTemp) Then sTemp = "2"
        RS_UNIT = Val(sTemp)

        sTemp = objIni.GetString("DefaultValues", "CommPort", "1")
        If Not IsNumeric(sTemp) Then sTemp = "1"
        COMM_PORT = Val(sTemp)


        'Set Current Information
        '*************************************
        objIni.WriteString("DefaultValues", "RSUnit", RS_UNIT)
        objIni.WriteString("DefaultValues", "CommPort", COMM_PORT)
    End Sub
    Public Sub SaveINIInformation(ByRef _frm As frmMain)
        Dim objIni As New INIFile(PATH_INI)
        objIni.WriteString("DefaultValues", "RSUnit", RS_UNIT)
        objIni.WriteString("DefaultValues", "CommPort", COMM_PORT)

    End Sub

End Module
