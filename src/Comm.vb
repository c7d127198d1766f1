' Builds framed commands for a device reached through Usb, sends them, and waits for one reply
' frame. Each Comm_ function calls its Send_ builder, which wraps the command text between STX and
' ETX and passes it to SendCommand. SendCommand clears all receive buffers, appends CalcBcc's
' value and EOT, and sends. Only on COMM_RES_OK does the wrapper call GetReceiveData, which polls
' Usb, feeds chunks to CommReceive and waits on FrmMain's TmrCommTimeout. The module fields and
' flags are shared, so a new send clears the buffers of any exchange still waiting.
Imports GALBEDEX.modConst
Imports GALBEDEX.modUserType

Module Comm

    ' Static var
    Private ReceiveData As String    'Readデータバッファ
    ''' <summary>
    ''' Holds the last complete frame from STX through EOT; GetReceiveData stops waiting as soon as
    ''' this is non-empty.
    ''' </summary>
    Private ReceiveBuff As String    '受信バッファ
    ''' <summary>
    ''' Every chunk received since the last send, including bytes outside any frame; only
    ''' SendCommand clears it.
    ''' </summary>
    Private AllReceiveData As String '全受信データ

    ' Global var
    '============================================================================
    Public CommPortErrFlag As Boolean     'COMMポートエラー発生フラグ
    Public CommErrorFlag As Boolean       '通信エラー発生フラグ
    ''' <summary>
    ''' Cleared by StartCommTimeoutTimer; the wait in GetReceiveData ends when this becomes True.
    ''' </summary>
    Public CommTimeoutFlag As Boolean     'COMMタイムアウトフラグ
    ''' <summary>
    ''' GetReceiveData resets this at entry and checks it on every pass, so it only ends a wait when
    ''' it is set during that wait.
    ''' </summary>
    Public CommCancelFlag As Boolean      '通信キャンセルフラグ

    ' Procedure
    '============================================================================

#Region " コマンド送信 "

    ''' <summary>
    ''' All Comm_ functions share this shape: a send result other than COMM_RES_OK is returned as is
    ''' and rdt is left untouched; otherwise the result and rdt come from GetReceiveData.
    ''' </summary>
    Public Function Comm_RID(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = Send_RID()        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_RID = tmp
    End Function

    Public Function Comm_RLF(ByVal Index As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_RLF(Index), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_RLF = tmp
    End Function

    Public Function Comm_ELF(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        ' Erasing waits with COMM_LOG_ERASE_TIMEOUT instead of the common reply timeout.
        tmp = CType(Send_ELF(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_LOG_ERASE_TIMEOUT)
        End If

        Comm_ELF = tmp
    End Function

    Public Function Comm_RLG(ByVal LogFileNo As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        ' Because the timer restarts on each chunk, COMM_LOG_DATA_RECEIVE_TIMEOUT bounds the
        ' silence between chunks, not the whole transfer.
        tmp = CType(Send_RLG(LogFileNo), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_LOG_DATA_RECEIVE_TIMEOUT)
        End If

        Comm_RLG = tmp
    End Function

    Public Function Comm_RCL(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_RCL(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_RCL = tmp
    End Function

    Public Function Comm_WCL(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        ' The reply wait here is a fixed 10000 ms.
        tmp = CType(Send_WCL(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, 10000)
        End If

        Comm_WCL = tmp
    End Function

    Public Function Comm_WST(ByVal interval As Integer, ByVal judge As Integer, ByVal sw As Boolean, ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = Send_WST(interval, judge, sw)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_WST = tmp
    End Function

    Public Function Comm_OCP(ByVal mode As Integer, ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_OCP(mode), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_OCP = tmp
    End Function
    Public Function Comm_ZOF(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_ZOF(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_ZOF = tmp
    End Function
    Public Function Comm_PCI(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_PCI(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_PCI = tmp
    End Function

    Public Function Comm_RMP(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_RMP(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_RMP = tmp
    End Function

    Public Function Comm_RPC(ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_RPC(), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_RPC = tmp
    End Function

    Public Function Comm_WPC(ByVal type As Integer, ByVal coefs() As PressCoefs_t, ByRef rdt As String) As EnumCOMM_RESPONSE
        Dim tmp As EnumCOMM_RESPONSE

        tmp = CType(Send_WPC(type, coefs), EnumCOMM_RESPONSE)        'コマンド送信
        If tmp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            'レスポンス受信
            tmp = GetReceiveData(rdt, COMM_RECEIVEDATA_TIMEOUT)
        End If

        Comm_WPC = tmp
    End Function
#End Region

#Region " コマンド送信 "

    Public Function Send_RID() As EnumCOMM_RESPONSE
        Dim sdt As String
        Dim cmd As String = "RID:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_RID = CType(SendCommand(sdt), EnumCOMM_RESPONSE)

    End Function

    Public Function Send_RLF(ByVal No As Integer) As Integer
        Dim sdt As String
        Dim cmd As String = "RLF:"

        ' No is padded to at least two digits: 7 gives RLF:07, while 123 gives RLF:123.
        cmd = cmd & No.ToString("00")
        sdt = STX & cmd & ETX                     '送信データ作成
        Send_RLF = SendCommand(sdt)

    End Function

    Public Function Send_ELF() As Integer
        Dim sdt As String
        Dim cmd As String = "ELF:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_ELF = SendCommand(sdt)

    End Function

    Public Function Send_RLG(ByVal No As Integer) As Integer
        Dim sdt As String
        Dim cmd As String = "RLG:"

        cmd = cmd & No.ToString("00")
        sdt = STX & cmd & ETX                      '送信データ作成
        Send_RLG = SendCommand(sdt)

    End Function

    Public Function Send_ROC() As Integer
        Dim sdt As String
        Dim cmd As String = "ROC:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_ROC = SendCommand(sdt)

    End Function

    Public Function Send_RCL() As Integer
        Dim sdt As String
        Dim cmd As String = "RCL:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_RCL = SendCommand(sdt)

    End Function

    Public Function Send_WCL() As Integer
        Dim sdt As String
        Dim cmd As String = "WCL:"
        Dim sTmp As String

        ' Appends the PC's current local time as 14 digits, year through seconds, on a 24-hour
        ' clock.
        sTmp = Now.ToString("yyyyMMddHHmmss")
        cmd = cmd & sTmp
        sdt = STX & cmd & ETX                     '送信データ作成
        Send_WCL = SendCommand(sdt)

    End Function

    Public Function Send_WST(ByVal interval As Integer, ByVal judge As Single, ByVal sw As Boolean) As EnumCOMM_RESPONSE
        Dim sdt As String
        Dim cmd As String = "WST:"
        Dim sTmp As String
        Dim n As Integer

        ' interval is padded to four digits and judge is sent negated: interval 60, judge -3 and
        ' sw True give WST:0060,03,1, while a positive judge such as 3 becomes -03.
        sTmp = interval.ToString("0000")
        cmd = cmd & sTmp
        n = CInt(judge * -1)
        sTmp = n.ToString("00")
        cmd = cmd & "," & sTmp
        If sw Then
            cmd = cmd & ",1"
        Else
            cmd = cmd & ",0"
        End If
        sdt = STX & cmd & ETX                     '送信データ作成
        Send_WST = CType(SendCommand(sdt), EnumCOMM_RESPONSE)

    End Function

    Public Function Send_OCP(ByVal mode As Integer) As Integer
        Dim sdt As String
        ' mode is written without padding, so 2 gives OCP:2.
        Dim cmd As String = String.Format("OCP:{0}", mode.ToString)

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_OCP = SendCommand(sdt)

    End Function
    Public Function Send_ZOF() As Integer
        Dim sdt As String
        Dim cmd As String = "ZOF:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_ZOF = SendCommand(sdt)

    End Function

    Public Function Send_PCI() As Integer
        Dim sdt As String
        Dim cmd As String = "PCI:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_PCI = SendCommand(sdt)

    End Function

    Public Function Send_RMP() As Integer
        Dim sdt As String
        Dim cmd As String = "RMP:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_RMP = SendCommand(sdt)

    End Function

    Public Function Send_RPC() As Integer
        Dim sdt As String
        Dim cmd As String = "RPC:"

        sdt = STX & cmd & ETX                     '送信データ作成
        Send_RPC = SendCommand(sdt)

    End Function

    Public Function Send_WPC(ByVal type As Integer, ByVal coefs() As PressCoefs_t) As Integer
        Dim sdt As String
        Dim cmd As String = "WPC:"
        Dim i As Integer
        Dim ptmp As Integer

        cmd = cmd & type.ToString
        ' Only elements 1 through 5 are read, so coefs needs at least six elements and element 0
        ' is ignored; each entry adds three comma-separated fields.
        For i = 1 To 5
            ' Press is scaled by 10 and rounded by CInt, with halves going to even, then padded to
            ' five characters with a leading space or minus: 12.34 gives " 0123" and -5.5 gives
            ' "-0055".
            ptmp = CInt(coefs(i).Press * 10)
            cmd = cmd & "," & ptmp.ToString(" 0000;-0000")
            cmd = cmd & "," & modConvert.GetHexString(coefs(i).a)
            cmd = cmd & "," & modConvert.GetHexString(coefs(i).b)
        Next

        sdt = STX & cmd & ETX                     '送信データ作成

        Send_WPC = SendCommand(sdt)

    End Function

    'コマンド送信処理
    '概要：コマンド送信
    '引数：インスタンス
    Private Function SendCommand(ByRef cmd As String) As Integer
        ' Clearing before sending stops bytes left from an earlier exchange from being taken as
        ' this command's reply.
        AllReceiveData = "" '受信データクリア
        ReceiveData = ""
        ReceiveBuff = ""

        ' cmd is ByRef, so the caller's string also gains the BCC and EOT; the BCC is computed
        ' over the frame from STX through ETX.
        cmd = cmd & CalcBcc(cmd) & EOT           '送信データにＢＣＣ数とEOTコードを追加
        Usb.Send(cmd)                            'コマンド送信

        SendCommand = Usb.SendStatus

    End Function

#End Region

    ''' <summary>
    ''' Hands over and empties the partial, unframed data; a frame already moved to ReceiveBuff is
    ''' not included.
    ''' </summary>
    Public Sub ReceiveString(ByRef ReceiveDt As String)
        ReceiveDt = ReceiveData
        ReceiveData = ""
    End Sub

    'レスポンス受信
    Public Function GetReceiveData(ByRef rdt As String, ByRef tm As Integer) As Integer
        Dim tmp As EnumCOMM_RESPONSE

        '戻り値のEnumCOMM_RESPONSEをIntegerに当てる(互換性維持のため)
        'EnumCOMM_RESPONSE.COMM_RES_TIMEOUT:
        '   Usb.Receiveのエラー以外で、
        '   tm(単位はms)前にレスポンスがない場合
        'EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT:
        '   1制御文字が読み込めない
        '   2データ不正

        Dim rcvCount As Integer
        Dim sdt As String

        ' Clearing here means a cancel requested before this call has no effect on it.
        CommCancelFlag = False

        StartCommTimeoutTimer(tm)   'タイムアウトタイマースタート
        Do
            ' Lets queued form events, such as TmrCommTimeout's tick, run between polls, so the
            ' flags tested by the loop can change.
            System.Windows.Forms.Application.DoEvents()
            sdt = ""
            rcvCount = Usb.Receive(sdt) '受信バッファからデータ取り出し

            ' A receive error ends the wait at once with COMM_RES_ERROR_NOTACCEPT, unless a cancel
            ' is pending; in that case the loop exits and COMM_RES_CANCEL is returned.
            If Usb.ReceiveStatus Then
                If CommCancelFlag Then
                    Exit Do
                End If
                rdt = ""
                Return EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT '受信エラー(制御文字が読み込めない等)

            Else
                ' rcvCount is tested as a Boolean, so any non-zero count means data arrived;
                ' restarting the timer makes tm the longest silence allowed.
                If rcvCount Then
                    CommReceive(sdt)  '受信データを文字列に変換
                    StartCommTimeoutTimer(tm) 'データを受信したらタイムアウトタイマー再スタート
                End If
            End If

        Loop While ReceiveBuff = "" And CommTimeoutFlag = False And CommCancelFlag = False

        StopCommTimeoutTimer()      'タイムアウトタイマー停止

        ' Cancel takes precedence over timeout, and timeout takes precedence over a frame
        ' completed in the same pass.
        If CommCancelFlag Then
            rdt = ""
            tmp = EnumCOMM_RESPONSE.COMM_RES_CANCEL '通信キャンセル
        Else
            If CommTimeoutFlag Then '通信タイムアウト
                rdt = ""
                tmp = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
            Else
                rdt = ReceiveBuff
                tmp = EnumCOMM_RESPONSE.COMM_RES_OK
            End If

            ReceiveBuff = ""
        End If

        GetReceiveData = tmp

    End Function

    'データ分離処理
    '概要：受信データからデータを切り出す
    '戻り：なし
    Public Sub CommReceive(ByRef rdt As String)
        Dim sta As Integer
        Dim eta As Integer

        '全受信データに追加
        AllReceiveData = AllReceiveData & rdt

        '受信データに追加
        ReceiveData = ReceiveData & rdt
        ' InStr is 1-based and returns 0 when not found. For "xx" & STX & "ABC" & EOT, sta is 3
        ' and eta is 7, so Mid takes 5 characters; the leading "xx" and anything after EOT are
        ' dropped along with ReceiveData.
        sta = InStr(ReceiveData, STX)
        eta = InStr(ReceiveData, EOT)
        If sta <> 0 And eta <> 0 And sta < eta Then
            '一連のデータ終了
            ReceiveBuff = Mid(ReceiveData, sta, eta - sta + 1)
            ReceiveData = ""

            ' The character count is divided by 15 with integer division, so 47 characters give 3;
            ' it comes from the frame once complete and from the partial data otherwise.
            LogDataGetCount = Len(ReceiveBuff) \ 15
        Else
            LogDataGetCount = Len(ReceiveData) \ 15
        End If

    End Sub

    Private Sub StartCommTimeoutTimer(ByRef tm As Integer)
        ' Disabling, then re-enabling, restarts the count from zero; the flag is cleared before
        ' enabling so an earlier timeout cannot end this wait. A Windows Forms Timer rejects an
        ' Interval below 1.
        With FrmMain.TmrCommTimeout
            .Enabled = False
            CommTimeoutFlag = False
            .Interval = tm
            .Enabled = True
        End With
    End Sub

    Private Sub StopCommTimeoutTimer()
        FrmMain.TmrCommTimeout.Enabled = False
    End Sub

End Module
