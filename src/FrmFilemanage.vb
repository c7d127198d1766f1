Imports GALBEDEX.modData
Imports GALBEDEX.modConst
Imports GALBEDEX.modDispMessage

''' <summary>
''' データ保存フォルダのデータファイルの一覧。開く、削除、CSV変換を行う。
''' </summary>
Public Class FrmFilemanage

    ''' <summary>
    ''' The list is built here and rebuilt only after a delete.
    ''' </summary>
    Private Sub FrmFilemanage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Disp_FileList()
    End Sub

    ''' <summary>
    ''' データ保存フォルダのデータファイルを名前順に表示する
    ''' </summary>
    Private Sub Disp_FileList()
        Dim files() As String

        LstDataFile.Items.Clear()
        ' GetFiles throws if DataSaveFolder does not exist. All paths share one folder, so sorting
        ' the full paths orders them by file name.
        files = System.IO.Directory.GetFiles(DataSaveFolder, "*" & DATA_FILE_EXT)
        Array.Sort(files)
        For Each file As String In files
            LstDataFile.Items.Add(System.IO.Path.GetFileName(file))
        Next
    End Sub

    '選択されているデータファイルのフルパス
    Private Function SelectedFilePath() As String
        ' This is valid only while an item is selected, because SelectedItem would be Nothing
        ' otherwise. Every caller checks SelectedIndex first.
        Return System.IO.Path.Combine(DataSaveFolder, LstDataFile.SelectedItem.ToString)
    End Function

    ''' <summary>
    ''' 選択されているデータファイルを読み込む。読めなければエラーを表示してFalseを返す
    ''' </summary>
    Private Function Load_SelectedFile() As Boolean
        ' A nonzero result counts as a failed read. LogFileInfo.FileName is set only after
        ' success, so a failed load keeps the previous name.
        If Get_LogData(SelectedFilePath()) <> 0 Then
            DispMessage_Error_LogData()
            Return False
        End If
        LogFileInfo.FileName = LstDataFile.SelectedItem.ToString
        Return True
    End Function

    Private Sub BtnOpen_Click(sender As System.Object, e As System.EventArgs) Handles BtnOpen.Click
        If LstDataFile.SelectedIndex < 0 Then Exit Sub

        If Not Load_SelectedFile() Then Exit Sub

        ' GraphParentForm is set before ShowDialog so that FrmLogData's Load shows the file's
        ' texts and treats the data as saved. It is put back to FORM_MAIN afterwards so that
        ' opening from the main window treats data as newly acquired.
        GraphParentForm = UserDefine.enumFORM.FORM_FILE_MANAGE
        FrmLogData.ShowDialog()
        ' Disposing the default instance makes the next FrmLogData reference create a new form, so
        ' Load runs again on fresh controls.
        FrmLogData.Dispose()
        GraphParentForm = UserDefine.enumFORM.FORM_MAIN
    End Sub

    Private Sub BtnDelete_Click(sender As System.Object, e As System.EventArgs) Handles BtnDelete.Click
        If LstDataFile.SelectedIndex < 0 Then Exit Sub

        If DispMessage_Query_DataFileDelete() = MsgBoxResult.Yes Then
            System.IO.File.Delete(SelectedFilePath())
            ' The list is rebuilt so the deleted name disappears, which also clears the selection.
            Disp_FileList()
        End If
    End Sub

    Private Sub BtnCsv_Click(sender As System.Object, e As System.EventArgs) Handles BtnCsv.Click
        Dim FileName As String

        If LstDataFile.SelectedIndex < 0 Then Exit Sub

        ' The file is loaded first because Save_CSVData writes from the shared LogFileInfo and
        ' MeasureData, not from the file itself.
        If Not Load_SelectedFile() Then Exit Sub

        ' The folder is created if it is missing so that the dialog's InitialDirectory exists.
        If Not System.IO.Directory.Exists(CSV_SAVE_FOLDER) Then
            MkDir(CSV_SAVE_FOLDER)
        End If

        With DlgFileSave
            .Filter = CSV_FILE_FILTER
            .InitialDirectory = CSV_SAVE_FOLDER
            ' The suggested name is the data file's name with its extension swapped for
            ' CSV_FILE_EXT.
            .FileName = System.IO.Path.GetFileNameWithoutExtension(LogFileInfo.FileName) & CSV_FILE_EXT

            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                DispMessage_Cancel_FileSave()
                Exit Sub
            End If
            FileName = .FileName
        End With

        ' Any exception is shown as a save error, and the completion message is skipped.
        Try
            Save_CSVData(FileName, LogFileInfo, MeasureData)
        Catch ex As Exception
            DispMessage_Error_FileSave()
            Exit Sub
        End Try

        DispMessage_Finish_CSVFileSave()
    End Sub

    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

End Class
