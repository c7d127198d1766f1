Imports System.Text

''' <summary>FrmFilemanage from the main window's ファイル管理 button, over data files saved by the program.</summary>
Public Class FileManageTests
    Inherits ProgramTest

    ''' <summary>
    ''' The folder where Save_LogData files are written and where the file manager lists them.
    ''' </summary>
    Private ReadOnly DataFolder As String = Path.Combine(Work, modConst.DATA_SAVE_FOLDER)

    ''' <summary>Saves a data file with Save_LogData: records of pressure p, starting at start, 5 s apart.</summary>
    Private Sub SaveDataFile(ByVal start As Date, ParamArray ByVal p() As Single)
        Dim info As New modUserType.LogFileInfo_t With {.MeasureLocation = "A棟", .Person = "佐藤", .Comment = {"備考1"}}
        ' EndDateTime is start + 5 × (n − 1); for example, three values from 09:30:00 end at
        ' 09:30:10.
        info.LogFileData = New modUserType.LogFileDataInfo_t With {.StartDateTime = start, .EndDateTime = start.AddSeconds(5 * (p.Length - 1)),
                                                                   .LogInterval = 5, .Judge = -10, .LogDataCount = p.Length}
        Dim records() As modUserType.MeasureData_t = p.Select(Function(v) New modUserType.MeasureData_t With {.DiffPress = v, .Temp = 20.5F, .Humi = 40}).ToArray()
        ' The file name is the start time as yyyyMMddHHmmss plus the data extension, such as
        ' 20240502093000.belvonia.
        modLogDataFile.Save_LogData(Path.Combine(DataFolder, start.ToString("yyyyMMddHHmmss") & modConst.DATA_FILE_EXT), info, records)
    End Sub

    ''' <summary>Opens the file manager from the main window; inManager runs in it.</summary>
    Private Sub Manage(ByVal inManager As Action(Of FrmFilemanage), Optional ByVal inOther As Action(Of Form) = Nothing)
        Dim main As FrmMain = StartMain()
        SaveDataFile(#5/1/2024 10:00:00 AM#, -3.2F, -4.1F)
        SaveDataFile(#5/2/2024 9:30:00 AM#, -1.0F, -2.4F, -0.7F)
        ' Drops start-up messages so each test counts only what the file manager raised.
        Ui.Messages.Clear()
        Ui.OnDialog = Sub(f)
                          If TypeOf f Is FrmFilemanage Then
                              inManager(CType(f, FrmFilemanage))
                              f.Close()
                          Else
                              inOther(f)
                          End If
                      End Sub
        main.BtnFileManage.PerformClick()
    End Sub

    <Fact>
    Public Sub OpenShowsTheChosenFileInLogData()
        Dim listed As String() = Nothing
        Dim shown As String() = Nothing
        Dim rows As Integer
        Manage(Sub(manager)
                   listed = manager.LstDataFile.Items.Cast(Of String)().ToArray()
                   manager.LstDataFile.SelectedIndex = 1
                   manager.BtnOpen.PerformClick()
               End Sub,
               Sub(data)
                   With CType(data, FrmLogData)
                       shown = {.LblStartDateTime.Text, .LblEndDateTime.Text, .LblLogDataCount.Text, .TxtMeasureLocation.Text, .TxtPerson.Text, .TxtComment.Text}
                       rows = .DgvLogData.Rows.Count
                       ' Closing FrmLogData returns control to the manager's Open click.
                       .BtnClose.PerformClick()
                   End With
               End Sub)

        Assert.Equal({"20240501100000.belvonia", "20240502093000.belvonia"}, listed)
        Assert.Equal({"2024年05月02日 09時30分00秒", "2024年05月02日 09時30分10秒", "3", "A棟", "佐藤", "備考1"}, shown)
        Assert.Equal(3, rows)
        ' Opening a file also leaves its name and the main window as graph parent in the shared
        ' modData state.
        Assert.Equal("20240502093000.belvonia", modData.LogFileInfo.FileName)
        Assert.Equal(UserDefine.enumFORM.FORM_MAIN, modData.GraphParentForm)
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub OpeningAFileThatIsNotADataFileGivesTheError()
        Dim opened As Form = Nothing
        Directory.CreateDirectory(DataFolder)
        ' The file has the data extension but not data content, so it is listed yet cannot be
        ' read.
        File.WriteAllText(Path.Combine(DataFolder, "memo.belvonia"), "memo")

        Manage(Sub(manager)
                   manager.LstDataFile.SelectedItem = "memo.belvonia"
                   manager.BtnOpen.PerformClick()
               End Sub, Sub(f) opened = f)

        Assert.StartsWith("データに無効な値が含まれています。", Ui.Messages.Single())
        ' A read failure must not open FrmLogData.
        Assert.Null(opened)
    End Sub

    <Fact>
    Public Sub DeleteAsksAndYesRemovesTheFile()
        Dim counts As New List(Of Integer)
        Manage(Sub(manager)
                   manager.BtnDelete.PerformClick()
                   manager.LstDataFile.SelectedIndex = 0
                   Ui.Replies.Enqueue(DialogResult.No)
                   manager.BtnDelete.PerformClick()
                   counts.Add(manager.LstDataFile.Items.Count)
                   Ui.Replies.Enqueue(DialogResult.Yes)
                   manager.BtnDelete.PerformClick()
                   counts.Add(manager.LstDataFile.Items.Count)
               End Sub)

        Assert.Equal(2, Ui.Messages.Count)
        ' No keeps both entries; Yes drops one.
        Assert.Equal({2, 1}, counts)
        ' Index 0 was the 05/01 file, so only the 05/02 file remains on disk.
        Assert.Equal({"20240502093000.belvonia"}, Directory.GetFiles(DataFolder).Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub CsvWritesEachRecordWithItsDateAndTime()
        Dim csv As String = Path.Combine(Work, "out.csv")
        Manage(Sub(manager)
                   manager.LstDataFile.SelectedIndex = 0
                   manager.BtnCsv.PerformClick()
               End Sub, Sub(f) Dialogs.AnswerFileDialog(f, csv))

        Assert.Equal("CSVファイルへの変換が終了しました。", Ui.Messages.Single())
        ' The CSV folder is created even though the file itself goes to the chosen path.
        Assert.True(Directory.Exists(Path.Combine(Work, modConst.CSV_SAVE_FOLDER)))
        ' The CSV is read back as Shift-JIS.
        Dim lines() As String = File.ReadAllLines(csv, Encoding.GetEncoding("Shift-JIS"))
        Assert.Equal("ファイル名,20240501100000.belvonia", lines(0))
        ' Each record line holds its number, date, time, pressure, temperature and humidity, with
        ' humidity 40 written as 40.0; the second record is 5 s after the first.
        Assert.Equal({"1,2024/05/01,10:00:00,-3.2,20.5,40.0", "2,2024/05/01,10:00:05,-4.1,20.5,40.0"}, lines.Skip(lines.Length - 2))
    End Sub

End Class
