' Reads and writes measurement logs as Shift-JIS comma-separated text. Save_LogData writes a
' "GALBEDEX" marker line, labelled header lines and one row of pressure, temperature and humidity
' per sample. Get_LogData reads that layout back into the module-level LogFileInfo and
' MeasureData; because rows carry no time, it rebuilds each row's timestamp from the start time
' and interval. Save_CSVData writes a separate export with row numbers and per-row date and time.
' The TITLE_* labels and format constants tie writer and reader together, so changing one side
' alone stops files from loading.
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic

Module modLogDataFile

    '*****************************************************************************************
    ' Save_LogData 関数   ※仮関数
    '
    '   記録データを書き込む
    '
    ' Argument:     FileNamge   <string>    ファイル名
    '               LogFileInfo <LogFileInfo_t>    記録データファイル情報データ
    '               LogData     <MeasureData_t>     記録データ；
    '*****************************************************************************************
    Sub Save_LogData _
      (
       ByVal FileName As String,
       ByRef LogFileInfo As LogFileInfo_t,
       ByRef LogData() As MeasureData_t
      )
        Dim writerFile As System.IO.StreamWriter
        Dim SaveFileName As String
        Dim i As Integer

        ' Only the bare file name, without its folder, goes into the header.
        SaveFileName = Path.GetFileName(FileName)

        ' Append is False, so an existing file is overwritten.
        writerFile = My.Computer.FileSystem.OpenTextFileWriter(FileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

        writerFile.WriteLine("GALBEDEX")                                                           '先頭行："GALBEDEX"
        writerFile.WriteLine(TITLE_SAVE_FILE_NAME & "," & SaveFileName)                                      '記録データファイル名
        writerFile.WriteLine(TITLE_MEASURE_LOCATION & "," & LogFileInfo.MeasureLocation)                            '測定場所
        writerFile.WriteLine(TITLE_PERSON & "," & LogFileInfo.Person)                                       '記録者
        ' The comment line is the label followed by each Comment element, each preceded by a
        ' comma; an empty array leaves just the label. A comma inside a comment splits it into two
        ' elements when read back.
        writerFile.Write(TITLE_COMMENT)
        For i = 1 To LogFileInfo.Comment.Length                                                       '記録データ備考
            writerFile.Write("," & LogFileInfo.Comment(i - 1))
        Next
        writerFile.Write(vbCrLf)
        writerFile.WriteLine(TITLE_START_DATETIME & "," & LogFileInfo.LogFileData.StartDateTime.ToString(LOGFILE_DATETIME_FORMAT))  '記録データの記録開始日時
        writerFile.WriteLine(TITLE_END_DATETIME & "," & LogFileInfo.LogFileData.EndDateTime.ToString(LOGFILE_DATETIME_FORMAT))  '記録データの記録終了日時
        writerFile.WriteLine(TITLE_LOG_INTERVAL & "," & LogFileInfo.LogFileData.LogInterval.ToString)                               '記録間隔（単位：秒）
        writerFile.WriteLine(TITLE_LOG_JUDGE & "," & LogFileInfo.LogFileData.Judge.ToString)                                        '判定値
        writerFile.WriteLine(TITLE_LOG_DATA_COUNT & "," & LogFileInfo.LogFileData.LogDataCount)                                     '記録データ数

        ' LogData is 0-based while the count runs from 1, so it must hold at least LogDataCount
        ' elements. Each row has exactly three fields, and Get_LogData uses that count to tell
        ' unlabelled data rows apart.
        For i = 1 To LogFileInfo.LogFileData.LogDataCount
            writerFile.WriteLine("{0},{1},{2}", LogData(i - 1).DiffPress.ToString(PRESS_FORMAT), LogData(i - 1).Temp.ToString(TEMP_FORMAT), LogData(i - 1).Humi.ToString(HUMI_FORMAT))
        Next

        writerFile.Flush()
        writerFile.Close()

    End Sub

    ''' <summary>
    ''' Results go into the module-level LogFileInfo and MeasureData. The function returns -1 if the
    ''' first line is not "GALBEDEX" or any exception occurs, and 0 otherwise; fields read before a
    ''' failure stay set. Header lines are matched by label, so their order is free, except that the
    ''' count, start time and interval must come before the data rows.
    ''' </summary>
    Function Get_LogData(ByVal FileName As String) As Integer
        Dim Ret As Integer
        Dim buf() As String
        Dim Lbuf() As String
        Dim i As Integer
        Dim dt As DateTime
        Dim data_count As Integer
        Dim LogInterval As Integer
        Dim cultureInfo As New System.Globalization.CultureInfo("ja-JP")

        Try
            ' data_count at -1 marks MeasureData as not yet sized for this file; any index of -1
            ' throws and leads to the -1 result.
            data_count = -1
            LogInterval = 0
            ' An empty file has no buf(0), so the indexing below throws and the Catch returns -1.
            buf = File.ReadAllLines(FileName, System.Text.Encoding.GetEncoding("Shift-JIS"))
            ' Double quotes are stripped from every line, so a file re-saved with quoted fields
            ' still matches the labels.
            buf(0) = buf(0).Replace("""", "")
            If buf(0) <> "GALBEDEX" Then
                '  バージョンが■ではない
                LogFileInfo.ConstructionName = ""
                LogFileInfo.MeasureLocation = ""
                LogFileInfo.MeasureCompany = ""
                LogFileInfo.Person = ""
                ReDim LogFileInfo.Comment(1)
                LogFileInfo.Comment(0) = ""
                Ret = -1
            Else
                For i = 1 To UBound(buf)
                    buf(i) = buf(i).Replace("""", "")
                    Lbuf = buf(i).Split(",")
                    ' The first field chooses the handler, so a comment line with two entries,
                    ' which also has three fields, is still read as comments; only unlabelled
                    ' lines reach Case Else. Single-value labels keep just the text before the
                    ' next comma.
                    Select Case Lbuf(0)
                        Case TITLE_SAVE_FILE_NAME
                        Case TITLE_MEASURE_LOCATION
                            LogFileInfo.MeasureLocation = Lbuf(1)
                        Case TITLE_PERSON
                            LogFileInfo.Person = Lbuf(1)
                        Case TITLE_COMMENT
                            ' Length - 2 gives one element per value after the label. A line
                            ' holding the label alone gives ReDim Comment(-1), an empty array.
                            ReDim LogFileInfo.Comment(Lbuf.Length - 2)
                            For cnt As Integer = 1 To Lbuf.Length - 1
                                LogFileInfo.Comment(cnt - 1) = Lbuf(cnt)
                            Next
                        Case TITLE_START_DATETIME
                            ' Parsed with the ja-JP culture, so LOGFILE_DATETIME_FORMAT must
                            ' produce text that culture can read back. dt starts the clock for the
                            ' data rows.
                            LogFileInfo.LogFileData.StartDateTime = DateTime.Parse(Lbuf(1), cultureInfo, System.Globalization.DateTimeStyles.AssumeLocal)
                            dt = LogFileInfo.LogFileData.StartDateTime
                        Case TITLE_END_DATETIME
                            LogFileInfo.LogFileData.EndDateTime = DateTime.Parse(Lbuf(1), cultureInfo, System.Globalization.DateTimeStyles.AssumeLocal)
                        Case TITLE_LOG_INTERVAL
                            ' The string converts implicitly, so a non-numeric interval throws and
                            ' the function returns -1.
                            LogFileInfo.LogFileData.LogInterval = Lbuf(1)
                            LogInterval = Lbuf(1)
                        Case TITLE_LOG_JUDGE
                            LogFileInfo.LogFileData.Judge = Lbuf(1)
                        Case TITLE_LOG_DATA_COUNT
                            LogFileInfo.LogFileData.LogDataCount = Lbuf(1)
                            data_count = 0
                            ' A count of 0 gives ReDim MeasureData(-1), an empty array. More data
                            ' rows than the count run past the end and end in -1.
                            ReDim MeasureData(LogFileInfo.LogFileData.LogDataCount - 1)
                        Case Else
                            ' Blank lines and other unlabelled lines without exactly three fields
                            ' are skipped. Example: start 10:00:00 and interval 5 stamp rows at
                            ' 10:00:00, 10:00:05 and 10:00:10, and a field CSng cannot convert
                            ' ends in -1.
                            If Lbuf.Length = 3 Then
                                '  日時を設定する
                                MeasureData(data_count).MeasureDateTime = dt
                                MeasureData(data_count).DiffPress = CSng(Lbuf(0))
                                MeasureData(data_count).Temp = CSng(Lbuf(1))
                                MeasureData(data_count).Humi = CSng(Lbuf(2))
                                data_count += 1
                                dt = dt.AddSeconds(LogInterval)
                            End If
                    End Select
                Next
            End If
        Catch ex As Exception
            Ret = -1
        End Try

        ' Ret is never set on the success path; its default of 0 is the success value.
        Get_LogData = Ret
    End Function


    '*****************************************************************************************
    ' Save_CSVData 関数   ※仮関数
    '
    '   記録データを書き込む
    '
    ' Argument:     FileNamge   <string>    ファイル名
    '               LogFileInfo <LogFileInfo_t>    記録データファイル情報データ
    '               LogData     <MeasureData_t()>     記録データ；
    '*****************************************************************************************
    Sub Save_CSVData _
      (
       ByVal FileName As String,
       ByRef LogFileInfo As LogFileInfo_t,
       ByRef LogData() As MeasureData_t
      )
        Dim writerFile As System.IO.StreamWriter
        Dim i As Integer

        ' This export has no "GALBEDEX" line, judge value or data count, so Get_LogData rejects
        ' it. The name written is LogFileInfo.FileName, not the path passed in.
        writerFile = My.Computer.FileSystem.OpenTextFileWriter(FileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

        ' Labelled with TITLE_FILE_NAME rather than the TITLE_SAVE_FILE_NAME used by the log file.
        writerFile.WriteLine(TITLE_FILE_NAME & "," & LogFileInfo.FileName)                                                '記録データファイル名
        writerFile.WriteLine(TITLE_MEASURE_LOCATION & "," & LogFileInfo.MeasureLocation)                            '測定場所
        writerFile.WriteLine(TITLE_PERSON & "," & LogFileInfo.Person)                                       '記録者

        writerFile.Write(TITLE_COMMENT)
        For i = 1 To LogFileInfo.Comment.Length                                                       '記録データ備考
            writerFile.Write("," & LogFileInfo.Comment(i - 1))
        Next
        writerFile.Write(vbCrLf)

        writerFile.WriteLine(TITLE_START_DATETIME & "," & LogFileInfo.LogFileData.StartDateTime.ToString(LOGFILE_DATETIME_FORMAT))  '記録データの記録開始日時
        writerFile.WriteLine(TITLE_END_DATETIME & "," & LogFileInfo.LogFileData.EndDateTime.ToString(LOGFILE_DATETIME_FORMAT))  '記録データの記録終了日時
        writerFile.WriteLine(TITLE_LOG_INTERVAL & "," & LogFileInfo.LogFileData.LogInterval.ToString)                               '記録間隔（単位：秒）

        writerFile.WriteLine()                                 '下に項目名を記載するため1行空行を挿入

        ' Each row has six fields: a 1-based row number, the date and time from that row's own
        ' MeasureDateTime, then pressure, temperature and humidity in the log file's formats.
        ' LogData must hold at least LogDataCount elements.
        For i = 1 To LogFileInfo.LogFileData.LogDataCount                                           'データ数
            With LogData(i - 1)
                writerFile.WriteLine(String.Format("{0},{1},{2},{3},{4},{5}", i.ToString, .MeasureDateTime.ToString(LOGDATA_DATE_FORMAT), .MeasureDateTime.ToString(LOGDATA_TIME_FORMAT), .DiffPress.ToString(PRESS_FORMAT), .Temp.ToString(TEMP_FORMAT), .Humi.ToString(HUMI_FORMAT)))
            End With
        Next

        writerFile.Flush()
        writerFile.Close()

    End Sub

End Module
