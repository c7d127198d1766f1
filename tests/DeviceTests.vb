''' <summary>The main window's device jobs, through the stand-in driver and logger.</summary>
Public Class DeviceTests
    Inherits ProgramTest

    ''' <summary>
    ''' Compared with StartsWith because the message box text may carry more after this first
    ''' sentence.
    ''' </summary>
    Private Const NOT_CONNECTED As String = "BELVONIA-1が接続されていません。"

    <Fact>
    Public Sub UsbListsTheConverterOrDeviceNotFound()
        ' The device file named by BELVONIA_DEVICE is written here with two logs and logging off,
        ' and deleting it later plays the part of an unplugged converter.
        WriteDevice()
        Dim main As FrmMain = StartMain()
        Dim shown As New List(Of String)
        ' Each non-message-box modal form reaches this handler; closing it lets PerformClick
        ' return, so shown holds one text per click, in click order.
        Ui.OnDialog = Sub(f)
                          shown.Add(CType(f, FrmUsbConnect).txtUsb.Text)
                          f.Close()
                      End Sub

        main.BtnUSB.PerformClick()
        ' With the device file gone, the second click must take the not-found path.
        File.Delete(DeviceFile)
        main.BtnUSB.PerformClick()

        ' One converter is listed, numbered from 1, and the line ends with CRLF.
        Assert.Equal("1：COMM-01" & vbCrLf, shown(0))
        Assert.Contains("""DEVICE NOT FOUND""", shown(1))
    End Sub

    <Fact>
    Public Sub GetInfoShowsTheLoggerAndItsLogFiles()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        ' Cleared so that messages from start-up, such as the empty-registry ones, don't count;
        ' Assert.Empty then proves that GetInfo raised no box.
        Ui.Messages.Clear()

        main.BtnGetInfo.PerformClick()

        Assert.Empty(Ui.Messages)
        Assert.Equal("V1.04", main.LblVersion.Text)
        Assert.Equal("2", main.LblLogFileCount.Text)
        Assert.Equal("5", main.LblLogInterval.Text)
        ' The device file holds judge=10, but the label shows -10. The sign is flipped between
        ' logger and window, and SetWritesTheBoxesToLoggerAndRegistry checks the reverse
        ' direction.
        Assert.Equal("-10", main.LblJudge.Text)
        Assert.Equal("する", main.LblAlarm.Text)
        ' clock=0 in the device file means no offset, so the shown logger time must be within 3 s
        ' of the PC clock.
        Assert.InRange((Date.Parse(main.LblClock.Text) - Now).TotalSeconds, -3, 3)
        ' Log 1 has header interval 5 and 3 records, so its end is 10:00:00 + 5 × (3 − 1) =
        ' 10:00:10; log 2 uses 10 × (2 − 1) for 09:30:10.
        Assert.Equal({"1", "2024年05月01日 10時00分00秒", "2024年05月01日 10時00分10秒", "3"},
                     {main.LblLogFileNo_1.Text, main.LblStartDateTime_1.Text, main.LblEndDateTime_1.Text, main.LblLogDataCount_1.Text})
        Assert.Equal({"2", "2024年05月02日 09時30分00秒", "2024年05月02日 09時30分10秒", "2"},
                     {main.LblLogFileNo_2.Text, main.LblStartDateTime_2.Text, main.LblEndDateTime_2.Text, main.LblLogDataCount_2.Text})
        ' Only two logs exist, so the third row stays blank.
        Assert.Equal("", main.LblLogFileNo_3.Text)

        File.Delete(DeviceFile)
        main.BtnGetInfo.PerformClick()
        Assert.StartsWith(NOT_CONNECTED, Ui.Messages.Single())
        Assert.Equal("", main.LblVersion.Text)
    End Sub

    <Fact>
    Public Sub SetWritesTheBoxesToLoggerAndRegistry()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        Ui.Messages.Clear()
        main.CboLogInterval.Text = "60"
        main.UdJudge.Value = -20
        main.ChkAlarmSw.Checked = False

        main.BtnSet.PerformClick()

        Assert.Equal("設定しました。", Ui.Messages.Single())
        ' The UI value -20 reaches the logger as 20 and the unchecked alarm as 0, while the
        ' registry keeps the window's own forms, -20 and False.
        Assert.Equal({"60", "20", "0"}, {DeviceValue("interval"), DeviceValue("judge"), DeviceValue("alarm")})
        Assert.Equal({"60", "-20", "False"}, {GetSetting("GALBEDEX", "SYSTEM", "LogInterval"),
                                              GetSetting("GALBEDEX", "SYSTEM", "Judge"), GetSetting("GALBEDEX", "SYSTEM", "AlarmSW")})
    End Sub

    <Fact>
    Public Sub SetWhileLoggingIsRefused()
        WriteDevice(logging:=1)
        Dim main As FrmMain = StartMain()
        Ui.Messages.Clear()
        main.CboLogInterval.Text = "60"

        main.BtnSet.PerformClick()

        Assert.StartsWith("ロギング中のため、設定できません。", Ui.Messages.Single())
        ' Interval is still 5, so the refusal came before anything was written to the logger.
        Assert.Equal("5", DeviceValue("interval"))
    End Sub

    <Fact>
    Public Sub WhileLoggingClockEraseAndDownloadAreRefused()
        WriteDevice(logging:=1)
        Dim main As FrmMain = StartMain()
        ' Fills the log rows so that row 1 can be chosen for the download attempt.
        main.BtnGetInfo.PerformClick()
        Dim before As String = File.ReadAllText(DeviceFile)
        Dim opened As Form = Nothing
        ' The handler only records the form and never closes it, so any FrmLogData opened by the
        ' download would show up in opened.
        Ui.OnDialog = Sub(f) opened = f
        Ui.Messages.Clear()

        main.BtnSetClock.PerformClick()
        ' Yes is queued so that a confirmation, if one is shown, cannot be what stops the erase.
        Ui.Replies.Enqueue(DialogResult.Yes)
        main.BtnLogErase.PerformClick()
        Dialogs.Click(main.LblLogFileNo_1)
        main.BtnGetLogData.PerformClick()

        ' Only the first line of each refusal, up to the first CR, is compared, and the order must
        ' be clock, then erase, then download.
        Assert.Equal({"ロギング中のため、時刻設定できません。", "ロギング中のため、消去できません。", "ロギング中のため、ログデータを取得できません。"},
                     Ui.Messages.Where(Function(m) m.StartsWith("ロギング中")).Select(Function(m) m.Split(ChrW(13))(0)))
        Assert.Equal(before, File.ReadAllText(DeviceFile))
        Assert.Null(opened)
    End Sub

    <Fact>
    Public Sub SetClockBringsTheLoggerToThePcTime()
        WriteDevice()
        File.WriteAllText(DeviceFile, File.ReadAllText(DeviceFile).Replace("clock=0", "clock=-86400"))
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()
        Assert.InRange((Date.Parse(main.LblClock.Text) - Now).TotalDays, -1.1, -0.9)
        Ui.Messages.Clear()

        main.BtnSetClock.PerformClick()

        Assert.Equal("時刻を合わせました。", Ui.Messages.Single())
        Assert.InRange((Date.Parse(main.LblClock.Text) - Now).TotalSeconds, -3, 3)
        ' After the set, the stored offset is back within ±2 s of zero.
        Assert.InRange(CInt(DeviceValue("clock")), -2, 2)

        ' The converter pulled after the clock is set: reading it back fails and gives up after three tries.
        Ui.Messages.Clear()
        ' Once fires when the first message box has been collected, and deletes the device file at
        ' that point.
        Ui.Once(Function() Ui.Messages.Count > 0, Sub() File.Delete(DeviceFile))
        ' Restores the device file 3000 ms later; pending actions run only from the Dialogs timer
        ' while a message loop is pumping.
        Ui.After(3000, Sub() WriteDevice())
        main.BtnSetClock.PerformClick()
        ' Last is used because the message that triggered the deletion comes before the give-up
        ' message.
        Assert.StartsWith("応答がありませんでした。", Ui.Messages.Last())
    End Sub

    <Fact>
    Public Sub EraseAsksAndYesErasesEveryLogFile()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()
        Dim before As String = File.ReadAllText(DeviceFile)

        ' No to the confirmation must leave the device file byte-for-byte unchanged and the count
        ' label at 2.
        Ui.Replies.Enqueue(DialogResult.No)
        main.BtnLogErase.PerformClick()
        Assert.Equal(before, File.ReadAllText(DeviceFile))
        Assert.Equal("2", main.LblLogFileCount.Text)

        Ui.Messages.Clear()
        Ui.Replies.Enqueue(DialogResult.Yes)
        main.BtnLogErase.PerformClick()
        Assert.Contains("ログファイルを消去しました。", Ui.Messages)
        ' Erasing removes every log= header line from the device file.
        Assert.DoesNotContain(File.ReadAllLines(DeviceFile), Function(l) l.StartsWith("log="))
        Assert.Equal("0", main.LblLogFileCount.Text)
        Assert.Equal("", main.LblStartDateTime_1.Text)
    End Sub

    <Fact>
    Public Sub GetLogDataDownloadsTheChosenLogAndOpensIt()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()
        Dim opened As Form = Nothing
        ' Yes is queued before Close because closing an unsaved FrmLogData asks a question, as
        ' LogDataTests shows.
        Ui.OnDialog = Sub(f)
                          opened = f
                          Ui.Replies.Enqueue(DialogResult.Yes)
                          f.Close()
                      End Sub

        ' Any label of a row selects its log; here the start-date label picks log 2.
        Dialogs.Click(main.LblStartDateTime_2)
        main.BtnGetLogData.PerformClick()

        Assert.IsType(Of FrmLogData)(opened)
        ' Record times step by log 2's header interval of 10 s: 09:30:00, then 09:30:10.
        Assert.Equal({#5/2/2024 9:30:00 AM#, #5/2/2024 9:30:10 AM#}, modData.MeasureData.Select(Function(m) m.MeasureDateTime))
        Assert.Equal({-1.0F, -2.4F}, modData.MeasureData.Select(Function(m) m.DiffPress))
        Assert.Equal({19.8F, 19.9F}, modData.MeasureData.Select(Function(m) m.Temp))
        Assert.Equal({50.3F, 50.1F}, modData.MeasureData.Select(Function(m) m.Humi))
    End Sub

    <Fact>
    Public Sub StopDuringALongTransferStopsIt()
        ' A single log of 4000 records, so the transfer is still running when the second click
        ' comes 500 ms later.
        WriteDevice(logs:="log=2024/05/01 10:00:00,5,10" & vbLf & String.Join(vbLf, Enumerable.Repeat("-3.2,21.5,45.0", 4000)))
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()
        Dim opened As Form = Nothing
        Ui.OnDialog = Sub(f) opened = f
        Ui.Messages.Clear()
        Dialogs.Click(main.LblLogFileNo_1)
        ' A second click on the same button while the transfer runs acts as stop.
        Ui.After(500, Sub() main.BtnGetLogData.PerformClick())
        Dim watch As Stopwatch = Stopwatch.StartNew()

        ' Blocks until the transfer ends; the Dialogs timer can only act inside it if the download
        ' keeps pumping messages.
        main.BtnGetLogData.PerformClick()

        Assert.InRange(watch.Elapsed.TotalSeconds, 0, 5)
        Assert.Contains("取り込みを中止しました。", Ui.Messages)
        Assert.Null(opened)
        ' After the stop, the button caption is back to its idle text.
        Assert.Equal("取得開始", main.BtnGetLogData.Text)
    End Sub

End Class
