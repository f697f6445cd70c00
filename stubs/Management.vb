' Stand-in for the WMI service (System.Management), which Mono does not implement: only the members
' that frmDetectCOMPort.AutoDetect calls. Its classes list the Plug and Play devices present on this
' machine: the USB devices that Linux names (/sys/bus/usb/devices/*/product), and the serial
' adapters that a device stand-in names, a line each, in a file *.pnp in the current directory
' while it runs (see monitor.sh).
Namespace System.Management

    Public Class ManagementPath
        Public Property Server As String
        Public Property NamespacePath As String
        Public Property RelativePath As String
    End Class

    Public Class ManagementScope
        Public Sub New(ByVal oPath As ManagementPath)
        End Sub
    End Class

    Public Class ObjectGetOptions
        Public Sub New(ByVal oContext As Object, ByVal tsTimeout As TimeSpan, ByVal bUseAmendedQualifiers As Boolean)
        End Sub
    End Class

    Public Class ManagementClass
        Public Sub New(ByVal oScope As ManagementScope, ByVal oPath As ManagementPath, ByVal oOptions As ObjectGetOptions)
        End Sub

        ''' <summary>
        ''' The devices present now, each with its Name.
        ''' </summary>
        Public Function GetInstances() As ManagementObjectCollection
            Dim oDevices As New ManagementObjectCollection
            Dim sUsbDevices As String = "/sys/bus/usb/devices"
            If IO.Directory.Exists(sUsbDevices) Then
                For Each sDevice As String In IO.Directory.GetDirectories(sUsbDevices)
                    Dim sProduct As String = IO.Path.Combine(sDevice, "product")
                    If IO.File.Exists(sProduct) Then oDevices.Add(New ManagementObject(IO.File.ReadAllText(sProduct).Trim()))
                Next
            End If
            For Each sFile As String In IO.Directory.GetFiles(IO.Directory.GetCurrentDirectory(), "*.pnp")
                For Each sName As String In IO.File.ReadAllLines(sFile)
                    If sName.Trim() <> "" Then oDevices.Add(New ManagementObject(sName.Trim()))
                Next
            Next
            Return oDevices
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Private ReadOnly m_Name As String

        Friend Sub New(ByVal sName As String)
            m_Name = sName
        End Sub

        Public Function GetPropertyValue(ByVal sProperty As String) As Object
            If sProperty = "Name" Then Return m_Name
            Return Nothing
        End Function
    End Class

End Namespace
