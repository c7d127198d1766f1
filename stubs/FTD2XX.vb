Option Explicit On

''' <summary>
''' Stand-in for FTDI's D2XX driver (FTD2XX.DLL, a Windows DLL that can't be had here), with only
''' the calls that UsbModule and ClsUsb make. One USB serial converter, described "COMM-01", is
''' attached while the file named by the environment variable BELVONIA_DEVICE exists; behind it
''' stands the BELVONIA-1 logger of Belvonia.vb. Pulled while open (the file removed), its writes and
''' reads fail with FT_IO_ERROR.
''' </summary>
Module FTD2XX

    Public Enum FT_RESULT_t As Integer
        FT_OK = 0
        FT_INVALID_HANDLE = 1
        FT_DEVICE_NOT_FOUND = 2
        FT_DEVICE_NOT_OPENED = 3
        FT_IO_ERROR = 4
        FT_INVALID_PARAMETER = 6
    End Enum

    Private Const FT_LIST_NUMBER_ONLY As Integer = &H80000000
    Private Const FT_LIST_BY_INDEX As Integer = &H40000000
    Private Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1
    Private Const FT_OPEN_BY_DESCRIPTION As Integer = 2
    Private Const FT_PURGE_RX As Integer = 1
    Private Const FT_PURGE_TX As Integer = 2

    Private Const CONVERTER_DESCRIPTION As String = "COMM-01"
    Private Const CONVERTER_SERIAL_NUMBER As String = "BV000001"
    Private Const DEVICE_HANDLE As Integer = 1

    '開いている機器（未オープンはNothing）
    Private Device As Belvonia

    Private Function DeviceFile() As String
        Return Environment.GetEnvironmentVariable("BELVONIA_DEVICE")
    End Function

    Private Function DeviceAttached() As Boolean
        Return DeviceFile() <> "" AndAlso System.IO.File.Exists(DeviceFile())
    End Function

    Private Function Opened(ByVal ftHandle As Integer) As Boolean
        Return ftHandle = DEVICE_HANDLE AndAlso Device IsNot Nothing
    End Function

    Public Function FT_GetNumberOfDevices(ByRef arg1 As Integer, ByVal arg2 As String, ByVal dwFlags As Integer) As FT_RESULT_t
        If dwFlags <> FT_LIST_NUMBER_ONLY Then Return FT_RESULT_t.FT_INVALID_PARAMETER
        arg1 = If(DeviceAttached(), 1, 0)
        Return FT_RESULT_t.FT_OK
    End Function

    Public Function FT_GetDeviceString(ByVal arg1 As Integer, ByRef arg2 As String, ByVal dwFlags As Integer) As FT_RESULT_t
        If arg1 <> 0 OrElse Not DeviceAttached() Then Return FT_RESULT_t.FT_DEVICE_NOT_FOUND
        Select Case dwFlags
            Case FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION
                arg2 = CONVERTER_DESCRIPTION & Chr(0)
            Case FT_LIST_BY_INDEX Or FT_OPEN_BY_SERIAL_NUMBER
                arg2 = CONVERTER_SERIAL_NUMBER & Chr(0)
            Case Else
                Return FT_RESULT_t.FT_INVALID_PARAMETER
        End Select
        Return FT_RESULT_t.FT_OK
    End Function

    Public Function FT_Open(ByVal intDeviceNumber As Integer, ByRef lngHandle As Integer) As FT_RESULT_t
        If intDeviceNumber <> 0 OrElse Not DeviceAttached() Then Return FT_RESULT_t.FT_DEVICE_NOT_FOUND
        Return OpenDevice(lngHandle)
    End Function

    Public Function FT_OpenEx(ByVal arg1 As String, ByVal arg2 As Integer, ByRef lngHandle As Integer) As FT_RESULT_t
        Dim name As String = If(arg2 = FT_OPEN_BY_SERIAL_NUMBER, CONVERTER_SERIAL_NUMBER, CONVERTER_DESCRIPTION)
        If arg1 <> name OrElse Not DeviceAttached() Then Return FT_RESULT_t.FT_DEVICE_NOT_FOUND
        Return OpenDevice(lngHandle)
    End Function

    Private Function OpenDevice(ByRef lngHandle As Integer) As FT_RESULT_t
        ' D2XX lets one handle own a device at a time.
        If Device IsNot Nothing Then Return FT_RESULT_t.FT_DEVICE_NOT_OPENED
        Device = New Belvonia(DeviceFile())
        lngHandle = DEVICE_HANDLE
        Return FT_RESULT_t.FT_OK
    End Function

    Public Function FT_Close(ByVal lngHandle As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        Device = Nothing
        Return FT_RESULT_t.FT_OK
    End Function

    Public Function FT_Purge(ByVal lngHandle As Integer, ByVal lngMask As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        Device.Purge((lngMask And FT_PURGE_RX) <> 0, (lngMask And FT_PURGE_TX) <> 0)
        Return FT_RESULT_t.FT_OK
    End Function

    ''' <summary>
    ''' The timeouts are ignored in this stub. FTDI's driver stores them and uses them to bound how
    ''' long FT_Read and FT_Write wait.
    ''' </summary>
    Public Function FT_SetTimeouts(ByVal lngHandle As Integer, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        Return FT_RESULT_t.FT_OK
    End Function

    Public Function FT_SetBaudRate(ByVal lngHandle As Integer, ByVal lngBaudRate As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        If lngBaudRate <= 0 Then Return FT_RESULT_t.FT_INVALID_PARAMETER
        Device.BaudRate = lngBaudRate
        Return FT_RESULT_t.FT_OK
    End Function

    ''' <summary>
    ''' Word length, stop bits and parity are ignored here, while FTDI's driver applies them to the
    ''' converter.
    ''' </summary>
    Public Function FT_SetDataCharacteristics(ByVal lngHandle As Integer, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        Return FT_RESULT_t.FT_OK
    End Function

    ''' <summary>
    ''' The whole buffer is handed over at once and reported as written. FTDI's FT_Write can block
    ''' and return fewer bytes when the write timeout passes.
    ''' </summary>
    Public Function FT_Write(ByVal lngHandle As Integer, ByVal lpszBuffer() As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        If Not DeviceAttached() Then Return FT_RESULT_t.FT_IO_ERROR
        Device.Write(lpszBuffer, lngBufferSize)
        lngBytesWritten = lngBufferSize
        Return FT_RESULT_t.FT_OK
    End Function

    Public Function FT_GetQueueStatus(ByVal lngHandle As Integer, ByRef lngRxBytes As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        If Not DeviceAttached() Then Return FT_RESULT_t.FT_IO_ERROR
        lngRxBytes = Device.Readable()
        Return FT_RESULT_t.FT_OK
    End Function

    ''' <summary>
    ''' This returns at once with only what is readable, which may be fewer bytes than asked. FTDI's
    ''' FT_Read waits until lngBufferSize bytes arrive or the read timeout passes.
    ''' </summary>
    Public Function FT_Read(ByVal lngHandle As Integer, ByVal lpszBuffer() As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As FT_RESULT_t
        If Not Opened(lngHandle) Then Return FT_RESULT_t.FT_INVALID_HANDLE
        lngBytesReturned = Device.Read(lpszBuffer, lngBufferSize)
        Return FT_RESULT_t.FT_OK
    End Function

End Module
