Imports GALBEDEX.modData
Imports GALBEDEX.modConst
Imports GALBEDEX.modDispMessage

''' <summary>
''' 取得したログデータ（またはファイル管理で開いたデータファイル）の表示と、データファイルへの保存。
''' 開いたフォームはGraphParentFormが示す。
''' </summary>
Public Class FrmLogData

    'データ状況
    Private DataFlag As UserDefine.enumDATAFLAG

    ''' <summary>
    ''' Load shows the shared LogFileInfo and MeasureData, which must already be filled by the file
    ''' manager or by acquisition before the form opens.
    ''' </summary>
    Private Sub FrmLogData_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        With LogFileInfo.LogFileData
            LblStartDateTime.Text = .StartDateTime.ToString(LOGFILE_DATETIME_FORMAT)
            LblEndDateTime.Text = .EndDateTime.ToString(LOGFILE_DATETIME_FORMAT)
            LblLogInterval.Text = .LogInterval.ToString
            LblJudge.Text = .Judge.ToString
            LblLogDataCount.Text = .LogDataCount.ToString
        End With

        TxtMeasureLocation.MaxLength = LIMIT_MEASURE_LOCATION_LENGTH
        TxtPerson.MaxLength = LIMIT_PERSON_LENGTH
        TxtComment.MaxLength = LIMIT_COMMENT_LENGTH

        ' The grid binds to the first table of the DataSet that Get_MeasureData returns.
        DgvLogData.DataSource = Get_MeasureData().Tables(0)

        ' GraphParentForm decides two things: whether the texts come from the loaded file, and
        ' whether closing asks about unsaved data.
        Select Case GraphParentForm
            Case UserDefine.enumFORM.FORM_FILE_MANAGE
                ' 読み込んだファイルの内容を表示（保存済み）
                TxtMeasureLocation.Text = LogFileInfo.MeasureLocation
                TxtPerson.Text = LogFileInfo.Person
                ' The comment is kept as an array with one string per text box line.
                TxtComment.Lines = LogFileInfo.Comment
                DataFlag = UserDefine.enumDATAFLAG.DATA_SAVED

            Case Else
                ' 取得直後のデータ（未保存）。記録者は前回の記録者
                LoadData()
                TxtPerson.Text = SetData.Person
                DataFlag = UserDefine.enumDATAFLAG.DATA_GET
        End Select

    End Sub

    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        Dim FileName As String

        With DlgFileSave
            .Filter = DATA_FILE_FILTER
            .InitialDirectory = DataSaveFolder
            ' The suggested file name is the start time as 14 digits (year to second) plus
            ' DATA_FILE_EXT.
            .FileName = LogFileInfo.LogFileData.StartDateTime.ToString("yyyyMMddHHmmss") & DATA_FILE_EXT

            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                DispMessage_Cancel_FileSave()
                Exit Sub
            End If
            FileName = .FileName
        End With

        ' The texts are copied into LogFileInfo before saving because Save_LogData writes from it.
        ' They stay copied even if the save then fails.
        LogFileInfo.MeasureLocation = TxtMeasureLocation.Text
        LogFileInfo.Person = TxtPerson.Text
        LogFileInfo.Comment = TxtComment.Lines

        ' On failure, DataFlag and SetData are left unchanged, so closing still asks about unsaved
        ' data.
        Try
            Save_LogData(FileName, LogFileInfo, MeasureData)
        Catch ex As Exception
            DispMessage_Error_FileSave()
            Exit Sub
        End Try

        '記録者を次回の初期値にする
        SetData.Person = TxtPerson.Text
        ' SaveData runs after Person is updated, so the stored settings carry the new recorder.
        SaveData()

        ' Marking the data as saved stops FormClosing from asking.
        DataFlag = UserDefine.enumDATAFLAG.DATA_SAVED
        DispMessage_Finish_LogData_FileSave()

    End Sub

    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmLogData_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' 未保存のデータは確認し、「いいえ」なら閉じない
        If DataFlag = UserDefine.enumDATAFLAG.DATA_GET Then
            ' Only a No reply cancels the close. Any other reply closes the form and drops the
            ' unsaved data.
            If DispMessage_Query_DataNotSave() = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
