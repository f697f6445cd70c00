Module modParsingFunctions


    '**************************************************************************
    Public Function GetValueAtSection(ByVal _frm As frmMain, ByVal sSection As String) As String
        'For RS500 - Will find the [Rn] Value Based on this:
        'Average [Rn] (pCi/1) = 0.4
        '**************************************************************************
        Dim sValue As String

        ' Returns "" when the label is absent.
        If 0 = InStr(_frm.tbOutput.Text, sSection) Then Return ""

        sValue = _frm.tbOutput.Text
        ' Keeps the text after the label up to the CRLF, untrimmed. For example, "Average [Rn]
        ' (pCi/l) = 0.4" with label "Average [Rn] (pCi/l) =" gives " 0.4". A CRLF must follow the
        ' label, or Mid gets a negative length and throws.
        sValue = Mid(sValue, InStr(sValue, sSection) + Len(sSection))
        sValue = Mid(sValue, 1, InStr(sValue, vbCrLf) - 1)
        Return sValue
    End Function

    '**************************************************************************
    Public Sub SetValueAtSection(ByRef sText As String, ByVal sSection As String, ByVal sValue As String)
        'For RS500 - Will set the [Rn] Value Based on this:
        'Average [Rn] (pCi/1) = 0.4
        '**************************************************************************
        Dim sCurrentValue As String

        If 0 = InStr(sText, sSection) Then Exit Sub
        sCurrentValue = sText
        ' The captured line starts at the label. sValue must therefore carry the label too, or the
        ' label is lost.
        sCurrentValue = Mid(sCurrentValue, InStr(sCurrentValue, sSection))
        sCurrentValue = Mid(sCurrentValue, 1, InStr(sCurrentValue, vbCrLf) - 1)

        'Change the Values
        sText = sText.Replace(sCurrentValue, sValue)

    End Sub


    ''' <summary>
    ''' A unit value outside the enum returns False.
    ''' </summary>
    Public Function GenerateParsedData(ByVal nBelnoDorUnit As RS_UNIT_ENUM, ByRef _frm As frmMain) As Boolean
        Select Case nBelnoDorUnit
            Case RS_UNIT_ENUM.RS300
                Return GenerateParsedData_RS300(_frm)
            Case RS_UNIT_ENUM.RS500
                Return GenerateParsedData_RS500(_frm)
            Case RS_UNIT_ENUM.RS800
                Return GenerateParsedData_RS800(_frm)
        End Select
    End Function
    Private Function GenerateParsedData_RS300(ByRef _frm As frmMain) As Boolean
        'This Section Process and Parses the Information 
        'Need to Find the Interval Report's Start
        '*************************************************
        Dim bIsNewModel As Boolean, sSection As String
        Dim sLines() As String, sCurrentLine As String
        Dim iLineIndex As Integer, iParseLineIndex As Integer

        'Flg if we are newer Bq/m3
        bIsNewModel = (_frm.tbOutput.Text.IndexOf("RS300-I") >= 0)

        'First Let Make Sure the Section is Valid
        If Not bIsNewModel Then
            ' The trailing spaces are part of the header match.
            sSection = "Hour T B AC Alpha pCi/L    "
        Else
            sSection = "Hour T B AC Alpha Bq/m3    "
        End If

        If 0 = InStr(_frm.tbOutput.Text, sSection) Then
            MsgBox("Error Parsing file, please check to make sure this is the correct RSUnit.", MsgBoxStyle.Critical, "Error")
            Return False
        End If

        'Trim the Text, Making Sure Hour 0 is Found
        '*************************************************
        sCurrentLine = _frm.tbOutput.Text
        ' The +2 skips the CRLF that must directly follow the header, so parsing starts at the
        ' first data row.
        sCurrentLine = Mid(sCurrentLine, InStr(sCurrentLine, sSection) + Len(sSection) + 2)
        sLines = Split(sCurrentLine, vbCrLf)

        'Remove Old
        '*************************************************
        ParsedDataList.Clear()
        ParsedData_Count = 0
        ParsedData_Total = 0
        ParsedData_Avg = 0
        ParsedData_Min = 9999
        ParsedData_Max = -9999


        'Now, Parse the Data
        '*************************************************
        iParseLineIndex = 0
        For iLineIndex = 0 To sLines.Length - 1
            'Check that it is a valid line
            If (Trim(Mid(sLines(iLineIndex), 1, 3)) = "") Then Exit For

            Dim objData As New _ParsedData, sData As String


            'Process and Add the Information
            sData = sLines(iLineIndex)
            ' Columns are fixed and 1-based: 1-3 hour, 6 tamper, 8 B, 10 AC, 13-16 alpha, and 19
            ' to the end of the line for the reading.
            objData.Hour = Mid(sData, 1, 3)
            objData.Tamper = Mid(sData, 6, 1)
            objData.B = Mid(sData, 8, 1)
            objData.AlphaCount = Mid(sData, 10, 1)

            'Major Difference
            objData.Alpha = Mid(sData, 13, 4)
            objData.pCiL = Mid(sData, 19)
            ParsedDataList.Add(objData)


            iParseLineIndex += 1
            If iParseLineIndex <= 0 Then Continue For

            'Perform Calculations
            ParsedData_Count += 1
            ' Double.Parse throws on a blank or non-numeric reading, which aborts the whole parse.
            ParsedData_Total += Double.Parse(objData.pCiL)
            ' The string is converted to Double for these comparisons.
            If objData.pCiL > ParsedData_Max Then ParsedData_Max = objData.pCiL
            If objData.pCiL < ParsedData_Min Then ParsedData_Min = objData.pCiL
        Next

        'Check and Finish Off Info
        '****************************************
        If ParsedData_Count > 0 Then
            ' The average is truncated to one decimal, not rounded. For example, a total of 12.37
            ' over 3 rows gives 4.123, which becomes 4.1, and 4.19 also gives 4.1.
            ParsedData_Avg = Math.Floor(Double.Parse(ParsedData_Total / ParsedData_Count) * 10) / 10
        End If

        Return True
    End Function
    Private Function GenerateParsedData_RS500(ByRef _frm As frmMain) As Boolean

        Dim sLines As Array, sCurrentLine As String
        Dim bIsInvalid As Boolean, iLineIndex As Integer
        Dim sParams As New System.Collections.ArrayList
        Dim objData As _ParsedData, sLine As String

        Dim sSection As String = "                (pCi/l)   Count"
        Dim sSectionEnd As String = "================================"
        Dim sSectionAverage As String = "Average [Rn] (pCi/l) ="

        bIsInvalid = False

        ' Any of the three markers missing aborts the parse.
        If 0 = InStr(_frm.tbOutput.Text, sSection) Then bIsInvalid = True
        If 0 = InStr(_frm.tbOutput.Text, sSectionEnd) Then bIsInvalid = True
        If 0 = InStr(_frm.tbOutput.Text, sSectionAverage) Then bIsInvalid = True

        If bIsInvalid = True Then
            MsgBox("Error parsing data, process not complete.", MsgBoxStyle.Critical, "Export Error")
            Return False
        End If

        'Lets Get the Info Block
        sCurrentLine = Mid(_frm.tbOutput.Text, InStr(_frm.tbOutput.Text, sSection))
        ' The block runs from the column header to the "====" line. The "====" line must come
        ' after the header, or Mid gets a negative length and throws.
        sCurrentLine = Mid(sCurrentLine, 1, InStr(sCurrentLine, sSectionEnd) - 1)
        sLines = Split(sCurrentLine, vbCrLf)

        ' The summary figures are not reset here, so they keep the values from any earlier RS300
        ' parse.
        ParsedDataList.Clear()

        'Now Parse the Data, and Add to ArrayList
        '***************************************************
        For iLineIndex = 2 To UBound(sLines, 1) - 2
            sLine = sLines(iLineIndex)
            ' Rows shorter than 30 characters cannot hold all four columns.
            If Len(sLine) < 30 Then Continue For

            'If the Adat is Valid Add it, otherwise continue
            '***************************************************
            objData = New _ParsedData
            With objData
                ' Columns are 1-4 tamper, 5-14 hour, 15-22 Rn and 23-30 count, each trimmed.
                .Tamper = Trim(Mid(sLine, 1, 4))
                .Hour = Trim(Mid(sLine, 5, 10))
                .Rn = Trim(Mid(sLine, 15, 8))
                .AlphaCount = Trim(Mid(sLine, 23, 8))
                ParsedDataList.Add(objData)
            End With
        Next iLineIndex

        Return True
    End Function
    Private Function GenerateParsedData_RS800(ByRef _frm As frmMain) As Boolean
        'This Section Process and Parses the Information 
        'Need to Find the Interval Report's Start
        '*************************************************
        Dim bIsNewModel As Boolean, sSection As String
        Dim sLines() As String, sCurrentLine As String
        Dim iLineIndex As Integer

        'Flg if we are newer Bq/m3
        bIsNewModel = (_frm.tbOutput.Text.IndexOf("RS800-I") >= 0)

        'First Let Make Sure the Section is Valid
        If Not bIsNewModel Then
            sSection = "Hour T B AC pCi/L Temp Hum Alpha"
        Else
            sSection = "Hour T B AC Bq/m3 Temp Hum Alpha"
        End If

        If 0 = InStr(_frm.tbOutput.Text, sSection) Then
            MsgBox("Error Parsing file, please check to make sure this is the correct RSUnit.", MsgBoxStyle.Critical, "Error")
            Return False
        End If

        'Trim the Text, Making Sure Hour 0 is Found
        '*************************************************
        sCurrentLine = _frm.tbOutput.Text
        ' The +2 skips the CRLF directly after the header.
        sCurrentLine = Mid(sCurrentLine, InStr(sCurrentLine, sSection) + Len(sSection) + 2)
        sLines = Split(sCurrentLine, vbCrLf)

        'Remove Old
        '*************************************************
        ParsedDataList.Clear()

        'Now, Parse the Data
        '*************************************************
        For iLineIndex = 0 To sLines.Length - 1

            'Check that it is a valid line
            If (Trim(Mid(sLines(iLineIndex), 1, 3)) = "") Then Exit For

            Dim objData As New _ParsedData, sData As String


            'Process and Add the Information
            sData = sLines(iLineIndex)
            objData.Hour = Mid(sData, 1, 3)
            objData.Tamper = Mid(sData, 6, 1)
            objData.B = Mid(sData, 8, 1)
            objData.AlphaCount = Mid(sData, 10, 1)

            'Major Difference
            objData.pCiL = Mid(sData, 13, 5)
            objData.Temp = Trim(Mid(sData, 19, 4))
            objData.Humd = Trim(Mid(sData, 24, 3))
            objData.Alpha = Trim(Mid(sData, 28))
            ParsedDataList.Add(objData)

        Next

        Return True
    End Function


    Public Function GenerateCSVLine(ByRef objParsedData As _ParsedData) As String
        ' This chooses the layout from the global RS_UNIT, not from the model the data was parsed
        ' with.
        Select Case RS_UNIT
            Case RS_UNIT_ENUM.RS300
                ' RS300 puts alpha before the reading, through the six-field overload.
                Return GenerateCSVLine(objParsedData.Hour, objParsedData.Tamper, objParsedData.B, objParsedData.AlphaCount, objParsedData.Alpha, objParsedData.pCiL)
            Case RS_UNIT_ENUM.RS500
                ' RS500 writes tamper first, then hour.
                Return GenerateCSVLine(objParsedData.Tamper, objParsedData.Hour, objParsedData.Rn, objParsedData.AlphaCount)
            Case RS_UNIT_ENUM.RS800
                Return GenerateCSVLine(objParsedData.Hour, objParsedData.Tamper, objParsedData.B, objParsedData.AlphaCount, objParsedData.pCiL, objParsedData.Temp, objParsedData.Humd, objParsedData.Alpha)
        End Select
    End Function
    Public Function GenerateCSVLine(ByVal sTamper As String, ByVal sHour As String, ByVal sRn As String, ByVal sAlphaCount As String) As String
        'This Function Will Generate CSV Lines for Hourly Average
        '*****************************************************
        Dim sQ As String = """", sLine As String

        ' Each value is wrapped in double quotes as it is.
        sLine = sQ & sTamper & sQ & ","
        sLine &= sQ & sHour & sQ & ","
        sLine &= sQ & sRn & sQ & ","
        sLine &= sQ & sAlphaCount & sQ

        Return sLine

    End Function
    Public Function GenerateCSVLine(ByVal sHour As String, ByVal sTamper As String, ByVal sB As String, ByVal sAlphaCount As String, ByVal spCiL As String, ByVal sTemp As String, ByVal sHumd As String, ByVal sAlpha As String) As String
        'This Function Will Generate CSV Lines for Hourly Average
        '*****************************************************
        Dim sQ As String = """"
        Dim sLine As String

        sLine = sQ & sHour & sQ & ","
        sLine &= sQ & sTamper & sQ & ","
        sLine &= sQ & sB & sQ & ","
        sLine &= sQ & sAlphaCount & sQ & ","
        sLine &= sQ & spCiL & sQ & ","
        sLine &= sQ & sTemp & sQ & ","
        sLine &= sQ & sHumd & sQ & ","
        sLine &= sQ & sAlpha & sQ

        Return sLine
    End Function
    Public Function GenerateCSVLine(ByVal sHour As String, ByVal sTamper As String, ByVal sB As String, ByVal sAlphaCount As String, ByVal spCiL As String) As String
        'This Function Will Generate CSV Lines for Hourly Average
        '*****************************************************
        Dim sQ As String = """", sLine As String

        sLine = sQ & sHour & sQ & ","
        sLine &= sQ & sTamper & sQ & ","
        sLine &= sQ & sB & sQ & ","
        sLine &= sQ & sAlphaCount & sQ & ","
        sLine &= sQ & spCiL & sQ

        Return sLine
    End Function
    Public Function GenerateCSVLine(ByVal sHour As String, ByVal sTamper As String, ByVal sB As String, ByVal sAlphaCount As String, ByVal sAlpha As String, ByVal spCiL As String) As String
        'This Function Will Generate CSV Lines for Hourly Average
        '*****************************************************
        Dim sQ As String = """", sLine As String

        sLine = sQ & sHour & sQ & ","
        sLine &= sQ & sTamper & sQ & ","
        sLine &= sQ & sB & sQ & ","
        sLine &= sQ & sAlphaCount & sQ & ","
        sLine &= sQ & sAlpha & sQ & ","
        sLine &= sQ & spCiL & sQ

        Return sLine
    End Function

    Public Function RS800_GetDelay(ByRef _frmMain As frmMain) As String
        'This Function Will Return the Current Delay
        '*******************************************************
        Dim sValue As String

        Try
            'Get the Block from [Hour to Interval Report
            sValue = Mid(_frmMain.tbOutput.Text, 1, InStr(_frmMain.tbOutput.Text, "Interval Report") - 1)
            ' Dropping the last CRLF and what follows it leaves the last complete line at the end.
            ' For example, "...\r\nDelay 30\r\nInterval Report" becomes "...\r\nDelay 30".
            sValue = Mid(sValue, 1, InStrRev(sValue, vbCrLf) - 1)
            ' This keeps only that last line, giving "Delay 30" in the example. A line that is the
            ' first of the text is kept whole. If there is no CRLF before "Interval Report", the
            ' Mid above throws, and the call returns "".
            If InStrRev(sValue, vbCrLf) > 0 Then sValue = Mid(sValue, InStrRev(sValue, vbCrLf) + 2)
            sValue = Trim(sValue)
        Catch ex As Exception
            Return ""
        End Try
        Return sValue
    End Function

    Public Function Data_GetLine(ByVal _frmMain As frmMain, ByVal nLineIndex As Integer) As String
        Dim sLines As Array, strCurrentLine As String
        ' The whole text is split again on every call.
        sLines = Split(_frmMain.tbOutput.Text, vbCrLf)
        'Get the Next Line 
        '******************************************************
        Try
            ' An index that is out of range, including a negative one, throws here and yields "".
            strCurrentLine = sLines(nLineIndex)
        Catch ex As Exception
            strCurrentLine = ""
        End Try
        Return strCurrentLine
    End Function


End Module
