' Runs the main window of a desktop tool that talks over a USB serial link to a logging device: it
' reads the device's version, settings, clock and list of up to ten log files, writes logging
' settings and the clock, erases the logs, and downloads one chosen log for a separate data form.
' Each device action disables the other buttons, opens the port at 38400 bps, sends commands
' through the shared Comm_ routines in a retry loop bounded by RETRY_MAX, closes the port and
' re-enables the buttons. Device state lives in the shared PsInfo record, which the display
' routines read. A log file must be picked by clicking its row before a download, because that
' click sets LogFileSelect and sizes MeasureData. During a download, Application.DoEvents lets the
' same button be clicked again, and LogDataGetFlag turns that second click into a stop request.
Imports GALBEDEX.modData
Imports GALBEDEX.modConst
Imports GALBEDEX.modUserType
Imports GALBEDEX.modDispMessage

Public Class FrmMain

    '***********************************************************************
    '最後に読み込んだログ取得番号
    '***********************************************************************
    Dim LogFileSelect As Integer
    ''' <summary>
    ''' True from the start of Get_LogData_Start until it returns. While it is set, a click on the
    ''' download button that arrives through DoEvents is handled as a stop request instead of a new
    ''' download.
    ''' </summary>
    Dim LogDataGetFlag As Boolean

    ''' <summary>
    ''' Raw reply to the download command, filled by Comm_RLG and then split into records by
    ''' SetLogData.
    ''' </summary>
    Dim LogReceiveData As String

#Region "起動シーケンス"
    ''' <summary>
    ''' Form初期処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        '==タイトルをアセンブリから取得する
        Me.Text = My.Application.Info.ProductName

        '       レジストリー設定を読み込む
        Load_Registry()

        ' Version and file count start empty, so Disp_DeviceInfo shows no settings and no file
        ' rows until a successful info read fills them.
        PsInfo.Version = ""
        PsInfo.LogFileCount = 0

        '=== ロギング間隔の初期値をセット
        Select Case PsInfo.LogInterval
            ' Maps the stored interval to a combo row: 5, 10 and 60 seconds become rows 0, 1 and
            ' 2. Any other stored value leaves the combo unselected, and BtnSet_Click then leaves
            ' PsInfo.LogInterval unchanged when the combo text matches none of its cases.
            Case 5
                CboLogInterval.SelectedIndex = 0
            Case 10
                CboLogInterval.SelectedIndex = 1
            Case 60
                CboLogInterval.SelectedIndex = 2
        End Select

        '=== 判定値アラーム値の初期値をセット
        UdJudge.Value = CDec(PsInfo.Judge)
        ChkAlarmSw.Checked = PsInfo.AlarmSw

        '@@@ログ情報を初期化
        ReDim PsInfo.LogFileInfo(10)

        If Not System.IO.Directory.Exists(DATA_SAVE_FOLDER) Then

            MkDir(DATA_SAVE_FOLDER)

        End If

        ' ReDim with upper bound 10 gives eleven entries, 0 to 10. This loop resets only 0 to 9,
        ' one for each file row 1 to 10, so file number n is kept at index n - 1 everywhere in
        ' this form.
        For log_file_cnt As Integer = 1 To 10

            With PsInfo.LogFileInfo(log_file_cnt - 1)

                ' Placeholder times and a zero record count; Disp_DeviceInfo shows no end time for
                ' a file whose count is zero.
                .LogFileData.StartDateTime = #1/1/2014#
                .LogFileData.EndDateTime = #1/1/2014#
                .LogFileData.LogDataCount = 0

                .ConstructionName = ""
                .MeasureLocation = ""
                .MeasureCompany = ""
                ' Comment is resized to a single empty entry, so reading Comment(0) finds an empty
                ' string rather than failing on a missing array.
                ReDim .Comment(0)
                .Comment(0) = ""

            End With

        Next

        ' Any command-line argument opens the file manager straight away at startup.
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Disposing the default form instance after its modal display makes the next reference
            ' to it create a fresh form. Every dialog in this class is opened this way.
            FrmFilemanage.ShowDialog()
            FrmFilemanage.Dispose()
        End If


    End Sub

    Private Sub FrmMain_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The exit button and the exit menu both go through Me.Close, so every close is confirmed
        ' here, and a No answer cancels it.
        If DispMessage_Query_ApplicationExit() = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub MnuFile_Load_Click(sender As System.Object, e As System.EventArgs) Handles MnuFile_Load.Click
        FrmFilemanage.ShowDialog()
        FrmFilemanage.Dispose()
    End Sub

    Private Sub MnuFile_Exit_Click(sender As System.Object, e As System.EventArgs) Handles MnuFile_Exit.Click
        Me.Close()
    End Sub

    Private Sub BtnUsb_Click(sender As System.Object, e As System.EventArgs) Handles BtnUsb.Click
        FrmUsbConnect.ShowDialog()
        FrmUsbConnect.Dispose()
    End Sub

    Private Sub BtnVersion_Click(sender As System.Object, e As System.EventArgs) Handles BtnVersion.Click
        FrmAbout.ShowDialog()
        FrmAbout.Dispose()
    End Sub

    Private Sub BtnFileManage_Click(sender As System.Object, e As System.EventArgs) Handles BtnFileManage.Click
        FrmFilemanage.ShowDialog()
        FrmFilemanage.Dispose()
    End Sub

    Private Sub BtnCal_Click(sender As System.Object, e As System.EventArgs) Handles BtnCal.Click
        Dim sPswd As String
        Dim sTitle As String

        ' Calibration needs two steps: a Yes to the query, then the expected password.
        If DispMessage_Query_Calib() <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        sTitle = "パスワードの入力"
        sPswd = InputBox("校正モードに入ります。" & vbCrLf & vbCrLf & "パスワードを入力して下さい。", sTitle)

        If sPswd = "sst" Then

            FrmCal_Press.ShowDialog()
            FrmCal_Press.Dispose()

        Else
            ' InputBox returns an empty string when it is cancelled, so an empty entry closes
            ' silently and only a non-empty wrong entry shows the password error.
            If sPswd <> "" Then
                DispMessage_Error_Password()
            End If

        End If


    End Sub


    Private Sub BtnSet_Click(sender As System.Object, e As System.EventArgs) Handles BtnSet.Click
        Dim iRes As EnumCOMM_RESPONSE
        Dim sRes As String

        ' Locks the other device buttons while the port is in use. BtnCal and GrpSetup stay
        ' enabled in this handler.
        BtnGetInfo.Enabled = False
        BtnExit.Enabled = False
        BtnUsb.Enabled = False
        BtnVersion.Enabled = False
        BtnGetLogData.Enabled = False
        BtnFileManage.Enabled = False
        BtnSetClock.Enabled = False
        BtnGetLogData.Enabled = False
        BtnLogErase.Enabled = False
        ' Copies the on-screen settings into PsInfo and saves them before any USB work, so they
        ' are kept even when no device answers.
        Select Case CboLogInterval.Text
            Case "5"
                PsInfo.LogInterval = 5
            Case "10"
                PsInfo.LogInterval = 10
            Case "60"
                PsInfo.LogInterval = 60
        End Select
        ' UdJudge holds a Decimal. It is stored as Single, and Comm_WST receives it rounded by
        ' CInt, which rounds halves to even: 2.5 gives 2 and 3.5 gives 4.
        PsInfo.Judge = CSng(UdJudge.Value)
        PsInfo.AlarmSw = ChkAlarmSw.Checked
        Call Reg_Save_Setup()

        ' Opening sequence shared by every device action. No device and a failed open both report
        ' a missing device. A failed 38400 bps, no-parity, 8-data-bit, 1-stop-bit setup reports no
        ' response, and no command is sent.
        If (Usb_GetDeviceCount() = 0) Then
            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then
            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_SetConfig(baudrate:=enumUSB_CONFIG_BAUDRATE.BAUD_38400, _
                         parity:=enumUSB_CONFIG_PARITY.PARITY_NONE, _
                         databits:=enumUSB_CONFIG_DATA_BITS.DATA_8, _
                         stopbits:=enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then '38400bps
            DispMessage_Error_NoResponse()

        Else

            ' Sends the write-settings command until the transport returns OK or RETRY_MAX
            ' failures have occurred. DoEvents keeps the window painting between tries.
            RetryCount = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                sRes = ""

                iRes = Comm_WST(PsInfo.LogInterval, CInt(PsInfo.Judge), PsInfo.AlarmSw, sRes)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        ' The device status is the single character at index 1 of the first
                        ' comma-separated field, compared with the same enum values. A status
                        ' other than OK or ERROR_SET shows no message.
                        Select Case CInt(sRes.Split(",")(0).Substring(1, 1))
                            Case EnumCOMM_RESPONSE.COMM_RES_OK
                                DispMessage_Finish_SetLogging()
                            Case EnumCOMM_RESPONSE.COMM_RES_ERROR_SET
                                DispMessage_Error_SetLogging()
                        End Select
                        ' A transport OK always ends the loop, whatever the status digit held.
                        Exit Do

                    Case Else
                        '@@@id=102_2014-0910
                        'USBコマンドタイムアウト・通信エラーの場合はリトライ
                        RetryCount += 1
                        If RetryCount >= RETRY_MAX Then
                            DispMessage_Error_NoResponse()
                            Exit Do
                        End If

                End Select

            Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)

            ' Erase is offered only when the last info read found log files.
            If PsInfo.LogFileCount > 0 Then
                BtnLogErase.Enabled = True
            End If

        End If

        ' Usb_DeviceClose runs on every path, including those where the open or the setup failed.
        Usb_DeviceClose()
        ' BtnGetLogData is not re-enabled here, because downloading needs a file row to be picked
        ' first. BtnLogErase was set above only when files exist.
        BtnGetInfo.Enabled = True
        BtnExit.Enabled = True
        BtnUsb.Enabled = True
        BtnVersion.Enabled = True
        BtnFileManage.Enabled = True
        BtnSetClock.Enabled = True
    End Sub

#End Region

#Region "本体情報取得"

    Private Sub BtnExit_Click(sender As System.Object, e As System.EventArgs) Handles BtnExit.Click

        Me.Close()

    End Sub

    Private Sub TmrCommTimeout_Tick(sender As System.Object, e As System.EventArgs) Handles TmrCommTimeout.Tick

        ' One-shot timeout: it raises the shared CommTimeoutFlag and stops itself, so it fires at
        ' most once for each Start.
        CommTimeoutFlag = True
        TmrCommTimeout.Stop()

    End Sub

    Private Sub BtnGetInfo_Click(sender As System.Object, e As System.EventArgs) Handles BtnGetInfo.Click

        Dim iRes As EnumCOMM_RESPONSE
        Dim sRes As String

        ' Unlike the settings write, this handler also disables calibration and the settings group
        ' while PsInfo is being rewritten.
        BtnGetInfo.Enabled = False
        BtnExit.Enabled = False
        BtnUsb.Enabled = False
        BtnVersion.Enabled = False
        BtnGetLogData.Enabled = False
        BtnFileManage.Enabled = False
        BtnSetClock.Enabled = False
        BtnCal.Enabled = False
        GrpSetup.Enabled = False

        ' Clearing first sets LogFileCount to zero and empties Version in PsInfo. A failed read
        ' therefore leaves no stale file rows and skips the per-file reads below.
        Call Disp_DsInfo_Clear()

        BtnGetLogData.Enabled = False
        BtnLogErase.Enabled = False

        If (Usb_GetDeviceCount() = 0) Then

            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then

            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_SetConfig(baudrate:=enumUSB_CONFIG_BAUDRATE.BAUD_38400, _
                         parity:=enumUSB_CONFIG_PARITY.PARITY_NONE, _
                         databits:=enumUSB_CONFIG_DATA_BITS.DATA_8, _
                         stopbits:=enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then '38400bps

            DispMessage_Error_NoResponse()

        Else

            '------------------------------------------------------
            '=VER
            '   ソフトバージョン確認コマンド

            RetryCount = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                sRes = ""

                ' Reads the version and settings. A transport OK with a malformed reply shows the
                ' info error and ends the loop through Exit Do instead of retrying.
                iRes = Comm_RID(sRes)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        Dim sData() As String

                        sData = sRes.Split(",")

                        ' A valid RID reply splits into exactly 7 fields, and the last one starts
                        ' with "BELVONIA". Anything else is rejected as an info error.
                        If UBound(sData) = 6 Then
                            If Trim(sData(6).Substring(0, 8)) = DEVICE_CHECK_CODE Then
                                ' The status digit is parsed, but every value takes Case Else, so
                                ' the fields are stored whatever the digit is.
                                Select Case CInt(sData(0).Substring(1, 1))

                                    Case Else
                                        ' Field 1 is the version text, shown with a V prefix.
                                        ' Field 2 is the file count, field 3 the interval in
                                        ' seconds and field 5 the alarm switch.
                                        PsInfo.Version = "V" & sData(1)
                                        PsInfo.LogFileCount = CInt(sData(2))
                                        PsInfo.LogInterval = CInt(sData(3))
                                        ' Judge is the negated integer read from the first four
                                        ' characters of field 4. For example, "0150" followed by
                                        ' more text gives -150.
                                        PsInfo.Judge = -CInt(sData(4).Substring(0, 4))
                                        PsInfo.AlarmSw = CBool(sData(5))

                                End Select
                            Else
                                DispMessage_Error_Info()
                                Exit Do

                            End If

                        Else
                            DispMessage_Error_Info()
                            Exit Do

                        End If

                    Case Else
                        RetryCount += 1
                        If RetryCount >= RETRY_MAX Then
                            DispMessage_Error_NoResponse()
                            Exit Do
                        End If

                End Select

            Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)


            '------------------------------------------------------
            '=RCL
            '   時刻取得コマンド
            Dim iYear As Integer
            Dim iMonth As Integer
            Dim iDay As Integer
            Dim iHour As Integer
            Dim iMinute As Integer
            Dim iSecond As Integer

            ' The clock is read even when the version read above failed or gave up.
            RetryCount = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                sRes = ""

                iRes = Comm_RCL(sRes)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK

                        Dim sData() As String

                        sData = sRes.Split(",")
                        Select Case CInt(sData(0).Substring(1, 1))

                            Case Else
                                ' Field 1 is a timestamp read by position: the year from
                                ' characters 0 to 3, then month, day, hour, minute and second as
                                ' two digits each. The result is reformatted with
                                ' CLOCK_DATETIME_FORMAT for display.
                                iYear = CInt(sData(1).Substring(0, 4))
                                iMonth = CInt(sData(1).Substring(4, 2))
                                iDay = CInt(sData(1).Substring(6, 2))
                                iHour = CInt(sData(1).Substring(8, 2))
                                iMinute = CInt(sData(1).Substring(10, 2))
                                iSecond = CInt(sData(1).Substring(12, 2))

                                PsInfo.Clock = New Date(iYear, iMonth, iDay, iHour, iMinute, iSecond).ToString(CLOCK_DATETIME_FORMAT)
                        End Select

                    Case Else
                        RetryCount += 1
                        If RetryCount >= RETRY_MAX Then
                            DispMessage_Error_NoResponse()
                            Exit Do
                        End If

                End Select

            Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)


            ' Per-file info is fetched only when field 2 of the info reply gave a file count above
            ' zero.
            If PsInfo.LogFileCount > 0 Then
                '------------------------------------------------------
                '=RLF
                '   ログファイル情報取得コマンド
                With PsInfo
                    For LogFileNo As Integer = 1 To .LogFileCount
                        ' Each file gets its own three retries.
                        RetryCount = 0

                        Do
                            sRes = ""

                            ' Requests file LogFileNo, numbered from 1, and stores the result at
                            ' LogFileInfo(LogFileNo - 1). This loop has no DoEvents, so the window
                            ' does not repaint between per-file requests.
                            iRes = Comm_RLF(LogFileNo, sRes)

                            Select Case iRes
                                Case EnumCOMM_RESPONSE.COMM_RES_OK

                                    Dim sData() As String

                                    sData = sRes.Split(",")


                                    With .LogFileInfo(LogFileNo - 1)
                                        ' Field 2 holds a 12-digit start time: a two-digit year
                                        ' offset by 2000, then month, day, hour, minute and
                                        ' second, two digits each.
                                        iYear = CInt(sData(2).Substring(0, 2)) + 2000
                                        iMonth = CInt(sData(2).Substring(2, 2))
                                        iDay = CInt(sData(2).Substring(4, 2))
                                        iHour = CInt(sData(2).Substring(6, 2))
                                        iMinute = CInt(sData(2).Substring(8, 2))
                                        iSecond = CInt(sData(2).Substring(10, 2))
                                        .LogFileData.StartDateTime = New Date(iYear, iMonth, iDay, iHour, iMinute, iSecond)

                                        .LogFileData.LogInterval = CInt(sData(3))
                                        ' Judge is read from the first five characters of field 4
                                        ' and the record count from the first five characters of
                                        ' field 5, so the count has at most five digits.
                                        .LogFileData.Judge = CSng(sData(4).Substring(0, 5))
                                        .LogFileData.LogDataCount = CLng(sData(5).Substring(0, 5))
                                        ' The end time is the time of the last record: start plus
                                        ' interval times (count - 1). For example, a 10 s interval
                                        ' with 100 records gives 990 s after the start. A zero
                                        ' count gives a time one interval before the start, which
                                        ' Disp_DeviceInfo hides.
                                        .LogFileData.EndDateTime = .LogFileData.StartDateTime.AddSeconds(.LogFileData.LogInterval * (.LogFileData.LogDataCount - 1))
                                    End With


                                Case Else
                                    RetryCount += 1
                                    If RetryCount >= RETRY_MAX Then
                                        ' After three failed tries the file is skipped without a
                                        ' message and keeps its previous values.
                                        Exit Do
                                    End If

                            End Select

                        Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)


                    Next LogFileNo

                End With

                ' Erase becomes available once the file list has been read.
                BtnLogErase.Enabled = True

            End If


            '------------------------------------------------------
            '情報表示
            Call Disp_DeviceInfo()

        End If

        '------------------------------------------------------
        UsbModule.Usb_DeviceClose()
        ' Re-enables everything except BtnGetLogData, which waits for a file row to be clicked,
        ' and BtnLogErase, which was set above only when files exist.
        BtnGetInfo.Enabled = True
        BtnExit.Enabled = True
        BtnUsb.Enabled = True
        BtnVersion.Enabled = True
        BtnFileManage.Enabled = True
        BtnSetClock.Enabled = True
        BtnCal.Enabled = True
        GrpSetup.Enabled = True

    End Sub

    Private Sub BtnLogErase_Click(sender As System.Object, e As System.EventArgs) Handles BtnLogErase.Click
        Dim iRes As EnumCOMM_RESPONSE
        Dim sRes As String

        ' A No answer leaves before anything is disabled or cleared.
        If DispMessage_Query_LogFileErase() = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The message panel stays visible until both the erase and the follow-up info read have
        ' finished.
        PnlMessage.Visible = True
        PnlMessage.BringToFront()

        BtnGetInfo.Enabled = False
        BtnExit.Enabled = False
        BtnUsb.Enabled = False
        BtnVersion.Enabled = False
        BtnGetLogData.Enabled = False
        BtnFileManage.Enabled = False
        BtnCal.Enabled = False
        BtnSetClock.Enabled = False
        GrpSetup.Enabled = False

        ' The display and PsInfo are cleared before the erase is sent, so the old file rows
        ' disappear whether or not the erase succeeds.
        Call Disp_DsInfo_Clear()

        BtnLogErase.Enabled = False

        If (Usb_GetDeviceCount() = 0) Then
            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then
            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_SetConfig(baudrate:=enumUSB_CONFIG_BAUDRATE.BAUD_38400, _
                         parity:=enumUSB_CONFIG_PARITY.PARITY_NONE, _
                         databits:=enumUSB_CONFIG_DATA_BITS.DATA_8, _
                         stopbits:=enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then '38400bps
            DispMessage_Error_NoResponse()

        Else

            '------------------------------------------------------
            '=ELF
            '   ログファイル消去コマンド

            RetryCount = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                sRes = ""

                iRes = Comm_ELF(sRes)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        '=ELFレスポンスを確認
                        Select Case CInt(sRes.Split(",")(0).Substring(1, 1))

                            Case EnumCOMM_RESPONSE.COMM_RES_OK
                                DispMessage_Finish_LogFileErase()

                            Case EnumCOMM_RESPONSE.COMM_RES_ERROR_SET
                                DispMessage_Error_LogFileErase()

                        End Select
                        ' A transport OK ends the loop whether the device accepted or refused the
                        ' erase.
                        Exit Do

                    Case Else
                        '@@@id=102_2014-0910
                        'USBコマンドタイムアウト・通信エラーの場合はリトライ
                        RetryCount += 1
                        If RetryCount >= RETRY_MAX Then
                            DispMessage_Error_NoResponse()
                            Exit Do
                        End If

                End Select

            Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)

            ' The port is closed before BtnGetInfo_Click is called, because that handler opens the
            ' port again itself to reload the file list and clock. It also re-enables the buttons,
            ' and this method then repeats the close and the re-enable.
            UsbModule.Usb_DeviceClose()

            Call BtnGetInfo_Click(sender, e)

        End If

        PnlMessage.Visible = False

        UsbModule.Usb_DeviceClose()
        BtnGetInfo.Enabled = True
        BtnExit.Enabled = True
        BtnUsb.Enabled = True
        BtnVersion.Enabled = True
        BtnFileManage.Enabled = True
        BtnCal.Enabled = True
        BtnSetClock.Enabled = True
        GrpSetup.Enabled = True

    End Sub

#End Region

#Region "時刻設定"
    Private Sub BtnSetClock_Click(sender As System.Object, e As System.EventArgs) Handles BtnSetClock.Click
        Dim iRes As EnumCOMM_RESPONSE
        Dim sRes As String

        ' This handler disables every device button, including BtnSetClock itself, while the clock
        ' is written and read back.
        BtnExit.Enabled = False
        BtnUsb.Enabled = False
        BtnVersion.Enabled = False
        BtnGetInfo.Enabled = False
        BtnLogErase.Enabled = False
        BtnGetLogData.Enabled = False
        BtnFileManage.Enabled = False
        BtnCal.Enabled = False
        BtnSetClock.Enabled = False

        GrpSetup.Enabled = False

        If (Usb_GetDeviceCount() = 0) Then
            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then
            DispMessage_Error_UsbDeviceNone()

        ElseIf Usb_SetConfig(baudrate:=enumUSB_CONFIG_BAUDRATE.BAUD_38400, _
                         parity:=enumUSB_CONFIG_PARITY.PARITY_NONE, _
                         databits:=enumUSB_CONFIG_DATA_BITS.DATA_8, _
                         stopbits:=enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then '38400bps
            ''$$$ID=74_2014-0120
            DispMessage_Error_NoResponse()

        Else

            ' Comm_WCL takes only the reply buffer. A transport OK ends the loop, and the status
            ' digit then selects either the success message or the error message.
            RetryCount = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                sRes = ""

                iRes = Comm_WCL(sRes)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        Select Case CInt(sRes.Split(",")(0).Substring(1, 1))

                            Case EnumCOMM_RESPONSE.COMM_RES_OK
                                DispMessage_Finish_SetClock()

                            Case EnumCOMM_RESPONSE.COMM_RES_ERROR_SET
                                DispMessage_Error_SetClock()

                        End Select

                        Exit Do

                    Case Else
                        '@@@id=102_2014-0910
                        'USBコマンドタイムアウト・通信エラーの場合はリトライ
                        RetryCount += 1
                        If RetryCount >= RETRY_MAX Then
                            DispMessage_Error_NoResponse()
                            Exit Do
                        End If

                End Select

            Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)

            ' Reads the clock back to show what the device now holds. A non-OK status shows the
            ' set-clock error, but the timestamp is still parsed and stored.
            RetryCount = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                sRes = ""

                iRes = Comm_RCL(sRes)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK

                        Dim sData() As String = sRes.Split(",")

                        If CInt(sData(0).Substring(1, 1)) <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                            DispMessage_Error_SetClock()
                        End If

                        Dim iYear As Integer
                        Dim iMonth As Integer
                        Dim iDay As Integer
                        Dim iHour As Integer
                        Dim iMinute As Integer
                        Dim iSecond As Integer

                        iYear = CInt(sData(1).Substring(0, 4))
                        iMonth = CInt(sData(1).Substring(4, 2))
                        iDay = CInt(sData(1).Substring(6, 2))
                        iHour = CInt(sData(1).Substring(8, 2))
                        iMinute = CInt(sData(1).Substring(10, 2))
                        iSecond = CInt(sData(1).Substring(12, 2))

                        PsInfo.Clock = New Date(iYear, iMonth, iDay, iHour, iMinute, iSecond).ToString(CLOCK_DATETIME_FORMAT)

                    Case Else
                        RetryCount += 1
                        If RetryCount >= RETRY_MAX Then
                            DispMessage_Error_NoResponse()
                            Exit Do
                        End If

                End Select

            Loop While (iRes <> EnumCOMM_RESPONSE.COMM_RES_OK)

            ' Shows the new clock. The other settings fields appear only when Version is non-empty
            ' from an earlier info read.
            Disp_DeviceInfo()

            If PsInfo.LogFileCount > 0 Then
                BtnLogErase.Enabled = True
            End If

        End If

        PnlMessage.Visible = False

        UsbModule.Usb_DeviceClose()
        BtnGetInfo.Enabled = True
        BtnExit.Enabled = True
        BtnUsb.Enabled = True
        BtnVersion.Enabled = True
        BtnFileManage.Enabled = True
        BtnCal.Enabled = True
        BtnSetClock.Enabled = True
        GrpSetup.Enabled = True
    End Sub

#End Region

#Region "ログデータ取得処理"

    '===============================================================
    '-ログデータ取得処理
    '===============================================================
    Private Sub BtnGetLogData_Click(sender As System.Object, e As System.EventArgs) Handles BtnGetLogData.Click
        ' BtnGetLogData itself stays enabled, so that during a download a second click can reach
        ' the stop branch.
        BtnExit.Enabled = False
        BtnUsb.Enabled = False
        BtnVersion.Enabled = False
        BtnGetInfo.Enabled = False
        BtnLogErase.Enabled = False
        BtnFileManage.Enabled = False
        BtnSetClock.Enabled = False
        GrpSetup.Enabled = False

        ' LogDataGetFlag is True only while Get_LogData_Start is running, so this branch is
        ' reached only by a re-entrant click processed through DoEvents inside that call.
        If LogDataGetFlag = True Then
            Call Get_LogData_UserStop()
            BtnGetLogData.Text = LABEL_GET_LOGDATA_START

        Else
            ' Changing the text to the stop label also swaps the button image through
            ' BtnGetLogData_TextChanged.
            BtnGetLogData.Text = LABEL_GET_LOGDATA_STOP
            Select Case Get_LogData_Start()
                ' Only a fully parsed download opens the data form. Errors and cancellations just
                ' restore the start label.
                Case EnumCOMM_RESPONSE.COMM_RES_OK
                    BtnGetLogData.Text = LABEL_GET_LOGDATA_START
                    BtnExit.Enabled = True
                    BtnUsb.Enabled = True
                    BtnVersion.Enabled = True
                    BtnGetInfo.Enabled = True
                    BtnLogErase.Enabled = True
                    BtnFileManage.Enabled = True

                    '@@@データ処理画面表示
                    FrmLogData.ShowDialog()
                    FrmLogData.Dispose()

                Case Else
                    BtnGetLogData.Text = LABEL_GET_LOGDATA_START
            End Select

        End If
        ' Every button, including BtnLogErase whatever the file count, is re-enabled after either
        ' branch. After a stop click, this runs in the nested handler before the interrupted
        ' download call has returned.
        BtnExit.Enabled = True
        BtnUsb.Enabled = True
        BtnVersion.Enabled = True
        BtnGetInfo.Enabled = True
        BtnLogErase.Enabled = True
        BtnFileManage.Enabled = True
        BtnSetClock.Enabled = True
        GrpSetup.Enabled = True

    End Sub

    Private Sub LogDataFile_Click(sender As Object, e As System.EventArgs) Handles LblLogDataCount_1.Click, LblLogDataCount_2.Click, LblLogDataCount_3.Click, _
                                                                                   LblLogDataCount_4.Click, LblLogDataCount_5.Click, LblLogDataCount_6.Click, _
                                                                                   LblLogDataCount_7.Click, LblLogDataCount_8.Click, LblLogDataCount_9.Click, LblLogDataCount_10.Click, _
                                                                                   LblEndDateTime_1.Click, LblEndDateTime_10.Click, LblEndDateTime_2.Click, LblEndDateTime_3.Click, _
                                                                                   LblEndDateTime_4.Click, LblEndDateTime_5.Click, LblEndDateTime_6.Click, LblEndDateTime_7.Click, LblEndDateTime_8.Click, LblEndDateTime_9.Click, _
                                                                                   LblStartDateTime_1.Click, LblStartDateTime_10.Click, LblStartDateTime_2.Click, LblStartDateTime_3.Click, LblStartDateTime_4.Click, _
                                                                                   LblStartDateTime_5.Click, LblStartDateTime_6.Click, LblStartDateTime_7.Click, LblStartDateTime_8.Click, LblStartDateTime_9.Click, _
                                                                                   LblLogFileNo_1.Click, LblLogFileNo_10.Click, LblLogFileNo_2.Click, LblLogFileNo_3.Click, _
                                                                                   LblLogFileNo_4.Click, LblLogFileNo_5.Click, LblLogFileNo_6.Click, LblLogFileNo_7.Click, LblLogFileNo_8.Click, LblLogFileNo_9.Click

        Dim LblNumber As Label
        Dim iSelectLogFileNo As Integer

        ' Every row label in all four columns shares this handler. The row number is the last
        ' character of the control name, and "0" means row 10: LblStartDateTime_10 gives 10, and
        ' LblLogFileNo_3 gives 3.
        LblNumber = sender
        iSelectLogFileNo = CInt(LblNumber.Name.Substring(Len(LblNumber.Name) - 1, 1))

        If iSelectLogFileNo = 0 Then
            iSelectLogFileNo = 10
        End If
        ' The row is remembered even when it holds no file; Get_LogData_Start reads this value.
        LogFileSelect = iSelectLogFileNo

        ' A click on a row beyond the file count changes nothing else.
        If iSelectLogFileNo <= PsInfo.LogFileCount Then

            ' Rows with files are reset to black on white, and empty rows to black on the control
            ' colour. The chosen row is then drawn white on blue.
            For index As Short = 1 To PsInfo.LogFileCount


                LblLogFileNo(index).BackColor = Color.White
                LblStartDateTime(index).BackColor = Color.White
                LblEndDateTime(index).BackColor = Color.White
                LblLogDataCount(index).BackColor = Color.White

                LblLogFileNo(index).ForeColor = Color.Black
                LblStartDateTime(index).ForeColor = Color.Black
                LblEndDateTime(index).ForeColor = Color.Black
                LblLogDataCount(index).ForeColor = Color.Black

            Next

            For index As Short = PsInfo.LogFileCount + 1 To 10
                LblLogFileNo(index).BackColor = SystemColors.Control
                LblStartDateTime(index).BackColor = SystemColors.Control
                LblEndDateTime(index).BackColor = SystemColors.Control
                LblLogDataCount(index).BackColor = SystemColors.Control

                LblLogFileNo(index).ForeColor = Color.Black
                LblStartDateTime(index).ForeColor = Color.Black
                LblEndDateTime(index).ForeColor = Color.Black
                LblLogDataCount(index).ForeColor = Color.Black

            Next index


            LblLogFileNo(iSelectLogFileNo).BackColor = Color.Blue
            LblStartDateTime(iSelectLogFileNo).BackColor = Color.Blue
            LblEndDateTime(iSelectLogFileNo).BackColor = Color.Blue
            LblLogDataCount(iSelectLogFileNo).BackColor = Color.Blue

            LblLogFileNo(iSelectLogFileNo).ForeColor = Color.White
            LblStartDateTime(iSelectLogFileNo).ForeColor = Color.White
            LblEndDateTime(iSelectLogFileNo).ForeColor = Color.White
            LblLogDataCount(iSelectLogFileNo).ForeColor = Color.White

            ' The selected file's info is copied into the shared LogFileInfo, and MeasureData is
            ' sized to its record count: 100 records give indices 0 to 99. SetLogData fills this
            ' array.
            With PsInfo.LogFileInfo(iSelectLogFileNo - 1)
                LogFileInfo = PsInfo.LogFileInfo(iSelectLogFileNo - 1)
                ReDim MeasureData(LogFileInfo.LogFileData.LogDataCount - 1)
            End With


            ' A download becomes possible only after a row holding a file has been picked.
            BtnGetLogData.Enabled = True

        End If

    End Sub

#End Region

#Region "表示関係"

    ''' <summary>
    ''' Resets the version, file count, interval and clock in PsInfo and blanks all ten rows. Judge,
    ''' AlarmSw and LogFileInfo keep their values.
    ''' </summary>
    Private Sub Disp_DsInfo_Clear()
        Dim logFileNo As Integer


        PsInfo.Version = ""
        PsInfo.LogFileCount = 0
        PsInfo.LogInterval = 0
        PsInfo.Clock = ""

        LblVersion.Text = ""
        LblLogFileCount.Text = ""
        LblLogInterval.Text = ""
        LblJudge.Text = ""
        LblAlarm.Text = ""
        LblClock.Text = ""

        For logFileNo = 1 To 10
            LblLogFileNo(logFileNo).Text = ""
            LblStartDateTime(logFileNo).Text = ""
            LblEndDateTime(logFileNo).Text = ""
            LblLogDataCount(logFileNo).Text = ""

            LblLogFileNo(logFileNo).ForeColor = SystemColors.ControlText
            LblStartDateTime(logFileNo).ForeColor = SystemColors.ControlText
            LblEndDateTime(logFileNo).ForeColor = SystemColors.ControlText
            LblLogDataCount(logFileNo).ForeColor = SystemColors.ControlText

            LblLogFileNo(logFileNo).BackColor = SystemColors.Control
            LblStartDateTime(logFileNo).BackColor = SystemColors.Control
            LblEndDateTime(logFileNo).BackColor = SystemColors.Control
            LblLogDataCount(logFileNo).BackColor = SystemColors.Control

        Next

    End Sub

    Private Sub Disp_DeviceInfo()

        ' The settings fields are filled only when Version is set, and one row is filled for each
        ' file up to LogFileCount. Rows past the count keep whatever text they had.
        LblVersion.Text = PsInfo.Version

        If PsInfo.Version <> "" Then
            LblLogFileCount.Text = PsInfo.LogFileCount.ToString
            LblLogInterval.Text = PsInfo.LogInterval.ToString
            LblJudge.Text = PsInfo.Judge.ToString
            If PsInfo.AlarmSw Then
                LblAlarm.Text = "する"
            Else
                LblAlarm.Text = "しない"
            End If
            LblClock.Text = PsInfo.Clock

        End If


        With PsInfo

            For index As Integer = 1 To .LogFileCount

                LblLogFileNo(index).Text = index.ToString
                With .LogFileInfo(index - 1)
                    LblStartDateTime(index).Text = .LogFileData.StartDateTime.ToString(LOGFILE_DATETIME_FORMAT)
                    ' A file with no records shows no end time, because its computed end would
                    ' fall before its start.
                    If (.LogFileData.LogDataCount > 0) Then
                        LblEndDateTime(index).Text = .LogFileData.EndDateTime.ToString(LOGFILE_DATETIME_FORMAT)
                    Else
                        LblEndDateTime(index).Text = ""
                    End If

                    LblLogDataCount(index).Text = .LogFileData.LogDataCount.ToString
                End With


                LblLogFileNo(index).ForeColor = Color.Black
                LblStartDateTime(index).ForeColor = Color.Black
                LblEndDateTime(index).ForeColor = Color.Black
                LblLogDataCount(index).ForeColor = Color.Black

                LblLogFileNo(index).BackColor = Color.White
                LblStartDateTime(index).BackColor = Color.White
                LblEndDateTime(index).BackColor = Color.White
                LblLogDataCount(index).BackColor = Color.White

            Next index

        End With


    End Sub

    Private Function Get_LogData_Start() As EnumCOMM_RESPONSE
        Dim iRes As EnumCOMM_RESPONSE
        Dim iStatus As Integer


        ' Set first, so that a re-entrant click on the download button processed by DoEvents
        ' during this function becomes a stop request. It is cleared again just before the
        ' function returns.
        LogDataGetFlag = True

        If (Usb_GetDeviceCount() = 0) Then
            DispMessage_Error_UsbDeviceNone()
            ' A missing device or a failed port setup is returned as COMM_RES_ERROR_NOTACCEPT, so
            ' the caller does not open the data form.
            iRes = EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT

        ElseIf Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then
            DispMessage_Error_UsbDeviceNone()
            iRes = EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT

        ElseIf Usb_SetConfig(baudrate:=enumUSB_CONFIG_BAUDRATE.BAUD_38400, _
                     parity:=enumUSB_CONFIG_PARITY.PARITY_NONE, _
                     databits:=enumUSB_CONFIG_DATA_BITS.DATA_8, _
                     stopbits:=enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then '38400bps
            DispMessage_Error_NoResponse()

            iRes = EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT

        Else

            With PnlProgress
                ' Resets the progress count and takes the bar's maximum from the selected file's
                ' record count. TmrTick then redraws the bar through Disp_Progress while the
                ' transfer runs.
                LogDataGetCount = 0
                LblMessage.Text = "ログデータを取得中・・・"
                PrgDataGetCount.Maximum = PsInfo.LogFileInfo(LogFileSelect - 1).LogFileData.LogDataCount

                .Visible = True
                TmrTick.Start()

                .BringToFront()

                ' Requests the whole log of file LogFileSelect, numbered from 1, as one string in
                ' LogReceiveData.
                iRes = Comm_RLG(LogFileSelect, LogReceiveData)

                Select Case iRes
                    Case EnumCOMM_RESPONSE.COMM_RES_OK
                        ' The status digit is at index 1 of the first field. On OK the bar is
                        ' shown full. On ERROR_SET the panel closes and the status value becomes
                        ' the result. Any other status leaves iRes at OK, so parsing still
                        ' follows.
                        iStatus = CInt(LogReceiveData.Split(",")(0).Substring(1, 1))

                        Select Case iStatus

                            Case EnumCOMM_RESPONSE.COMM_RES_OK

                                PrgDataGetCount.Value = PsInfo.LogFileInfo(LogFileSelect - 1).LogFileData.LogDataCount

                            Case EnumCOMM_RESPONSE.COMM_RES_ERROR_SET
                                TmrTick.Stop()
                                .Visible = False
                                DispMessage_Error_GetLog()

                                BtnGetLogData.Text = LABEL_GET_LOGDATA_START
                                iRes = CType(iStatus, EnumCOMM_RESPONSE)

                        End Select


                    ' Transport failures stop the transfer through Get_LogData_ErrorStop, which
                    ' sends NAK, drains the port and hides the panel. iRes keeps the failure code.
                    Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                        DispMessage_Error_CommTimeout()

                        Get_LogData_ErrorStop()
                        BtnGetLogData.Text = LABEL_GET_LOGDATA_START


                    Case EnumCOMM_RESPONSE.COMM_RES_ERROR_NOTACCEPT
                        '受信エラー
                        DispMessage_Error_CommIo()

                        Get_LogData_ErrorStop()

                        BtnGetLogData.Text = LABEL_GET_LOGDATA_START


                    Case Else

                        Get_LogData_ErrorStop()
                        BtnGetLogData.Text = LABEL_GET_LOGDATA_START

                End Select

                ' Only a transport OK whose status was not ERROR_SET reaches parsing.
                If iRes = EnumCOMM_RESPONSE.COMM_RES_OK Then

                    LblMessage.Text = "データ処理中・・・"
                    LblMessage.Update()
                    System.Windows.Forms.Application.DoEvents()

                    ' The maximum is set again from the LogFileInfo copy, which the row click took
                    ' from the same file as LogFileSelect.
                    PrgDataGetCount.Maximum = LogFileInfo.LogFileData.LogDataCount
                    iRes = CType(SetLogData(LogReceiveData), EnumCOMM_RESPONSE)

                    TmrTick.Stop()
                    .Visible = False


                    If iRes = EnumCOMM_RESPONSE.COMM_RES_CANCEL Then
                        DispMessage_Error_LogData()

                        iRes = EnumCOMM_RESPONSE.COMM_RES_ERROR_DATA
                    End If

                End If

            End With

        End If

        ' Closes the port on every path. After an error stop, Usb.DeviceClose has already run
        ' once.
        UsbModule.Usb_DeviceClose()

        LogDataGetFlag = False

        Return iRes

    End Function

    ''' <summary>
    ''' ユーザの停止要求による処理中止（正常終了処理）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Get_LogData_UserStop()

        ' Refresh paints the message at once, before the drain loop in Get_LogData_ErrorStop runs
        ' without DoEvents.
        LblMessage.Text = "取り込みを中止しています・・・"
        LblMessage.Refresh()

        ' A user stop reuses the error-stop sequence, then shows an information message instead of
        ' an error.
        Call Get_LogData_ErrorStop()

        DispMessage_Info_LogGetStop()

    End Sub

    ''' <summary>
    ''' エラーによる処理中止（異常終了処理)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Get_LogData_ErrorStop()
        Dim sData As String
        Dim iExistFlag As Integer

        ' NAK is sent first. The receive loop below then reads until Usb.Receive
        ' reports nothing left, so leftover reply bytes are discarded before the port closes.
        Usb.Send(ChrW(NAK))
        ' CommCancelFlag is shared with the communication routines. LogDataGetFlag is cleared so
        ' that the next button click starts a new download.
        CommCancelFlag = True

        LogDataGetFlag = False

        Do
            sData = ""
            iExistFlag = Usb.Receive(sData)

        Loop While iExistFlag > 0

        PnlProgress.Visible = False

        Usb.DeviceClose()

    End Sub

    Private Function SetLogData(ByVal dt As String) As Integer

        ' dtBasedT starts at the file's start time and moves on by the file's interval after each
        ' record, so record n is stamped start + n × interval.
        Dim dtBasedT As New Date(LogFileInfo.LogFileData.StartDateTime.Ticks)
        Dim sData() As String

        ' Reply layout: field 0 carries the status, followed by three fields per record. The last
        ' field carries four trailing characters, which are cut off before parsing.
        sData = dt.Split(",")
        Dim DataUb As Integer = UBound(sData)
        sData(DataUb) = sData(DataUb).Substring(0, Len(sData(DataUb)) - 4)

        Try
            LogDataGetCount = 0

            ' Each pass reads one record from fields index*3+1 to index*3+3. For example, 301
            ' fields give UBound 300, so indices 0 to 99 read fields 1 to 300.
            For index As Integer = 0 To (UBound(sData) / 3) - 1

                ' DoEvents lets TmrTick redraw the bar and lets a stop click be processed between
                ' records.
                Application.DoEvents()

                LogDataGetCount += 1

                With MeasureData(index)
                    .MeasureDateTime = dtBasedT
                    ' Each value is sent in tenths: a field of 253 becomes 25.3.
                    .DiffPress = CSng(sData(index * 3 + 1)) / 10
                    .Temp = CSng(sData(index * 3 + 2)) / 10
                    .Humi = CSng(sData(index * 3 + 3)) / 10

                    dtBasedT = dtBasedT.AddSeconds(LogFileInfo.LogFileData.LogInterval)

                    PrgDataGetCount.Value = LogDataGetCount

                End With

            Next

            Application.DoEvents()

            Return EnumCOMM_RESPONSE.COMM_RES_OK

        Catch ex As Exception

            ' Any exception, such as a non-numeric field or more records than MeasureData holds,
            ' returns -1, which the caller casts back to the enum.
            Return -1

        End Try


    End Function

#End Region

#Region "デバイスイベント"

    ''' <summary>
    ''' Looks up a member by name on this form's own type, first as a property and then as a field,
    ''' public or not. VB exposes WithEvents controls as properties, so designer controls are
    ''' normally found in the first step. Returns Nothing when neither lookup succeeds.
    ''' </summary>
    Public Function FindControlByFieldNames(ByVal name As String) As Object
        Dim f As Reflection.PropertyInfo = Me.GetType() _
             .GetProperty(name, _
                Reflection.BindingFlags.DeclaredOnly Or _
                Reflection.BindingFlags.Instance Or _
                Reflection.BindingFlags.Public Or _
                Reflection.BindingFlags.NonPublic _
            )
        If Not f Is Nothing Then _
            Return f.GetValue(Me, Nothing)
        Dim t As Reflection.FieldInfo = Me.GetType() _
             .GetField(name, _
                Reflection.BindingFlags.DeclaredOnly Or _
                Reflection.BindingFlags.Instance Or _
                Reflection.BindingFlags.Public Or _
                Reflection.BindingFlags.NonPublic _
            )
        If Not t Is Nothing Then _
            Return t.GetValue(Me)
        Return Nothing
    End Function

    ''' <summary>
    ''' Row-indexed access to the ten numbered labels of each column: LblLogFileNo(3) returns
    ''' LblLogFileNo_3. An index with no matching control gives Nothing.
    ''' </summary>
    Private Function LblLogFileNo(ByVal Index As Short) As Label

        Return CType(FindControlByFieldNames("LblLogFileNo_" & Index.ToString), Label)

    End Function

    Private Function LblStartDateTime(ByVal Index As Short) As Label

        Return CType(FindControlByFieldNames("LblStartDateTime_" & Index.ToString), Label)

    End Function

    Private Function LblEndDateTime(ByVal Index As Short) As Label

        Return CType(FindControlByFieldNames("LblEndDateTime_" & Index.ToString), Label)

    End Function

    Private Function LblLogDataCount(ByVal Index As Short) As Label

        Return CType(FindControlByFieldNames("LblLogDataCount_" & Index.ToString), Label)

    End Function

