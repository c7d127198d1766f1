' Wraps one shared ClsUsb instance in module-level functions that list, open, configure and close
' an FTDI device through the FTD2XX bindings, and adds a checksum helper for text frames. Device
' lookups call FTD2XX directly with fixed-size string buffers, which GetString cuts at the first
' Chr(0). Opening goes through one of two Usb_DeviceOpen overloads, chosen by whether an index or
' a string is passed. A successful open is always followed by a purge and a timeout setting before
' the status is returned. Most calls leave their status in the shared FT_Result, so that value
' reflects only the latest of them.
Option Explicit On

Module UsbModule
    Enum enumUSB_CONFIG_FLOW As Integer
        FLOW_NONE = 0
        FLOW_RTS_CTS = 256
        FLOW_DTR_DSR = 512
        FLOW_XON_XOFF = 1024
    End Enum

    Enum enumUSB_CONFIG_BAUDRATE As Integer
        BAUD_300 = 300
        BAUD_600 = 600
        BAUD_1200 = 1200
        BAUD_2400 = 2400
        BAUD_4800 = 4800
        BAUD_9600 = 9600
        BAUD_14400 = 14400
        BAUD_19200 = 19200
        BAUD_38400 = 38400
        BAUD_57600 = 57600
        BAUD_115200 = 115200
        BAUD_230400 = 230400
        BAUD_460800 = 460800
        BAUD_921600 = 921600
    End Enum

    Enum enumUSB_CONFIG_PARITY As Integer
        PARITY_NONE = 0
        PARITY_ODD = 1
        PARITY_EVEN = 2
        PARITY_MARK = 3
        PARITY_SPACE = 4
    End Enum

    Enum enumUSB_CONFIG_DATA_BITS As Integer
        DATA_7 = 7
        DATA_8 = 8
    End Enum

    Enum enumUSB_CONFIG_STOP_BITS As Integer
        STOP_1 = 0
        STOP_2 = 2
    End Enum

    Enum enumUSB_OPENTYPE As Integer
        USB_OPEN_INDEX = 0
        USB_OPEN_SERIALNO = 1
        USB_OPEN_DESCRIPTION = 2
    End Enum

    ''' <summary>
    ''' The one device object behind the open, configure and close functions, so every caller of
    ''' this module works with the same device.
    ''' </summary>
    Public Usb As New ClsUsb
    ''' <summary>
    ''' Status of the latest FTD2XX or ClsUsb call made by the lookup and open functions;
    ''' Usb_SetConfig and Usb_DeviceClose return their status without storing it here.
    ''' </summary>
    Private FT_Result As FTD2XX.FT_RESULT_t
    Private CBUS_Dir As Integer


    ''' <summary>
    ''' With a non-zero sz, returns the first sz characters. With sz = 0, cuts at the first Chr(0),
    ''' which ends the text the native call wrote into the padded buffer. The buffer must then
    ''' contain a Chr(0): without one InStr returns 0 and the length passed to Left becomes -1.
    ''' </summary>
    Private Function GetString(ByRef strBuffer As String, ByRef sz As Integer) As String
        If sz <> 0 Then
            GetString = Left(strBuffer, sz)
        Else
            GetString = Left(strBuffer, InStr(strBuffer, Chr(0)) - 1)
        End If
    End Function

    ' デバイス数取得
    ' 引数
    '    なし
    ' 戻り値
    '   エラーコード
    '   デバイス数はpIndexに格納される
    Public Function Usb_GetDeviceCount() As FTD2XX.FT_RESULT_t
        Dim pIndex As Integer
        Dim pDescription As String = Chr(0)

        ' FT_LIST_NUMBER_ONLY
        FT_Result = FTD2XX.FT_GetNumberOfDevices(pIndex, pDescription, &H80000000)
        ' On success the count itself is returned, converted to the result type. On failure the
        ' function returns FT_OK instead, and the real error code is kept only in FT_Result.
        If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
            Usb_GetDeviceCount = pIndex
        Else
            Usb_GetDeviceCount = FTD2XX.FT_RESULT_t.FT_OK
        End If

    End Function

    ' 指定したIndexのデバイスの製品説明を取得する
    ' 引数
    '   index       デバイスのIndex
    ' 戻り値
    '   製品説明

    Public Function Usb_GetDeviceDescription(ByVal Index As Integer) As String
        ' 64 spaces give the native call room to write the description. The result is taken up to
        ' the first Chr(0), so the padding is dropped, and an empty string signals failure while
        ' the status stays in FT_Result.
        Dim pBuffer As String = Space(64)

        ' FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION
        FT_Result = FTD2XX.FT_GetDeviceString(Index, pBuffer, &H40000002)
        If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
            Usb_GetDeviceDescription = GetString(pBuffer, 0)
        Else
            Usb_GetDeviceDescription = ""
        End If

    End Function

    ' 指定したIndexのデバイスのシリアル番号を取得する
    ' 引数
    '   index       デバイスのIndex
    ' 戻り値
    '   シリアル番号
    Public Function Usb_GetDeviceSerialNo(ByVal Index As Integer) As String
        ' Same pattern as the description lookup, with a 16-character buffer for the serial
        ' number; failure again yields an empty string.
        Dim pBuffer As String = Space(16)

        ' FT_LIST_BY_INDEX Or FT_OPEN_BY_SERIAL_NUMBER
        FT_Result = FTD2XX.FT_GetDeviceString(Index, pBuffer, &H40000001)
        If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
            Usb_GetDeviceSerialNo = GetString(pBuffer, 0)
        Else
            Usb_GetDeviceSerialNo = ""
        End If

    End Function

    ' Usbデバイスのオープン
    ' 引数
    '   mode        オープン方法
    '                   USB_OPEN_INDEX          デバイスIndex番号指定
    '                   USB_OPEN_SERIALNO       デバイスシリアル番号指定
    '                   USB_OPEN_DESCRIPTION    デバイス説明指定
    '   nameまたはindex
    '              オープン方法の指定に応じたパラメータ
    ' 戻り値
    '   エラーコード

    Public Function Usb_DeviceOpen(ByVal mode As enumUSB_OPENTYPE, _
                                   ByVal index As Integer) As Integer

        ' This overload accepts only USB_OPEN_INDEX; the string-based modes return
        ' FT_INVALID_PARAMETER at once without touching the device. A mode outside the three
        ' members matches no case, so the check below sees whatever FT_Result the previous call
        ' left.
        Select Case mode
            Case enumUSB_OPENTYPE.USB_OPEN_INDEX
                FT_Result = Usb.DeviceOpenByIndex(index)

            Case enumUSB_OPENTYPE.USB_OPEN_SERIALNO
                FT_Result = FTD2XX.FT_RESULT_t.FT_INVALID_PARAMETER
                Usb_DeviceOpen = FT_Result
                Exit Function

            Case enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION
                FT_Result = FTD2XX.FT_RESULT_t.FT_INVALID_PARAMETER
                Usb_DeviceOpen = FT_Result
                Exit Function
        End Select

        ' Setup runs only after a successful open and stops at the first failing step. Pending
        ' buffers are purged, then both timeout arguments are set to 100, and the caller receives
        ' the status of the last step attempted.
        If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
            FT_Result = Usb.Purge()
            If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
                FT_Result = Usb.SetTimeout(100, 100)
            End If
        End If

        Usb_DeviceOpen = FT_Result

    End Function

    ' Usbデバイスのオープン
    ' 引数
    '   mode        オープン方法
    '                   USB_OPEN_INDEX          デバイスIndex番号指定
    '                   USB_OPEN_SERIALNO       デバイスシリアル番号指定
    '                   USB_OPEN_DESCRIPTION    デバイス説明指定
    '   nameまたはindex
    '              オープン方法の指定に応じたパラメータ
    ' 戻り値
    '   エラーコード

    Public Function Usb_DeviceOpen(ByVal mode As enumUSB_OPENTYPE, _
                                   ByVal name As String) As Integer

        ' Passing a String rather than an Integer selects this overload at compile time. Here
        ' USB_OPEN_INDEX is rejected, and name is taken as a serial number or a description
        ' according to mode.
        Select Case mode
            Case enumUSB_OPENTYPE.USB_OPEN_INDEX
                FT_Result = FTD2XX.FT_RESULT_t.FT_INVALID_PARAMETER
                Usb_DeviceOpen = FT_Result
                Exit Function

            Case enumUSB_OPENTYPE.USB_OPEN_SERIALNO
                FT_Result = Usb.DeviceOpenBySerialNumber(name)

            Case enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION
                FT_Result = Usb.DeviceOpenByDescription(name)
        End Select

        ' Same purge-then-timeout sequence as the index overload, so a device opened either way
        ' gets the same two setup calls.
        If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
            FT_Result = Usb.Purge()
            If FT_Result = FTD2XX.FT_RESULT_t.FT_OK Then
                FT_Result = Usb.SetTimeout(100, 100)
            End If
        End If

        Usb_DeviceOpen = FT_Result

    End Function


    ' コンフィグの設定
    ' 引数
    '   baudrate    ボーレートの指定
    '   parity      パリティビットの指定
    '                   PARITY_NONE  パリティ無し
    '                   PARITY_ODD   奇数パリティ
    '                   PARITY_EVEN  偶数パリティ
    '                   PARITY_MARK   マークセット(常に1)
    '                   PARITY_SPACE スペースセット(常に0)
    '   databits    データビットの指定
    '                   DATA_7 7bit
    '                   DATA_8 8bit
    '   stopbits    ストップビットの指定
    '                   STOP_1 1Bit
    '                   STOP_2 2Bit
    Public Function Usb_SetConfig(ByVal baudrate As enumUSB_CONFIG_BAUDRATE, _
                                  ByVal parity As enumUSB_CONFIG_PARITY, _
                                  ByVal databits As enumUSB_CONFIG_DATA_BITS, _
                                  ByVal stopbits As enumUSB_CONFIG_STOP_BITS) As Integer
        ' The enum values go straight through to ClsUsb, so the numbers defined above are what it
        ' receives.
        Usb_SetConfig = Usb.SetConfig(baudrate, parity, databits, stopbits)
    End Function

    ' デバイスのクローズ
    ' 引数
    '   なし
    ' 戻り値
    '   エラーコード
    Public Function Usb_DeviceClose() As Integer
        ' Returns ClsUsb's status directly; FT_Result is not updated.
        Usb_DeviceClose = Usb.DeviceClose()
    End Function

    ''' <summary>
    ''' Builds a two-hex-digit checksum over every character except the first and last, such that
    ''' the low byte of their code sum plus the checksum comes out as zero. Example: for "#AB*" the
    ''' sum is 65 + 66 = 131 (&amp;H83). Hex of the Short -131 is "FF7D", the last two digits give
    ''' "7D", and &amp;H83 + &amp;H7D = &amp;H100.
    ''' </summary>
    Function CalcBcc(ByRef dt As String) As String
        Dim i As Short
        Dim bcc As Short


        bcc = 0
        ' A string of two or fewer characters runs no iterations. Hex(0) gives "0", which the "00"
        ' prefix pads to "00".
        For i = 2 To Len(dt) - 1
            ' The running sum is a Short, so codes adding up past 32767 raise an overflow rather
            ' than wrapping.
            bcc = bcc + Asc(Mid(dt, i, 1))
        Next
        ' Negating a Short and applying Hex gives its 16-bit two's-complement digits. Right keeps
        ' the low byte, and the "00" prefix pads results shorter than two digits.
        CalcBcc = Right("00" & Hex(-bcc), 2)
    End Function

End Module
