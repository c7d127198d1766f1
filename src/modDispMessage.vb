''' <summary>
''' Each function shows one fixed box and returns the button pressed. A box with only an icon style
''' has a single OK button, so such a function always returns Ok.
''' </summary>
Module modDispMessage

    Public Function DispMessage_Info_LogGetStop() As MsgBoxResult

        Dim Title As String = "BELVONIA-DSP"
        ' Offers only OK, so the result carries no choice.
        DispMessage_Info_LogGetStop = MsgBox("取り込みを中止しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    Public Function DispMessage_Registry_NewMake() As MsgBoxResult

        Dim Title As String = "レジストリ作成"
        ' The box gives no way to decline; it only informs.
        DispMessage_Registry_NewMake = MsgBox("レジストリがありません。" + vbCrLf + vbCrLf + _
                                              "レジストリを既定値で新たに作成します。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    Public Function DispMessage_Registry_NewMake_Finish() As MsgBoxResult

        Dim Title As String = "レジストリ作成完了"
        DispMessage_Registry_NewMake_Finish = MsgBox("レジストリを既定値で作成しました。" + vbCrLf + vbCrLf + _
                                                     "この後、基準値などの設定を必ず確認して、必要であれば変更して下さい。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    Public Function DispMessage_Registry_Update() As MsgBoxResult

        Dim Title As String = "レジストリ更新"
        ' Like the new-registry box, this offers only OK.
        DispMessage_Registry_Update = MsgBox("既存のレジストリはこのバージョンに適していません。" + vbCrLf + vbCrLf + _
                                              "レジストリを既定値で更新します。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    Public Function DispMessage_Registry_Update_Finish() As MsgBoxResult

        Dim Title As String = "レジストリ更新完了"
        DispMessage_Registry_Update_Finish = MsgBox("レジストリを既定値で更新しました。" + vbCrLf + vbCrLf + _
                                                     "この後、基準値などの設定を必ず確認して、必要であれば変更して下さい。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    ''' <summary>
    ''' The style value is Information (64) with no button flag. The button set is therefore OkOnly
    ''' (0), and the box reports that the clock has been set.
    ''' </summary>
    Public Function DispMessage_Finish_SetClock() As MsgBoxResult

        Dim Title As String = "時刻合わせ"
        DispMessage_Finish_SetClock = MsgBox("時刻を合わせました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    ''' <summary>
    ''' Both the title and the text use only the generic words for "settings" and "set", so the box
    ''' does not say which setting was applied.
    ''' </summary>
    Public Function DispMessage_Finish_SetLogging() As MsgBoxResult

        Dim Title As String = "設定"
        DispMessage_Finish_SetLogging = MsgBox("設定しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    ''' <summary>
    ''' Shares its title with DispMessage_Query_LogFileErase, the Yes/No box whose text asks about
    ''' erasing all of the device's log files.
    ''' </summary>
    Public Function DispMessage_Finish_LogFileErase() As MsgBoxResult

        Dim Title As String = "ログファイル消去"
        DispMessage_Finish_LogFileErase = MsgBox("ログファイルを消去しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    ''' <summary>
    ''' result is only read. 0 appends NG and 1 appends OK; any other value leaves the text ending
    ''' at the label with no result.
    ''' </summary>
    Public Function DispMessage_Finish_PressCoefsSet(ByRef result As Integer) As MsgBoxResult
        ' Message ends at the result label "設定結果：", so the Select below can append the outcome
        ' directly after it.
        Dim Title As String = "圧力補正係数設定"
        Dim Message As String = "圧力補正係数を設定しました。" & vbCrLf & vbCrLf & "設定結果："

        ' Tracing result = 0 gives the head sentence, then a blank line from the two vbCrLf, then
        ' "設定結果：NG" followed by a line break. In Message & "NG" + vbCrLf, + binds tighter than &,
        ' so "NG" and vbCrLf are joined first; with String operands the text comes out the same
        ' either way.
        Select Case result
            Case 0
                Message = Message & "NG" + vbCrLf
            Case 1
                Message = Message & "OK" + vbCrLf
        End Select

        ' For result 0 or 1, the trailing vbCrLf leaves an empty last line in the box. The return
        ' is Ok, because only the Information icon is given.
        DispMessage_Finish_PressCoefsSet = MsgBox(Message, _
                                                  MsgBoxStyle.Information, _
                                                  Title)
    End Function

    ''' <summary>
    ''' The title "ファイル保存" is also used by DispMessage_Cancel_FileSave and
    ''' DispMessage_Error_FileSave. Only the text and icon tell saved, cancelled and failed apart.
    ''' </summary>
    Public Function DispMessage_Finish_CalData_FileSave() As MsgBoxResult

        Dim Title As String = "ファイル保存"
        DispMessage_Finish_CalData_FileSave = MsgBox("校正データを保存しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    ''' <summary>
    ''' Differs from DispMessage_Finish_CalData_FileSave only in saying log data instead of
    ''' calibration data.
    ''' </summary>
    Public Function DispMessage_Finish_LogData_FileSave() As MsgBoxResult

        Dim Title As String = "ファイル保存"
        DispMessage_Finish_LogData_FileSave = MsgBox("ログデータを保存しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    Public Function DispMessage_Finish_CSVFileSave() As MsgBoxResult

        Dim Title As String = "CSVファイル変換"
        DispMessage_Finish_CSVFileSave = MsgBox("CSVファイルへの変換が終了しました。", _
                                         MsgBoxStyle.Information, _
                                         Title)

    End Function

    ''' <summary>
    ''' Reports that zero adjustment finished. Its confirmation counterpart,
    ''' DispMessage_Query_ZeroOffset, uses a longer title that also names initialising the
    ''' correction coefficients.
    ''' </summary>
    Public Function DispMessage_Finish_ZeroOffset() As MsgBoxResult

        Dim Title As String = "ゼロ調整"
        DispMessage_Finish_ZeroOffset = MsgBox("ゼロ調整が終了しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    Public Function DispMessage_Stop_Sample() As MsgBoxResult

        Dim Title As String = "サンプリング"
        DispMessage_Stop_Sample = MsgBox("サンプリングを停止しました。", _
                                             MsgBoxStyle.Information, _
                                             Title)

    End Function

    ''' <summary>
    ''' The result is MsgBoxResult.Yes (6) or No (7). Per the text, Yes agrees to return to the main
    ''' screen while the loaded data is still unsaved to a file.
    ''' </summary>
    Public Function DispMessage_Query_DataNotSave() As MsgBoxResult
        Dim Title As String = "データ未保存"
        ' Question (32) plus Critical (16) sums to 48, the Exclamation value, so the box shows
        ' that icon. YesNo makes the result Yes or No.
        DispMessage_Query_DataNotSave = MsgBox("読み込んだデータをファイルに保存していません。" + vbCrLf + _
                                               "データを保存せずにメイン画面に戻ってもよろしいですか？", _
                                             MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                                             Title)
    End Function
    ''' <summary>
    ''' The full style value is 16 + 32 + 4 = 52: icon bits 48 and button bits 4. Yes, per the text,
    ''' agrees to delete the currently selected data file.
    ''' </summary>
    Public Function DispMessage_Query_DataFileDelete() As MsgBoxResult

        Dim Title As String = "データファイル削除"
        ' Same summed icon value of 48. No default-button flag is given, so Enter selects the
        ' first button, Yes.
        DispMessage_Query_DataFileDelete = MsgBox("選択されているデータファイルを削除します。" & vbCrLf & _
                                                  "よろしいですか？", _
                                                  MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                                                  Title)
    End Function
    ''' <summary>
    ''' String.Format puts TARGET_DEVICE_NAME in front of "本体のログファイル", so the question names the
    ''' device whose log files would all be erased.
    ''' </summary>
    Public Function DispMessage_Query_LogFileErase() As MsgBoxResult

        Dim Title As String = "ログファイル消去"
        ' Enter selects Yes here as well.
        DispMessage_Query_LogFileErase = MsgBox(String.Format("{0}本体のログファイルを全て消去します。", TARGET_DEVICE_NAME) & vbCrLf & _
                 "よろしいですか？", _
                 MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' Per the text, Yes agrees to stop pressure calibration and return to the main screen; the
    ''' result is Yes or No.
    ''' </summary>
    Public Function DispMessage_Query_CalcPress_Cancel() As MsgBoxResult

        Dim Title As String = "圧力校正キャンセル"
        ' Same summed icon value of 48 with Yes and No.
        DispMessage_Query_CalcPress_Cancel = MsgBox("圧力校正を中止してメイン画面へ戻ります。" & vbCrLf & _
                 "よろしいですか？", _
                 MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' Per the text, Yes asks to sample again even though sampling has already finished.
    ''' </summary>
    Public Function DispMessage_Query_ReSampling() As MsgBoxResult

        Dim Title As String = "再サンプリングの確認"
        ' Information (64) plus YesNo (4) gives 68: an information icon with Yes and No buttons.
        DispMessage_Query_ReSampling = MsgBox("既にサンプリングが終了しています。" & vbCrLf & _
                 "再度、サンプリングを実施しますか？", _
                 MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' The doubled vbCrLf sets the closing "よろしいですか？" apart from the instruction to leave the
    ''' positive and negative ports open.
    ''' </summary>
    Public Function DispMessage_Query_ZeroOffset() As MsgBoxResult

        Dim Title As String = "ゼロ調整と補正係数初期化"
        ' Same 68 style. The text asks that both ports be opened before the user answers.
        DispMessage_Query_ZeroOffset = MsgBox("ゼロ調整と補正係数の初期化を行います。" & vbCrLf & _
                 "正負ポートを開放状態にして下さい。" & vbCrLf & vbCrLf & _
                 "よろしいですか？", _
                 MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' The full style value is 16 + 1 + 2 = 19. Because the button set includes Cancel, pressing
    ''' Esc also returns Cancel, matching the [ｷｬﾝｾﾙ] line. Per the text, Yes runs zero adjustment
    ''' and coefficient initialisation, and No skips them and forces sample acquisition.
    ''' </summary>
    Public Function DispMessage_Query_ZeroOffset_NoExecute() As MsgBoxResult

        Dim Title As String = "ゼロ調整等未実行"
        ' OkCancel (1) plus AbortRetryIgnore (2) gives 3, the YesNoCancel value. The buttons
        ' therefore match the [はい], [いいえ] and [ｷｬﾝｾﾙ] lines in the text, and the result is Yes, No
        ' or Cancel. Changing either flag alone breaks that match.
        DispMessage_Query_ZeroOffset_NoExecute = MsgBox("ゼロ調整と補正係数の初期化を行っておりません。" & vbCrLf & _
                                                        "ゼロ調整と補正係数の初期化を実行しますか？" + vbCrLf + vbCrLf + _
                                                        "[はい]－－－ゼロ調整と補正係数の初期化を実行" + vbCrLf + _
                                                        "[いいえ]－－無視してサンプル取得を強行" + vbCrLf + _
                                                        "[ｷｬﾝｾﾙ] －－キャンセル", _
                 MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, _
                 Title)
    End Function

    ''' <summary>
    ''' Per the text, Yes agrees to reset the measured values of all sampling points to the
    ''' unsampled state before new sampling.
    ''' </summary>
    Public Function DispMessage_Query_NewSampling() As MsgBoxResult

        Dim Title As String = "新規サンプリング"
        ' Information with Yes and No; the result is Yes or No.
        DispMessage_Query_NewSampling = MsgBox("新規にサンプリングを行なうため、全てのサンプリングポイントの" & vbCrLf & _
                 "測定値を初期化し、未サンプリング状態にします。" & vbCrLf & vbCrLf & _
                 "よろしいですか？", _
                 MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' Uses the Information icon rather than the 48 icon used by the other Yes/No confirmations.
    ''' The result is still Yes or No.
    ''' </summary>
    Public Function DispMessage_Query_ApplicationExit() As MsgBoxResult

        Dim Title As String = "アプリケーションの終了"
        DispMessage_Query_ApplicationExit = MsgBox("アプリケーションを終了します。" & vbCrLf & _
                 "よろしいですか？", _
                 MsgBoxStyle.Information + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' The operands are in a different order from the other confirmations, but addition is
    ''' commutative, so the style is the same 52. The text says the function is meant for the
    ''' manufacturer's calibration work and asks whether to continue.
    ''' </summary>
    Public Function DispMessage_Query_Calib() As MsgBoxResult

        Dim Title As String = "校正作業の確認"
        ' Critical plus Question again sums to 48, the Exclamation icon.
        DispMessage_Query_Calib = MsgBox("これは製造元で校正作業を行うための機能です。" & vbCrLf & _
                 "作業を続けますか？", _
                 MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                 Title)
    End Function

    ''' <summary>
    ''' The Information icon, not Critical, marks a cancelled save as a notice rather than an error.
    ''' </summary>
    Public Function DispMessage_Cancel_FileSave() As MsgBoxResult

        Dim Title As String = "ファイル保存"
        DispMessage_Cancel_FileSave = MsgBox("ファイル保存をキャンセルしました。", _
                                         MsgBoxStyle.Information, _
                                         Title)

    End Function

    ''' <summary>
    ''' Critical (16) with no button flag leaves only OK, so this error box returns Ok.
    ''' </summary>
    Public Function DispMessage_Error_Info() As MsgBoxResult

        Dim Title As String = "対象外モデル接続エラー"
        ' Both format slots take the model name.
        DispMessage_Error_Info = MsgBox(String.Format("通信相手が{0}ではありません。", TARGET_DEVICE_NAME) & vbCrLf & _
                                String.Format("{0}を接続して下さい。", TARGET_DEVICE_NAME), _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function

    ''' <summary>
    ''' TARGET_DEVICE_NAME fills the first line only. The second line asks the user to check that
    ''' the USB cable is connected.
    ''' </summary>
    Public Function DispMessage_Error_UsbDeviceNone() As MsgBoxResult

        Dim Title As String = "デバイス接続無し"
        DispMessage_Error_UsbDeviceNone = MsgBox(String.Format("{0}が接続されていません。", TARGET_DEVICE_NAME) & vbCrLf & _
                                                                "USBケーブルが接続されているか確認して下さい。", _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function
    Public Function DispMessage_Error_SetLogging() As MsgBoxResult

        Dim Title As String = "設定不可"
        ' The logging-in-progress messages share one pattern and offer only OK.
        DispMessage_Error_SetLogging = MsgBox("ロギング中のため、設定できません。" & vbCrLf & _
                                              "ロギング終了後に再度実行して下さい。", _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function

    Public Function DispMessage_Error_LogFileErase() As MsgBoxResult

        Dim Title As String = "消去不可"
        DispMessage_Error_LogFileErase = MsgBox("ロギング中のため、消去できません。" & vbCrLf & _
                                                "ロギング終了後に再度実行して下さい。", _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function

    ''' <summary>
    ''' The title "設定不可" is the same as in DispMessage_Error_SetLogging. The two boxes differ only
    ''' in the first line of the text, which here names setting the time.
    ''' </summary>
    Public Function DispMessage_Error_SetClock() As MsgBoxResult

        Dim Title As String = "設定不可"
        DispMessage_Error_SetClock = MsgBox("ロギング中のため、時刻設定できません。" & vbCrLf & _
                                            "ロギング終了後に再度実行して下さい。", _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function

    ''' <summary>
    ''' The fourth logging-in-progress box. Its title and first line name getting log data, while
    ''' the second line is identical to the other three.
    ''' </summary>
    Public Function DispMessage_Error_GetLog() As MsgBoxResult

        Dim Title As String = "取得不可"
        DispMessage_Error_GetLog = MsgBox("ロギング中のため、ログデータを取得できません。" & vbCrLf & _
                                          "ロギング終了後に再度実行して下さい。", _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function

    Public Function DispMessage_Error_NoResponse() As MsgBoxResult

        Dim Title As String = "通信エラー"
        ' The model name is inserted into the middle line only.
        DispMessage_Error_NoResponse = MsgBox("応答がありませんでした。" & vbCrLf & _
                                              String.Format("{0}の電源が入っているか、他のアプリケーションで", TARGET_DEVICE_NAME) & vbCrLf & _
                                              "使用中でないかを確認し、再度試して下さい。", _
                 MsgBoxStyle.Critical, _
                 Title)

    End Function

    ''' <summary>
    ''' Shares the title "通信エラー" with DispMessage_Error_NoResponse and DispMessage_Error_CommIo. The
    ''' second line, saying communication will stop, is the same as CommIo's.
    ''' </summary>
    Public Function DispMessage_Error_CommTimeout() As MsgBoxResult

        Dim Title As String = "通信エラー"
        ' The doubled quotes inside the literal show as quote marks around the phrase.
        DispMessage_Error_CommTimeout = MsgBox("""データ受信待ち""をしていましたが、受信できませんでした。" & vbCrLf & _
                                               "通信を中止します。", _
                                               MsgBoxStyle.Critical, _
                                               Title)

    End Function
    ''' <summary>
    ''' The second line matches DispMessage_Error_CommTimeout, so only the first line tells a
    ''' general communication error apart from a receive timeout.
    ''' </summary>
    Public Function DispMessage_Error_CommIo() As MsgBoxResult

        Dim Title As String = "通信エラー"
        DispMessage_Error_CommIo = MsgBox("通信中にエラーが発生しました" & vbCrLf & _
                                          "通信を中止します。", _
                                          MsgBoxStyle.Critical, _
                                          Title)

    End Function

    Public Function DispMessage_Error_LogData() As MsgBoxResult

        ' This is the only box in the module whose title comes from APP_NAME instead of a literal.
        ' Its first line matches the first line of DispMessage_Error_Data.
        Dim Title As String = APP_NAME
        DispMessage_Error_LogData = MsgBox("データに無効な値が含まれています。" & vbCrLf & _
                                           "通信を中止します。", _
                                          MsgBoxStyle.Critical, _
                                          Title)

    End Function

    ''' <summary>
    ''' Critical counterpart of the two save-finished notices, shown under the same title.
    ''' </summary>
    Public Function DispMessage_Error_FileSave() As MsgBoxResult

        Dim Title As String = "ファイル保存"
        DispMessage_Error_FileSave = MsgBox("ファイル保存中にエラーが発生しました。", _
                                          MsgBoxStyle.Critical, _
                                          Title)

    End Function

    ''' <summary>
    ''' Format placeholders are numbered by argument position, not by where they appear in the
    ''' string. {0} is EDIT_VALUE_PRESS_MIN, {1} is EDIT_VALUE_PRESS_MAX, and {2} is read twice, so
    ''' the maximum's slot comes after a unit even though its index is lower.
    ''' </summary>
    Public Function DispMessage_Error_DataValue() As MsgBoxResult

        Dim Title As String = "データエラー"
        ' Renders as "-200Pa～200Paの範囲外…": argument 2 supplies the unit after both bounds.
        DispMessage_Error_DataValue = MsgBox(String.Format("{0}{2}～{1}{2}の範囲外の数値は入力出来ません。", EDIT_VALUE_PRESS_MIN, EDIT_VALUE_PRESS_MAX, EDIT_VALUE_PRESS_UNIT), _
                                          MsgBoxStyle.Critical, _
                                          Title)

    End Function

    ''' <summary>
    ''' Unlike DispMessage_Error_DataValue, the text names no range. It says only that numeric
    ''' values are the only ones accepted.
    ''' </summary>
    Public Function DispMessage_Error_Data() As MsgBoxResult

        Dim Title As String = "データエラー"
        DispMessage_Error_Data = MsgBox("データに無効な値が含まれています。" & vbCrLf & _
                                        "入力可能な値は数値のみです。", _
                                          MsgBoxStyle.Critical, _
                                          Title)

    End Function

    ''' <summary>
    ''' The text reports that the reference pressures are not set in forward order.
    ''' </summary>
    Public Function DispMessage_Error_MultiPoint_StdPress_Setting() As MsgBoxResult

        Dim Title As String = "設定エラー(基準圧力)"
        ' The text ends with two line breaks, leaving blank space under the message.
        DispMessage_Error_MultiPoint_StdPress_Setting = MsgBox("基準圧力が正順に設定されていません。" & vbCrLf & vbCrLf, _
                                                               MsgBoxStyle.Critical, _
                                                               Title)
    End Function

    Public Function DispMessage_Error_PressCoefsSet() As MsgBoxResult

        Dim Title As String = "保存エラー"
        ' The message is three lines joined inline. Save failed; the device itself may have a
        ' problem; please check.
        DispMessage_Error_PressCoefsSet = MsgBox("圧力補正係数を保存できませんでした。" & vbCrLf & "本体に問題が発生している可能性がありますので、" & vbCrLf & "確認して下さい。", _
                                          MsgBoxStyle.Critical, _
                                          Title)
    End Function

    Public Function DispMessage_Error_NoSamplePoint() As MsgBoxResult

        Dim Title As String = "ポイントエラー"
        ' The text reports that at least one point has not been sampled yet. Critical alone means
        ' the return is Ok.
        DispMessage_Error_NoSamplePoint = MsgBox("サンプリングを行なっていないポイントがあります。", _
                                          MsgBoxStyle.Critical, _
                                          Title)
    End Function

    Public Function DispMessage_Error_Password() As MsgBoxResult

        Dim Title As String = "パスワードエラー"
        ' Critical-only box, so it returns Ok. The text states that calibration stops.
        DispMessage_Error_Password = MsgBox("パスワードが間違っています。" & vbCrLf & _
                                            "校正処理を中止します。", _
                                          MsgBoxStyle.Critical, _
                                          Title)
    End Function

End Module
