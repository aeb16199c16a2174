''' <summary>
''' Stand-in for the D2XX_Unit_NET module, the wrapper of FTDI's D2XX driver for the meter's USB
''' chip. It carries the serial line over TCP, as a serial device server does: the meter is
''' reached at the host:port that the environment variable METER_ADDRESS names, and the chip's
''' description and serial number come from METER_DESCRIPTION and METER_SERIAL. With
''' METER_ADDRESS unset there is no device. It moves bytes only and makes up no reply.
''' </summary>
Module D2XX_Unit_NET

    Public Const FT_OK As Integer = 0
    Public Const FT_INVALID_HANDLE As Integer = 1
    Public Const FT_DEVICE_NOT_OPENED As Integer = 3
    Public Const FT_IO_ERROR As Integer = 4

    Public Const FT_BITS_8 As Byte = 8
    Public Const FT_STOP_BITS_1 As Byte = 0
    Public Const FT_PARITY_NONE As Byte = 0
    Public Const FT_FLOW_NONE As Short = 0
    Public Const FT_PURGE_RX As Integer = 1

    Public FT_Status As Integer
    Public FT_Handle As Integer
    Public FT_Description As String = String.Empty
    Public FT_Serial_Number As String = String.Empty

    Private ReadOnly m_Sockets As New Generic.Dictionary(Of Integer, Net.Sockets.Socket)
    Private m_intNextHandle As Integer = 1
    Private ReadOnly m_Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)

    Public Function FT_GetNumberOfDevices(ByRef NumDevices As Integer, ByVal Buffer As String, ByVal Flags As Integer) As Integer
        NumDevices = If(String.IsNullOrEmpty(Environment.GetEnvironmentVariable("METER_ADDRESS")), 0, 1)
        Return FT_OK
    End Function

    Public Function GetFTDeviceDescription(ByVal Index As Integer) As Integer
        FT_Description = Environment.GetEnvironmentVariable("METER_DESCRIPTION") & ""
        Return FT_OK
    End Function

    Public Function GetFTDeviceSerialNumber(ByVal Index As Integer) As Integer
        FT_Serial_Number = Environment.GetEnvironmentVariable("METER_SERIAL") & ""
        Return FT_OK
    End Function

    Public Function Open_USB_Device_By_Index(ByVal Index As Integer) As Integer
        Dim strAddress() As String = (Environment.GetEnvironmentVariable("METER_ADDRESS") & "").Split(":"c)
        Try
            Dim Client As New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
            Client.NoDelay = True
            Client.Connect(strAddress(0), Integer.Parse(strAddress(1)))
            FT_Handle = m_intNextHandle
            m_intNextHandle += 1
            m_Sockets(FT_Handle) = Client
            Return FT_OK
        Catch ex As Exception
            Return FT_DEVICE_NOT_OPENED
        End Try
    End Function

    ''' <summary>The socket of an open handle, or Nothing for a closed or unknown one.</summary>
    Private Function Connection(ByVal Handle As Integer) As Net.Sockets.Socket
        Dim Client As Net.Sockets.Socket = Nothing
        m_Sockets.TryGetValue(Handle, Client)
        Return Client
    End Function

    Private Function Status(ByVal Handle As Integer) As Integer
        Return If(Connection(Handle) Is Nothing, FT_INVALID_HANDLE, FT_OK)
    End Function

    ''' <summary>
    ''' Reset and each line setting below (baud rate, data bits, flow control, timeouts, latency)
    ''' only checks the handle here and changes nothing, unlike the D2XX driver, which applies them
    ''' to the chip.
    ''' </summary>
    Public Function FT_ResetDevice(ByVal Handle As Integer) As Integer
        Return Status(Handle)
    End Function

    Public Function FT_SetBaudRate(ByVal Handle As Integer, ByVal BaudRate As Integer) As Integer
        Return Status(Handle)
    End Function

    Public Function FT_SetDataCharacteristics(ByVal Handle As Integer, ByVal WordLength As Byte, ByVal StopBits As Byte, ByVal Parity As Byte) As Integer
        Return Status(Handle)
    End Function

    Public Function FT_SetFlowControl(ByVal Handle As Integer, ByVal FlowControl As Short, ByVal Xon As Byte, ByVal Xoff As Byte) As Integer
        Return Status(Handle)
    End Function

    Public Function FT_SetTimeouts(ByVal Handle As Integer, ByVal ReadTimeout As Integer, ByVal WriteTimeout As Integer) As Integer
        Return Status(Handle)
    End Function

    Public Function FT_SetLatencyTimer(ByVal Handle As Integer, ByVal Timer As Byte) As Integer
        Return Status(Handle)
    End Function

    Public Function FT_Close(ByVal Handle As Integer) As Integer
        Dim Client As Net.Sockets.Socket = Connection(Handle)
        If Client Is Nothing Then Return FT_INVALID_HANDLE
        m_Sockets.Remove(Handle)
        Client.Close()
        Return FT_OK
    End Function

    ''' <summary>Bytes waiting to be read; a connection the meter has closed counts as an I/O error.</summary>
    Public Function FT_GetQueueStatus(ByVal Handle As Integer, ByRef RxBytes As Integer) As Integer
        RxBytes = 0
        Dim Client As Net.Sockets.Socket = Connection(Handle)
        If Client Is Nothing Then Return FT_INVALID_HANDLE
        Try
            RxBytes = Client.Available
            Return FT_OK
        Catch ex As Exception
            Return FT_IO_ERROR
        End Try
    End Function

    Public Function FT_Purge(ByVal Handle As Integer, ByVal Mask As Integer) As Integer
        Dim Client As Net.Sockets.Socket = Connection(Handle)
        If Client Is Nothing Then Return FT_INVALID_HANDLE
        Try
            ' Only the receive side is purged; a transmit purge bit is ignored, unlike the driver,
            ' which also clears the transmit buffer.
            If (Mask And FT_PURGE_RX) <> 0 AndAlso Client.Available > 0 Then
                Dim Discard(Client.Available - 1) As Byte
                Client.Receive(Discard)
            End If
            Return FT_OK
        Catch ex As Exception
            Return FT_IO_ERROR
        End Try
    End Function

    ''' <summary>Reads up to Count waiting bytes into Buffer, one character a byte.</summary>
    Public Function FT_Read_String(ByVal Handle As Integer, ByRef Buffer As String, ByVal Count As Integer, ByRef BytesReturned As Integer) As Integer
        BytesReturned = 0
        Dim Client As Net.Sockets.Socket = Connection(Handle)
        If Client Is Nothing Then Return FT_INVALID_HANDLE
        Try
            Dim Data(Count - 1) As Byte
            ' Returns at once with the bytes already waiting, at least one, and blocks with no
            ' timeout while none has arrived; the D2XX driver instead waits for Count bytes or
            ' until the read timeout set by FT_SetTimeouts.
            BytesReturned = Client.Receive(Data, Math.Min(Count, Math.Max(Client.Available, 1)), Net.Sockets.SocketFlags.None)
            Buffer = m_Latin1.GetString(Data, 0, BytesReturned)
            Return FT_OK
        Catch ex As Exception
            Return FT_IO_ERROR
        End Try
    End Function

    Public Function FT_Write_String(ByVal Handle As Integer, ByVal Data As String, ByVal Count As Integer, ByRef BytesWritten As Integer) As Integer
        BytesWritten = 0
        Dim Client As Net.Sockets.Socket = Connection(Handle)
        If Client Is Nothing Then Return FT_INVALID_HANDLE
        Try
            BytesWritten = Client.Send(m_Latin1.GetBytes(Data.Substring(0, Count)))
            Return FT_OK
        Catch ex As Exception
            Return FT_IO_ERROR
        End Try
    End Function

End Module
