' Locates the serial port of the monitor's USB-to-serial adapter, stores its number in the shared
' COMM_PORT and asks _frmMain to refresh its port menu, so _frmMain must be set before the form
' loads. Loading runs the Plug and Play search once, then briefly shows and closes the form.
Imports System.Threading
Imports System.Management
Public Class frmDetectCOMPort

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public _frmMain As frmMain
    Private m_CommPort As New Rs232

    Private Sub AutoDetect()
        ' Any WMI failure is swallowed here, so COMM_PORT keeps its previous value.
        Try

            'Search PnP devices for BelnoDor device
            Dim path As New ManagementPath
            path.Server = "."
            path.NamespacePath = "root\CIMV2"
            path.RelativePath = "Win32_PnPentity"
            Dim scope As New ManagementScope(path)
            Dim timeout As New TimeSpan(0, 0, 0, 2)
            Dim mgmtClass As New ManagementClass(scope, path, New ObjectGetOptions(Nothing, timeout, True))
            Dim instances As ManagementObjectCollection = mgmtClass.GetInstances()
            Dim info As ManagementObject
            For Each info In instances
                Dim strBelnoDorName As String = "Prolific USB-to-Serial Comm Port"
                Dim strValue As String = CStr(info.GetPropertyValue("Name"))

                If strValue IsNot Nothing AndAlso strValue.StartsWith(strBelnoDorName) Then
                    'Found It!
                    Dim strCOMMPort As String = strValue.Replace(strBelnoDorName & " (COM", "").Replace(")", "").Trim

                    Console.WriteLine("{0}, {1}", strValue, strCOMMPort)
                    ' Only a numeric remainder is accepted, and a later matching device overwrites
                    ' an earlier one.
                    If (IsNumeric(strCOMMPort)) Then
                        Console.WriteLine("Found It!")
                        COMM_PORT = Int32.Parse(strCOMMPort)
                        _frmMain.UpdateCommPortMenu()
                    End If
                End If
            Next


        Catch ex As Exception

        End Try


    End Sub

    Private Sub AutoDetectByOpeningPorts()
        Dim found As Boolean = False

        Dim i As Int32 = 1
        Do
            ' Tries 1200 then 9600 baud on COM1 through COM15 and stops at the first port that
            ' opens.
            If (TestCOMPort(i, 1200)) Then
                found = True
            Else
                If (TestCOMPort(i, 9600)) Then
                    found = True
                End If
            End If

            If (found) Then
                COMM_PORT = i
                _frmMain.UpdateCommPortMenu()
                Exit Sub
            End If

            i += 1
        Loop While (i <= 15)
    End Sub

    ''' <summary>
    ''' Returns True only when the open and the close both succeed without throwing.
    ''' </summary>
    Private Function TestCOMPort(ByVal nCOMPort As Integer, ByVal nBaudRate As Integer) As Boolean
        Try
            m_CommPort.Open(nCOMPort, nBaudRate, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
            m_CommPort.Close()
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function
    Private Sub frmDetectCOMPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Performs a single pass to attempt to automatically detect where the COMM port is installed.
        AutoDetect()
        Me.Show()
        Application.DoEvents()
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
