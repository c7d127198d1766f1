''' <summary>FrmLogData after a download from the main window.</summary>
Public Class LogDataTests
    Inherits ProgramTest

    ''' <summary>
    ''' The question that closing a FrmLogData without saving asks.
    ''' </summary>
    Private Const NOT_SAVED As String = "読み込んだデータをファイルに保存していません。"

    ''' <summary>Downloads the log of that row from the stand-in logger; inLogData runs in FrmLogData,
    ''' and file dialogs get fileName.</summary>
    Private Sub Download(ByVal main As FrmMain, ByVal row As Label, ByVal inLogData As Action(Of FrmLogData),
                         Optional ByVal fileName As String = Nothing)
        ' File dialogs get fileName, where Nothing cancels them; every other modal form is taken
        ' to be FrmLogData.
        Ui.OnDialog = Sub(f)
                          If Dialogs.IsFileDialog(f) Then
                              Dialogs.AnswerFileDialog(f, fileName)
                          Else
                              inLogData(CType(f, FrmLogData))
                          End If
                      End Sub
        ' Labels have no PerformClick, so Dialogs.Click raises Click to select the row; the next
        ' click blocks until FrmLogData closes.
        Dialogs.Click(row)
        main.BtnGetLogData.PerformClick()
    End Sub

    <Fact>
    Public Sub SaveWritesADataFileThatReadsBack()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()
        Dim saved As String = Path.Combine(Work, "log1" & modConst.DATA_FILE_EXT)

        Download(main, main.LblLogFileNo_1, Sub(data)
                                                data.TxtMeasureLocation.Text = "2F 会議室"
                                                data.TxtPerson.Text = "山田"
                                                data.TxtComment.Text = "一行目" & vbCrLf & "二行目"
                                                data.BtnSave.PerformClick()
                                                data.BtnClose.PerformClick()
                                            End Sub, saved)

        Assert.Contains("ログデータを保存しました。", Ui.Messages)
        Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith(NOT_SAVED))
        ' Cleared so that the values checked below can only come from reading the saved file.
        modData.MeasureData = Nothing
        ' Get_LogData returns 0 on a successful read.
        Assert.Equal(0, modLogDataFile.Get_LogData(saved))
        With modData.LogFileInfo
            Assert.Equal({"2F 会議室", "山田"}, {.MeasureLocation, .Person})
            ' The two-line comment, joined by CRLF in the box, comes back as two entries.
            Assert.Equal({"一行目", "二行目"}, .Comment)
            Assert.Equal({#5/1/2024 10:00:00 AM#, #5/1/2024 10:00:10 AM#}, {.LogFileData.StartDateTime, .LogFileData.EndDateTime})
            ' These are log 1's header values, with judge 10 stored as -10, and its 3 records.
            Assert.Equal({5.0F, -10.0F, 3.0F}, {.LogFileData.LogInterval, .LogFileData.Judge, .LogFileData.LogDataCount})
        End With
        Assert.Equal({-3.2F, -4.1F, -12.5F}, modData.MeasureData.Select(Function(m) m.DiffPress))
        Assert.Equal({21.5F, 21.6F, 21.6F}, modData.MeasureData.Select(Function(m) m.Temp))
        Assert.Equal({45.0F, 45.2F, 45.1F}, modData.MeasureData.Select(Function(m) m.Humi))
        ' The third record is at start + 2 × 5 s = 10:00:10.
        Assert.Equal(#5/1/2024 10:00:10 AM#, modData.MeasureData(2).MeasureDateTime)

        Dim person As String = Nothing
        Download(main, main.LblLogFileNo_2, Sub(data)
                                                person = data.TxtPerson.Text
                                                Ui.Replies.Enqueue(DialogResult.Yes)
                                                data.Close()
                                            End Sub)
        ' The second download's form shows the person entered for the first one.
        Assert.Equal("山田", person)
    End Sub

    <Fact>
    Public Sub ClosingUnsavedAsksAndNoKeepsItOpen()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()
        Dim keptOpen As Boolean

        ' No to the unsaved question must keep the form open; the Yes that follows lets it close,
        ' so the question is asked twice.
        Download(main, main.LblLogFileNo_1, Sub(data)
                                                Ui.Replies.Enqueue(DialogResult.No)
                                                data.BtnClose.PerformClick()
                                                keptOpen = data.Visible
                                                Ui.Replies.Enqueue(DialogResult.Yes)
                                                data.Close()
                                            End Sub)

        Assert.True(keptOpen)
        Assert.Equal(2, Ui.Messages.Where(Function(m) m.StartsWith(NOT_SAVED)).Count())
    End Sub

    <Fact>
    Public Sub CancelInTheSaveDialogSavesNothing()
        WriteDevice()
        Dim main As FrmMain = StartMain()
        main.BtnGetInfo.PerformClick()

        Download(main, main.LblLogFileNo_1, Sub(data)
                                                ' With fileName left as Nothing, the save dialog is
                                                ' cancelled.
                                                data.BtnSave.PerformClick()
                                                Ui.Replies.Enqueue(DialogResult.Yes)
                                                data.Close()
                                            End Sub)

        Assert.Contains("ファイル保存をキャンセルしました。", Ui.Messages)
        Assert.Contains(Ui.Messages, Function(m) m.StartsWith(NOT_SAVED))
        ' No data file was written anywhere under the work folder.
        Assert.Empty(Directory.GetFiles(Work, "*" & modConst.DATA_FILE_EXT, SearchOption.AllDirectories))
    End Sub

End Class
