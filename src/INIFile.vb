''' <summary>
''' A settings file of [Section] headings and Key=Value lines. Sections and keys match without
''' regard to case, and a missing file reads as empty.
''' </summary>
Public Class INIFile

    Private m_Path As String

    Public Sub New(ByVal sPath As String)
        m_Path = sPath
    End Sub

    Public Function GetString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
        Dim sLines As List(Of String) = ReadLines()
        Dim nLine As Integer = FindKey(sLines, sSection, sKey, Nothing)
        If nLine < 0 Then Return sDefault
        Return sLines(nLine).Substring(sLines(nLine).IndexOf("=") + 1).Trim()
    End Function

    ''' <summary>
    ''' Replaces the key's line, or adds it at the end of its section, or adds the section at the
    ''' end of the file, then writes the file.
    ''' </summary>
    Public Sub WriteString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
        Dim sLines As List(Of String) = ReadLines()
        Dim nSectionEnd As Integer
        Dim nLine As Integer = FindKey(sLines, sSection, sKey, nSectionEnd)

        If nLine >= 0 Then
            sLines(nLine) = sKey & "=" & sValue
        ElseIf nSectionEnd >= 0 Then
            sLines.Insert(nSectionEnd, sKey & "=" & sValue)
        Else
            sLines.Add("[" & sSection & "]")
            sLines.Add(sKey & "=" & sValue)
        End If
        IO.File.WriteAllLines(m_Path, sLines)
    End Sub

    Private Function ReadLines() As List(Of String)
        If Not IO.File.Exists(m_Path) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(m_Path))
    End Function

    ''' <summary>
    ''' Returns the index of the key's line in the section, or -1. nSectionEnd is the index after
    ''' the section's last non-blank line, or -1 when the file has no such section.
    ''' </summary>
    Private Function FindKey(ByVal sLines As List(Of String), ByVal sSection As String, ByVal sKey As String, ByRef nSectionEnd As Integer) As Integer
        Dim bInSection As Boolean = False
        nSectionEnd = -1

        For nLine As Integer = 0 To sLines.Count - 1
            Dim sLine As String = sLines(nLine).Trim()
            If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                bInSection = String.Equals(sLine.Trim("["c, "]"c).Trim(), sSection, StringComparison.OrdinalIgnoreCase)
            ElseIf bInSection And sLine.Contains("=") Then
                If String.Equals(sLine.Substring(0, sLine.IndexOf("=")).Trim(), sKey, StringComparison.OrdinalIgnoreCase) Then Return nLine
            End If
            If bInSection And sLine <> "" Then nSectionEnd = nLine + 1
        Next
        Return -1
    End Function

End Class
