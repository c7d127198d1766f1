''' <summary>FrmCal_Press from the main window's 校正 button, on the stand-in logger.</summary>
Public Class CalibrationTests
    Inherits ProgramTest

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own main window.
    ''' </summary>
    Private main As FrmMain

    Public Sub New()
        ' Sampling takes five seconds, the shortest time the form allows.
        SaveSetting("GALBEDEX", "SYSTEM", "PressSampleTime", "5")
        WriteDevice()
        main = StartMain()
        ' The messages are cleared so each test sees only the messages its own steps raise.
        Ui.Messages.Clear()
    End Sub

    ''' <summary>Opens calibration with that password; inCal runs in FrmCal_Press, which is closed
    ''' afterwards if it is still open, and file dialogs get fileName.</summary>
    Private Sub Calibrate(ByVal inCal As Action(Of FrmCal_Press), Optional ByVal password As String = "sst",
                          Optional ByVal fileName As String = Nothing)
        ' The handler routes each dialog by type. The calibration form gets inCal, a file dialog
        ' gets fileName, and any other dialog is taken as the password prompt.
        Ui.OnDialog = Sub(f)
                          If TypeOf f Is FrmCal_Press Then
                              inCal(CType(f, FrmCal_Press))
                              ' The form is closed only if inCal left it open, so tests that close
                              ' it through Cancel or OK do not close it twice.
                              If f.Visible Then f.Close()
                          ElseIf Dialogs.IsFileDialog(f) Then
                              Dialogs.AnswerFileDialog(f, fileName)
                          Else
                              ' Single throws unless the prompt has exactly one TextBox and one
                              ' button labelled OK.
                              f.Controls.OfType(Of TextBox)().Single().Text = password
                              f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                          End If
                      End Sub
        main.BtnCal.PerformClick()
    End Sub

    Private Shared Function Row(ByVal cal As FrmCal_Press, ByVal name As String, ByVal index As Integer) As Control
        ' Row controls are found by name in PnlSample. For example, "TxtPress" and 3 find
        ' TxtPress_3, and a missing name gives Nothing.
        Return cal.PnlSample.Controls(name & "_" & index)
    End Function

    ''' <summary>Types text into a box and moves the focus on, so that its Validating and Validated run.</summary>
    Private Shared Sub Type(ByVal box As Control, ByVal text As String, ByVal nextControl As Control)
        ' Setting Text alone raises no validation; the focus has to enter the box and then leave
        ' it.
        box.Focus()
        box.Text = text
        nextControl.Focus()
    End Sub

    ''' <summary>Types reference and measured values for the rows (measured values are typed after a
    ''' click on the 差圧測定値 title).</summary>
    Private Shared Sub EnterPoints(ByVal cal As FrmCal_Press, ByVal std() As String, ByVal measured() As String)
        ' Clicking the title makes the measured boxes editable, as shown at the read-only check
        ' below.
        Dialogs.Click(cal.LblMeasurePressTitle)
        For i As Integer = 1 To std.Length
            ' Each box is left by focusing the next one, so both the reference and the measured
            ' value are validated.
            Type(Row(cal, "TxtStdPress", i), std(i - 1), Row(cal, "TxtPress", i))
            Type(Row(cal, "TxtPress", i), measured(i - 1), cal.TxtMemo)
        Next
    End Sub

    <Fact>
    Public Sub PasswordGuardsCalibration()
        Dim opened As Boolean
        Calibrate(Sub(cal) opened = True, password:="abc")
        Assert.StartsWith("パスワードが間違っています。", Ui.Messages.Last())

        Ui.Messages.Clear()
        ' An empty password leaves exactly one message and the form unopened.
        Calibrate(Sub(cal) opened = True, password:="")
        Assert.Single(Ui.Messages)
        Assert.False(opened)

        Calibrate(Sub(cal) opened = True)
        Assert.True(opened)
    End Sub

    <Fact>
    Public Sub LineTypeEnablesItsRowsAndIsKeptWithTheSampleTime()
        Dim enabled As Boolean() = Nothing
        Calibrate(Sub(cal)
                      ' Index 2 enables rows 1 to 4, which is one more row than index 1 enables in
                      ' the tests below.
                      cal.CboLineType.SelectedIndex = 2
                      enabled = Enumerable.Range(1, 6).Select(Function(i) Row(cal, "BtnStartStop", i).Enabled AndAlso Row(cal, "TxtStdPress", i).Enabled).ToArray()
                      Type(cal.UdSampleTime, "20", cal.TxtMemo)
                  End Sub)
        Dim kept As Object() = Nothing
        ' Opening the form a second time reads back the combo text and the up-down value, showing
        ' both were stored and reloaded.
        Calibrate(Sub(cal) kept = {cal.CboLineType.Text, cal.UdSampleTime.Value})

        Assert.Equal({True, True, True, True, False, False}, enabled)
        Assert.Equal({"2", "20"}, {GetSetting("GALBEDEX", "SYSTEM", "LineType"), GetSetting("GALBEDEX", "SYSTEM", "PressSampleTime")})
        Assert.Equal({"2点折れ線", 20D}, kept)
    End Sub

    <Fact>
    Public Sub ZeroAdjustmentZeroesTheLogger()
        Dim disabled As Boolean
        Calibrate(Sub(cal)
                      cal.BtnZeroOffset.PerformClick()
                      disabled = Not cal.BtnZeroOffset.Enabled
                  End Sub)

        ' The first message is skipped, and each remaining message is compared on its first line
        ' only, cut at the carriage return.
        Assert.Equal({"ゼロ調整と補正係数の初期化を行います。", "ゼロ調整が終了しました。"}, Ui.Messages.Skip(1).Select(Function(m) m.Split(ChrW(13))(0)))
        Assert.True(disabled)
        ' The stub's ZOF copies pressure into zero. The sampling test shows a pressure of 12.5,
        ' since zero 2.5 gives a reading of 10.0.
        Assert.Equal("12.5", DeviceValue("zero"))
        ' Closing the form with Close leaves the logger in adjustment mode.
        Assert.True(Belvonia.Adjusting)
    End Sub

    <Fact>
    Public Sub CancelLeavesAdjustmentAndCloses()
        Dim keptOpen As Boolean, closed As Boolean
        Calibrate(Sub(cal)
                      cal.BtnZeroOffset.PerformClick()
                      ' Each queued reply answers the confirmation that the next Cancel click
                      ' raises. No keeps the form open and adjustment on, while Yes closes the
                      ' form and ends adjustment.
                      Ui.Replies.Enqueue(DialogResult.No)
                      cal.BtnCancel.PerformClick()
                      keptOpen = cal.Visible AndAlso Belvonia.Adjusting
                      Ui.Replies.Enqueue(DialogResult.Yes)
                      cal.BtnCancel.PerformClick()
                      closed = Not cal.Visible
                  End Sub)

        Assert.True(keptOpen)
        Assert.True(closed)
        Assert.False(Belvonia.Adjusting)
    End Sub

    <Fact>
    Public Sub SamplingShowsTheAverageReading()
        ' The memory file is edited before the form opens because the stub reads it only when the
        ' device is opened.
        File.WriteAllText(DeviceFile, File.ReadAllText(DeviceFile).Replace("zero=0", "zero=2.5"))
        Dim shown As String = "", color As Color
        Calibrate(Sub(cal)
                      ' A No reply is queued for the question that the start click raises.
                      Ui.Replies.Enqueue(DialogResult.No)
                      CType(Row(cal, "BtnStartStop", 1), Button).PerformClick()
                      shown = Row(cal, "TxtPress", 1).Text
                      color = Row(cal, "lblPointNo", 1).BackColor
                  End Sub)

        ' The stub's RMP gives (12.5 − 2.5) × 10 = 100 tenths, which the form shows as 10.0, and
        ' the point label turns green.
        Assert.Equal("10.0", shown)
        Assert.Equal(Color.LightGreen, color)
    End Sub

    <Fact>
    Public Sub SamplingStopsOnStopOrWithoutTheLogger()
        Dim messages As New List(Of String)
        ' The second click, one second in, stops sampling. Finishing under 4 seconds shows it
        ' ended before the 5-second sample time.
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Calibrate(Sub(cal)
                      Dim start As Button = CType(Row(cal, "BtnStartStop", 1), Button)
                      Ui.Replies.Enqueue(DialogResult.No)
                      Ui.After(1000, Sub() start.PerformClick())
                      start.PerformClick()
                      messages.Add(cal.LblMessage.Text)
                      ' With the memory file gone, the stub's FT_Write and FT_GetQueueStatus
                      ' return FT_IO_ERROR, so the next start fails.
                      File.Delete(DeviceFile)
                      start.PerformClick()
                      messages.Add(cal.LblMessage.Text)
                  End Sub)

        Assert.InRange(watch.Elapsed.TotalSeconds, 0, 4)
        Assert.Contains("サンプリングを停止しました。", Ui.Messages)
        Assert.StartsWith("BELVONIA-1が接続されていません。", Ui.Messages.Last())
        ' The label reads 中止 after a stop, while the message box reads 停止.
        Assert.Equal({"サンプリングを中止しました。", "通信エラー"}, messages)
    End Sub

    <Fact>
    Public Sub TitleClickLetsMeasuredValuesBeTypedAndNewSampleClearsThem()
        Dim readOnlyBefore As Boolean, readOnlyAfter As Boolean(), cleared As String = Nothing
        Calibrate(Sub(cal)
                      readOnlyBefore = CType(Row(cal, "TxtPress", 1), TextBox).ReadOnly
                      Dialogs.Click(cal.LblMeasurePressTitle)
                      ' After the title click, row 1 is editable but row 3 stays read-only under
                      ' the line type in use.
                      readOnlyAfter = {CType(Row(cal, "TxtPress", 1), TextBox).ReadOnly, CType(Row(cal, "TxtPress", 3), TextBox).ReadOnly}
                      Type(Row(cal, "TxtPress", 1), "3.5", cal.TxtMemo)
                      Ui.Replies.Enqueue(DialogResult.Yes)
                      ' The new-sample button, answered Yes, clears the typed measured values.
                      cal.BtnNewSample.PerformClick()
                      cleared = Row(cal, "TxtPress", 1).Text
                  End Sub)

        Assert.True(readOnlyBefore)
        Assert.Equal({False, True}, readOnlyAfter)
        Assert.Equal("", cleared)
    End Sub

    <Fact>
    Public Sub CalculateGivesEachSegmentsCoefficients()
        Dim result As String = Nothing
        Calibrate(Sub(cal)
                      cal.CboLineType.SelectedIndex = 1
                      ' Each segment gets a = Δreference / Δmeasured and b = reference − a ×
                      ' measured. Points (2,0), (50,50) and (96,100) give a1 = 50/48, b1 = 0 − a1
                      ' × 2, a2 = 50/46 and b2 = 50 − a2 × 50. P is each segment's upper
                      ' reference.
                      EnterPoints(cal, {"0", "50", "100"}, {"2", "50", "96"})
                      cal.BtnCal.PerformClick()
                      result = cal.TxtPressCoefs.Text
                  End Sub)

        Dim a1 As Single = 50.0F / 48.0F, a2 As Single = 50.0F / 46.0F
        Assert.Contains(String.Join(vbCrLf, "圧力係数", "a1," & a1, "b1," & (0 - a1 * 2.0F), "P1,50.0Pa",
                                    "a2," & a2, "b2," & (50.0F - a2 * 50.0F), "P2,100.0Pa"), result)
        ' No messages after the first means the calculation raised no warning.
        Assert.Empty(Ui.Messages.Skip(1))
    End Sub

    <Fact>
    Public Sub CalculateRefusesUnsampledRowsAndFallingReferences()
        Dim results As New List(Of String)
        Calibrate(Sub(cal)
                      ' Calculating before any row has values gives the unsampled-points message.
                      cal.BtnCal.PerformClick()
                      ' A reference that falls from 50 to 0 is refused.
                      EnterPoints(cal, {"50", "0"}, {"50", "2"})
                      cal.BtnCal.PerformClick()
                      results.Add(cal.TxtPressCoefs.Text)
                      ' A smaller reference within the same whole number, then a third row left blank.
                      EnterPoints(cal, {"10.4", "10.2"}, {"2", "98"})
                      cal.BtnCal.PerformClick()
                      EnterPoints(cal, {"0", "50"}, {"2", "50"})
                      ' Switching to index 1 adds row 3 with its reference left empty.
                      cal.CboLineType.SelectedIndex = 1
                      Type(Row(cal, "TxtPress", 3), "96", cal.TxtMemo)
                      cal.BtnCal.PerformClick()
                      results.Add(cal.TxtPressCoefs.Text)
                  End Sub)

        Assert.Equal({"サンプリングを行なっていないポイントがあります。", "基準圧力が正順に設定されていません。",
                      "基準圧力が正順に設定されていません。", "基準圧力が正順に設定されていません。"},
                     Ui.Messages.Skip(1).Select(Function(m) m.Split(ChrW(13))(0)))
        ' The coefficient box stays empty after each refusal.
        Assert.Equal({"", ""}, results)
    End Sub

    <Fact>
    Public Sub FileSaveWritesTheResultsOrSaysCancelled()
        ' The first run saves to a named path. The second run passes Nothing to the file dialog
        ' and ends with the cancel message.
        Dim saved As String = Path.Combine(Work, "cal.csv")
        Calibrate(Sub(cal)
                      EnterPoints(cal, {"0", "100"}, {"2", "98"})
                      cal.BtnCal.PerformClick()
                      cal.BtnFileSave.PerformClick()
                  End Sub, fileName:=saved)
        ' Between the two runs, both the module's folder and the stored setting equal Work.
        Dim folders() As String = {modData.DataSaveFolder, GetSetting("GALBEDEX", "SYSTEM", "DataSaveFolder")}
        Calibrate(Sub(cal)
                      EnterPoints(cal, {"0", "100"}, {"2", "98"})
                      cal.BtnCal.PerformClick()
                      cal.BtnFileSave.PerformClick()
                  End Sub)

        Assert.Contains("校正データを保存しました。", Ui.Messages)
        Assert.Equal("ファイル保存をキャンセルしました。", Ui.Messages.Last())
        Dim lines() As String = File.ReadAllLines(saved, System.Text.Encoding.Default)
        ' Each point is written with one decimal, one row per point, under the header.
        Assert.Equal({"基準圧力[Pa],差圧測定値[Pa]", "0.0,2.0", "100.0,98.0"}, lines.SkipWhile(Function(l) l <> "基準圧力[Pa],差圧測定値[Pa]").Take(3))
        ' With two points there is one segment, whose upper reference is 100.0.
        Assert.Contains("P1,100.0Pa", lines)
        Assert.Equal({Work, Work}, folders)
    End Sub

    <Fact>
    Public Sub SetWritesTheCoefficientsToTheLogger()
        Dim cancelEnabled As Boolean = True
        Calibrate(Sub(cal)
                      cal.BtnZeroOffset.PerformClick()
                      EnterPoints(cal, {"0", "100"}, {"2", "98"})
                      cal.BtnCal.PerformClick()
                      ' Set writes the coefficients to the logger. Afterwards Cancel is disabled
                      ' and adjustment mode has ended.
                      cal.BtnSet.PerformClick()
                      cancelEnabled = cal.BtnCancel.Enabled
                  End Sub)

        Assert.Contains("設定結果：OK", Ui.Messages.Last())
        Assert.False(cancelEnabled)
        Assert.False(Belvonia.Adjusting)
        Dim coefs() As String = DeviceValue("coefs").Split(","c)
        Assert.Equal({"0", " 1000"}, coefs.Take(2))
        ' The third and fourth fields hold a1 = 100/96 and b1 = 0 − a1 × 2 as hex-encoded Singles,
        ' from the points (2,0) and (98,100).
        Assert.Equal(100.0F / 96.0F, modConvert.GetSingleFromHexString(coefs(2)))
        Assert.Equal(0 - 100.0F / 96.0F * 2.0F, modConvert.GetSingleFromHexString(coefs(3)))
        Assert.Equal(16, coefs.Length)
    End Sub

    <Fact>
    Public Sub OkKeepsTheOperatorsForTheNextCalibration()
        Calibrate(Sub(cal)
                      ' The operator typed here is stored as Operator1 and LastOperator by OK. The
                      ' next opening offers that one name and preselects it.
                      Type(cal.CboOperatorName, "田中", cal.TxtMemo)
                      EnterPoints(cal, {"0", "100"}, {"2", "98"})
                      cal.BtnCal.PerformClick()
                      cal.BtnOK.PerformClick()
                  End Sub)
        Dim offered As Object() = Nothing
        Calibrate(Sub(cal) offered = {cal.CboOperatorName.Items.Count, cal.CboOperatorName.Text})

        Assert.Equal({"田中", "田中"}, {GetSetting("GALBEDEX", "SYSTEM", "Operator1"), GetSetting("GALBEDEX", "SYSTEM", "LastOperator")})
        Assert.Equal({1, "田中"}, offered)
    End Sub

End Class