#End Region

#Region "USカラー"

    '===============================================================
    '   USボード
    '===============================================================
    Private Sub BtnExit_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.EnabledChanged

        ' Each title label follows its button's enabled state, so every enable or disable above
        ' also greys out or restores the title.
        LblExitTitle.Enabled = BtnExit.Enabled
    End Sub

    Private Sub BtnUSB_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnUsb.EnabledChanged

        LblUsbTitle.Enabled = BtnUsb.Enabled
    End Sub

    Private Sub BtnVersion_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnVersion.EnabledChanged

        LblVersionTitle.Enabled = BtnVersion.Enabled
    End Sub

    Private Sub BtnFileManage_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFileManage.EnabledChanged

        LblFileManageTitle.Enabled = BtnFileManage.Enabled
    End Sub

    Private Sub BtnCal_EnabledChanged(sender As Object, e As System.EventArgs) Handles BtnCal.EnabledChanged

        LblCalTitle.Enabled = BtnCal.Enabled
    End Sub

#End Region

#Region "ログデータ取得ボタン"

    '===============================================================
    '   ログデータ取得ボタン
    '===============================================================
    Private Sub BtnGetLogData_TextChanged(sender As Object, e As System.EventArgs) Handles BtnGetLogData.TextChanged
        ' The button image follows its text, so setting the start or stop label is what switches
        ' the icon. Any other text leaves the image unchanged.
        Select Case BtnGetLogData.Text

            Case LABEL_GET_LOGDATA_START
                BtnGetLogData.Image = My.Resources.imgStart

            Case LABEL_GET_LOGDATA_STOP
                BtnGetLogData.Image = My.Resources.imgStop

        End Select
    End Sub

