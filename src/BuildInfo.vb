''' <summary>
''' The version and build that the About box shows.
''' </summary>
Module BuildInfo
    Public Const BuildInfo_Version As String = "1.0"
    Public Const BuildInfo_BuildDate As Date = #8/1/2026#
    Public Const BuildInfo_Rev As Integer = 1
End Module
