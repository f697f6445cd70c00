''' <summary>
''' The serial port that the download and the port test open, as "COM" and the port number.
''' </summary>
Public Class Rs232

    Enum DataParity
        Parity_None = IO.Ports.Parity.None
    End Enum

    Enum DataStopBit
        StopBit_1 = IO.Ports.StopBits.One
    End Enum

    Private m_Port As IO.Ports.SerialPort
    Private m_InputStream As Byte() = New Byte() {}

    ''' <summary>
    ''' Throws when the port cannot be opened.
    ''' </summary>
    Public Sub Open(ByVal nPort As Integer, ByVal nBaudRate As Integer, ByVal nDataBits As Integer, ByVal nParity As DataParity, ByVal nStopBit As DataStopBit, ByVal nBufferSize As Integer)
        Close()
        m_Port = New IO.Ports.SerialPort("COM" & nPort, nBaudRate, nParity, nDataBits, nStopBit)
        m_Port.ReadBufferSize = nBufferSize
        m_Port.Open()
    End Sub

    Public Sub Close()
        If m_Port IsNot Nothing Then m_Port.Close()
        m_Port = Nothing
    End Sub

    ''' <summary>
    ''' Reads up to nBytes that are waiting into InputStream and returns how many were read, or -1
    ''' when nothing is waiting or the port is closed. It never waits for data.
    ''' </summary>
    Public Function Read(ByVal nBytes As Integer) As Integer
        If m_Port Is Nothing OrElse m_Port.BytesToRead = 0 Then Return -1
        ReDim m_InputStream(Math.Min(nBytes, m_Port.BytesToRead) - 1)
        Return m_Port.Read(m_InputStream, 0, m_InputStream.Length)
    End Function

    Public ReadOnly Property InputStream() As Byte()
        Get
            Return m_InputStream
        End Get
    End Property

End Class