#End Region

#Region "プログレスバー表示"

    Private Sub Disp_Progress()

        ' The count is capped at the bar's maximum before it is assigned, because
        ' ProgressBar.Value throws outside Minimum to Maximum. The label shows both numbers padded
        ' to five characters, for example "   42/  100".
        If PrgDataGetCount.Maximum < LogDataGetCount Then
            LogDataGetCount = PrgDataGetCount.Maximum
        End If

        PrgDataGetCount.Value = LogDataGetCount
        LblDataGetCount.Text = LogDataGetCount.ToString.PadLeft(5) & "/" & PrgDataGetCount.Maximum.ToString.PadLeft(5)


    End Sub

    Private Sub TmrTick_Tick(sender As System.Object, e As System.EventArgs) Handles TmrTick.Tick
        ' TmrTick is started in Get_LogData_Start while the progress panel is shown.
        Disp_Progress()
    End Sub

#End Region

    Private Sub UdLogInterval_ValueChanged(sender As System.Object, e As System.EventArgs)

        PsInfo.LogInterval = CInt(CboLogInterval.Text)

    End Sub

    Private Sub UdJudge_ValueChanged(sender As System.Object, e As System.EventArgs) Handles UdJudge.ValueChanged

        ' Keeps PsInfo.Judge in step with the spinner as it changes. The value is saved and sent
        ' to the device only when BtnSet is pressed.
        PsInfo.Judge = CSng(UdJudge.Value)

    End Sub

End Class
