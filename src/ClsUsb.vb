Option Explicit On

''' <summary>
''' USBシリアル変換器（FTDI D2XXドライバ）の操作クラス。各メソッドはドライバ呼び出しのFT_RESULT_tを返す。
''' </summary>
Friend Class ClsUsb

    ''' <summary>
    ''' The flag tells FT_OpenEx whether its string argument is a serial number or a description.
    ''' </summary>
    Private Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1
    Private Const FT_OPEN_BY_DESCRIPTION As Integer = 2
    ''' <summary>
    ''' Purge joins both bits with Or, so one call clears the receive and transmit buffers together.
    ''' </summary>
    Private Const FT_PURGE_RX As Integer = 1
    Private Const FT_PURGE_TX As Integer = 2

    'デバイスハンドル（0：未オープン）
    Private lngHandle As Integer
    '送信結果（0：送信完了）
    Private mSendStatus As Integer
    '受信結果（True：受信エラー）
    Private mReceiveStatus As Boolean

    ''' <summary>
    ''' This holds the result of the last Send as a number, where 0 is FT_OK. It also covers the
    ''' case where Send swaps in FT_IO_ERROR for a short write.
    ''' </summary>
    Public ReadOnly Property SendStatus() As Integer
        Get
            Return mSendStatus
        End Get
    End Property

    ''' <summary>
    ''' This is True when the last Receive got a result other than FT_OK from either the queue query
    ''' or the read.
    ''' </summary>
    Public ReadOnly Property ReceiveStatus() As Boolean
        Get
            Return mReceiveStatus
        End Get
    End Property

    ''' <summary>
    ''' Each open call stores the driver handle in lngHandle through ByRef. Every later call passes
    ''' that handle, so an open must succeed before Purge, SetTimeout, SetConfig, Send or Receive.
    ''' </summary>
    Public Function DeviceOpenByIndex(ByVal index As Integer) As FTD2XX.FT_RESULT_t
        Return FTD2XX.FT_Open(index, lngHandle)
    End Function

    Public Function DeviceOpenBySerialNumber(ByVal serialNumber As String) As FTD2XX.FT_RESULT_t
        Return FTD2XX.FT_OpenEx(serialNumber, FT_OPEN_BY_SERIAL_NUMBER, lngHandle)
    End Function

    Public Function DeviceOpenByDescription(ByVal description As String) As FTD2XX.FT_RESULT_t
        Return FTD2XX.FT_OpenEx(description, FT_OPEN_BY_DESCRIPTION, lngHandle)
    End Function

    Public Function Purge() As FTD2XX.FT_RESULT_t
        Return FTD2XX.FT_Purge(lngHandle, FT_PURGE_RX Or FT_PURGE_TX)
    End Function

    Public Function SetTimeout(ByVal readTimeout As Integer, ByVal writeTimeout As Integer) As FTD2XX.FT_RESULT_t
        Return FTD2XX.FT_SetTimeouts(lngHandle, readTimeout, writeTimeout)
    End Function

    Public Function SetConfig(ByVal baud As enumUSB_CONFIG_BAUDRATE, _
                              ByVal parity As enumUSB_CONFIG_PARITY, _
                              ByVal databits As enumUSB_CONFIG_DATA_BITS, _
                              ByVal stopbits As enumUSB_CONFIG_STOP_BITS) As FTD2XX.FT_RESULT_t
        Dim ret As FTD2XX.FT_RESULT_t

        ' The data characteristics are set only if the baud rate succeeds. Otherwise the baud
        ' error code is returned and the characteristics are left as they were.
        ret = FTD2XX.FT_SetBaudRate(lngHandle, baud)
        If ret = FTD2XX.FT_RESULT_t.FT_OK Then
            ret = FTD2XX.FT_SetDataCharacteristics(lngHandle, CByte(databits), CByte(stopbits), CByte(parity))
        End If
        Return ret
    End Function

    Public Function DeviceClose() As FTD2XX.FT_RESULT_t
        Dim ret As FTD2XX.FT_RESULT_t = FTD2XX.FT_Close(lngHandle)

        ' The handle is reset to 0 even when FT_Close fails, so the instance always counts as
        ' unopened after DeviceClose.
        lngHandle = 0
        Return ret
    End Function

    Public Function Send(ByVal data As String) As FTD2XX.FT_RESULT_t
        ' An empty string gives a zero-length buffer, so FT_Write is asked for 0 bytes.
        Dim buffer(data.Length - 1) As Byte
        Dim written As Integer

        ' 通信は1文字1バイト
        For i As Integer = 0 To data.Length - 1
            ' Only the low byte of each UTF-16 code unit is sent. "A" (&H41) goes out as the byte
            ' &H41, but a character above U+00FF loses its high byte.
            buffer(i) = CByte(AscW(data(i)) And &HFF)
        Next
        mSendStatus = FTD2XX.FT_Write(lngHandle, buffer, buffer.Length, written)
        ' A call that reports FT_OK but wrote fewer bytes than the buffer holds is counted as
        ' FT_IO_ERROR.
        If mSendStatus = FTD2XX.FT_RESULT_t.FT_OK AndAlso written <> buffer.Length Then
            mSendStatus = FTD2XX.FT_RESULT_t.FT_IO_ERROR
        End If
        Return CType(mSendStatus, FTD2XX.FT_RESULT_t)
    End Function

    ''' <summary>
    ''' 受信キューにある文字を全て取り出し、その文字数を返す（無ければ0）。失敗はReceiveStatusがTrue。
    ''' </summary>
    Public Function Receive(ByRef data As String) As Integer
        Dim count As Integer
        Dim got As Integer
        Dim ret As FTD2XX.FT_RESULT_t

        ' data is cleared first, so a failed query or read leaves the caller with an empty string.
        data = ""
        ' Only the bytes already queued are read, so Receive takes what is waiting and does not
        ' wait for a whole answer.
        ret = FTD2XX.FT_GetQueueStatus(lngHandle, count)
        If ret = FTD2XX.FT_RESULT_t.FT_OK AndAlso count > 0 Then
            Dim buffer(count - 1) As Byte
            ret = FTD2XX.FT_Read(lngHandle, buffer, count, got)
            ' The loop is bounded by got, not count, so a short read appends only the bytes that
            ' came back. Each byte maps back to one character from U+0000 to U+00FF, the reverse
            ' of Send.
            For i As Integer = 0 To got - 1
                data &= ChrW(buffer(i))
            Next
        End If
        ' ret holds the read result when a read was made, otherwise the queue result. An empty
        ' queue with FT_OK therefore gives False and a return of 0.
        mReceiveStatus = (ret <> FTD2XX.FT_RESULT_t.FT_OK)
        Return got
    End Function

End Class
