' Runs a multi-point differential-pressure calibration dialog. The line type sets how many points
' are active, from two to six. The operator enters a reference pressure for each point, samples
' the instrument's reading for each point over USB, and then computes a slope and offset for each
' segment between neighbouring points. Each Start/Stop button runs a blocking sampling loop that
' pumps messages with DoEvents while two timers raise flags, so a second click on the same button
' re-enters the click handler and stops the loop through the shared mySampleStatus field. A
' zero-point calibration can first put the device into its adjustment mode and set myCalPressFlag;
' writing the coefficients ends that mode with Comm_OCP(0), and Cancel sends another Comm_OCP
' command. Results are built twice, as display text and as CSV text, and can be saved to a file,
' written to the device, or kept as settings through the Reg_Save helpers.
Imports System.ComponentModel

Public Class FrmCal_Press

#Region "定義"
#Region "変数定義"
    'ユーザーフォームロードフラグ
    Private myFormLoadFlag As Boolean
    'ＵＳＢデバイスの数
    Private myUsbDeviceCount As Integer
    '差圧のセル編集可
    Private Press_EditEnable As Boolean

    '差圧測定値(サンプル中の値)
    Private myPress() As Single
    '測定時間(現在の測定時間)[秒]
    Private mySampleTime As Integer
    '測定時間(設定された測定時間)[秒]
    Private mySampleTime_Limit As Integer
    '測定時間タイムアウトフラグ
    Private mySampleTimeoutFlag As Boolean
    'サンプリングステータス
    Private mySampleStatus As EnumSampleStatus
    'サンプル完フラグ
    Private mySampleFinishFlag(MAX_POINT_PRESS) As Boolean
    '全てのポイントのサンプル完了フラグ
    Private TotalSampleFinishFlag As Boolean
    '測定カウント(現在の測定回数)
    Private myMeasureCount As Integer
    '測定カウント(設定された測定回数)
    Private myMeasureCount_Limit As Integer
    '測定命令フラグ
    Private myMeasureFlag As Boolean
    '圧力補正係数計算実行フラグ
    Private myCalPressFlag As Boolean
    'ゼロ点校正フラグ
    Private myZeroOffsetFlag As Boolean
    '圧力未調整マスクフラグ(「いいえ」ボタン選択時)
    Private myZeroOffsetMaskFlag As Boolean

    'コントロール名分割抽出用
    Private splitdt() As String

    '基準圧力
    Private Press_Std(MAX_POINT_PRESS) As Single
    '測定圧力(サンプリングの結果)
    Private Press_Ave(MAX_POINT_PRESS) As Single

    '圧力補正係数(計算結果)
    Private PressCoefs(5) As PressCoefs_t

    'ファイル保存データ
    Private FileSaveData As String


    'ポイントの表示NO
    Private LblPointNo() As Label
    '基準圧力入力
    Private TxtStdPress() As TextBox
    '差圧測定値
    Private TxtPress() As TextBox
    'スタートストップボタン
    Private BtnStartStop() As Button
#End Region

#Region "フォーム変数定義"
#End Region
#End Region

#Region "ユーザフォームコントロール"
    ''' <summary>
    ''' Builds only the designer controls; the per-point rows are created in the Load handler, so
    ''' the row control arrays stay empty until the form has loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()
    End Sub

#Region "デフォルトインスタンス"
    ''' <summary> The default instance of FrmCal_Press </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
     Public Shared Property DefInstance() As FrmCal_Press
        Get
            ' A disposed instance is replaced, and OK and Cancel close the form, which the main
            ' window then disposes, so each access after closing gets a fresh form with a new
            ' sampling state.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FrmCal_Press()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As FrmCal_Press)
            ' Assigning Nothing makes the next read of DefInstance construct a new form.
            m_vb6FormDefInstance = value
        End Set
    End Property
    Private Shared m_vb6FormDefInstance As FrmCal_Press
    Private Shared m_InitializingDefInstance As Boolean
#End Region

    ''' <summary>
    ''' Fills the lists, creates one row of controls per point, then shows the saved line type,
    ''' sample time and reference pressures.
    ''' </summary>
    Private Sub FrmCal_Press_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim bound As Integer
        Dim offsetY As Integer
        Dim rowHeight As Integer
        ' Every row is 19 pixels high, and the columns start at x = 0, 47, 119 and 209, so the
        ' reference box sits right after the 47-pixel label and the button follows the 72-pixel
        ' measured box with an 18-pixel gap.
        Dim pointSize As New System.Drawing.Size(47, 19)
        Dim pressSize As New System.Drawing.Size(72, 19)
        Dim buttonSize As New System.Drawing.Size(60, 19)

        'リスト作成
        Make_cboLineType_List()
        Make_OperatorName_List()
        CboOperatorName.SelectedItem = OperatorInfo.LastOperator

        ' The flag is raised before CboLineType.SelectedIndex is assigned below, so that
        ' assignment fires CboLineType_SelectedIndexChanged during load; that handler enables the
        ' active rows, disables the rest and saves the line type and reference pressures again.
        myFormLoadFlag = True
        mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
        myCalPressFlag = False
        Press_EditEnable = False
        Clear_SampleFinishFlag()            'サンプル完了フラグクリア

        'ポイント毎のコントロールを作成
        ReDim LblPointNo(MAX_POINT_PRESS)
        ReDim TxtStdPress(MAX_POINT_PRESS)
        ReDim TxtPress(MAX_POINT_PRESS)
        ReDim BtnStartStop(MAX_POINT_PRESS)

        offsetY = 0
        rowHeight = 19

        Me.SuspendLayout()
        ' Rows use indices 1 to MAX_POINT_PRESS, and element 0 of each array is never assigned.
        ' Row i sits at y = 19 × (i − 1), so row 3 starts at y = 38. Each control's name ends in
        ' _i, and the shared handlers split the name on the underscore to find their row.
        For i = 1 To MAX_POINT_PRESS
            'ポイントの表示NO
            LblPointNo(i) = New Label With {.Name = "lblPointNo_" & i.ToString(), _
                                            .Location = New System.Drawing.Point(0, offsetY + rowHeight * (i - 1)), _
                                            .Size = pointSize, _
                                            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, _
                                            .Text = i.ToString(), _
                                            .TextAlign = System.Drawing.ContentAlignment.MiddleCenter}

            '基準圧力入力
            TxtStdPress(i) = New TextBox With {.Location = New System.Drawing.Point(47, offsetY + rowHeight * (i - 1)), _
                                               .Name = "TxtStdPress_" & i.ToString(), _
                                               .Size = pressSize, _
                                               .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, _
                                               .TabIndex = i, _
                                               .Text = "", _
                                               .TextAlign = HorizontalAlignment.Right}
            ' Validating checks the typed text and stores it in Press_Std, and Validated then
            ' reformats the box from Press_Std. The reference boxes take tab positions 1 to
            ' MAX_POINT_PRESS and the measured boxes follow them, so Tab walks down the reference
            ' column first.
            AddHandler TxtStdPress(i).Validating, AddressOf TxtStdPress_Validating
            AddHandler TxtStdPress(i).Validated, AddressOf TxtStdPress_Validated

            '差圧測定値
            TxtPress(i) = New TextBox With {.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte)), _
                                            .Name = "TxtPress_" & i.ToString(), _
                                            .Location = New System.Drawing.Point(119, offsetY + rowHeight * (i - 1)), _
                                            .Size = pressSize, _
                                            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D, _
                                            .TabIndex = i + MAX_POINT_PRESS, _
                                            .MaxLength = 10, _
                                            .Text = "", _
                                            .TextAlign = HorizontalAlignment.Right}
            AddHandler TxtPress(i).Validating, AddressOf TxtPress_Validating

            'スタートストップボタン
            BtnStartStop(i) = New Button With {.Name = "BtnStartStop_" & i.ToString(), _
                                               .Location = New System.Drawing.Point(209, offsetY + rowHeight * (i - 1)), _
                                               .Size = buttonSize, _
                                               .Text = STR_START_BTN, _
                                               .TextAlign = System.Drawing.ContentAlignment.MiddleCenter}
            AddHandler BtnStartStop(i).Click, AddressOf BtnStartStop_Click
        Next

        PnlSample.Controls.AddRange(LblPointNo)
        PnlSample.Controls.AddRange(TxtStdPress)
        PnlSample.Controls.AddRange(TxtPress)
        PnlSample.Controls.AddRange(BtnStartStop)
        Me.ResumeLayout()

        '差圧測定値は読み取り専用
        For i = 1 To MAX_POINT_PRESS
            ' Measured values stay read-only until the title label over that column is clicked,
            ' which opens the active rows for manual entry.
            TxtPress(i).Text = ""
            TxtPress(i).ReadOnly = True
        Next

        MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)

        '設定値を表示
        CboLineType.SelectedIndex = SetData.LineType
        UdSampleTime.Value = SetData.Press_SampleTime

        ' bound is the active point count: line-type index 0 gives 2 points and one straight
        ' segment, and index 4 gives 6 points and five segments. Only the active rows receive the
        ' saved reference pressures; the other rows are blanked.
        bound = CboLineType.SelectedIndex + 2
        For i = 1 To bound
            TxtStdPress(i).Text = SetData.StdPress(i).ToString(STDPRESS_FORMAT)
        Next
        For i = bound + 1 To MAX_POINT_PRESS
            TxtStdPress(i).Text = ""
        Next
    End Sub


#End Region

#Region "フォームコントロール以外"
#Region "フォームＫｅｙ操作セクション"
    'TABキー押下時、次コントロールへフォーカス移動処理
    Private Sub FrmCal_Press_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'RETURN無視(ENTERキー押下時、改行しない)
        If e.KeyCode = Keys.Enter Then
            'Shifキー押下時は、前フォーカスへ
            Me.ProcessTabKey(Not (e.Shift))
            ' ProcessTabKey(True) moves forward, so Enter acts like Tab and Shift+Enter like
            ' Shift+Tab. Marking the key handled keeps the Enter from reaching the focused
            ' control.
            e.Handled = True
        End If

    End Sub
#End Region

#Region "基準圧力入力処理セクション"
    '基準圧力入力ボックスValidatingイベント
    Private Sub TxtStdPress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' The row number comes from the control name: "TxtStdPress_3" splits into "TxtStdPress"
        ' and "3", giving Index 3. splitdt is a form field shared with the other handlers and with
        ' Get_Press, so it holds only the most recent split.
        Dim TxtBox As TextBox = CType(sender, TextBox)
        Dim Index As Integer

        splitdt = TxtBox.Name.Split("_"c)
        Index = CInt(splitdt(1))            'コントロールのインデックス

        ' Numeric text is stored in Press_Std. Non-numeric text cancels validation and keeps focus
        ' in the box. An empty box passes and leaves Press_Std(Index) as it was.
        If IsNumeric(TxtBox.Text) Then
            Press_Std(Index) = CSng(TxtBox.Text)
        Else
            If TxtBox.Text <> "" Then
                e.Cancel = True
            End If
        End If
    End Sub

    '基準圧力入力ボックスValidatedイベント
    Private Sub TxtStdPress_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TxtBox As TextBox = CType(sender, TextBox)
        Dim Index As Integer

        splitdt = TxtBox.Name.Split("_"c)
        Index = CInt(splitdt(1))            'コントロールのインデックス

        ' Rewrites the box from the stored value, so a box the user cleared shows its previous
        ' value again, and a typed value is redisplayed in STDPRESS_FORMAT.
        TxtStdPress(Index).Text = Press_Std(Index).ToString(STDPRESS_FORMAT)
    End Sub

#End Region

#Region "差圧測定値入力処理セクション"
    '差圧測定値入力ボックスValidatingイベント
    Private Sub TxtPress_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim TxtBox As TextBox = CType(sender, TextBox)
        Dim Index As Integer

        splitdt = TxtBox.Name.Split("_"c)
        Index = CInt(splitdt(1))            'コントロールのインデックス

        ' Manual entry counts as a finished sample for that point, and clearing the box marks the
        ' point unsampled. CInt rounds the stored value to a whole number, so 12.6 becomes 13, but
        ' BtnCal_Click reads the box again with CSng, so the calculation uses the text as typed.
        If IsNumeric(TxtBox.Text) Then
            Press_Ave(Index) = CInt(TxtBox.Text)
            mySampleFinishFlag(Index) = True
        Else
            mySampleFinishFlag(Index) = False
            If TxtBox.Text <> "" Then
                e.Cancel = True
            End If
        End If
    End Sub


#End Region

#Region "差圧測定ボタン処理セクション"

    ''' <summary>
    ''' Opens the measured boxes of the active rows for typing and keeps the rest read-only.
    ''' Press_EditEnable remembers this so that a later line-type change keeps the boxes open, and
    ''' only Load sets it back to False.
    ''' </summary>
    Private Sub LblMeasurePressTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMeasurePressTitle.Click
        Dim i As Integer, bound As Integer

        Press_EditEnable = True
        bound = CboLineType.SelectedIndex + 2
        For i = 1 To bound
            TxtPress(i).ReadOnly = False
            TxtPress(i).TabStop = True
        Next
        For i = bound + 1 To MAX_POINT_PRESS
            TxtPress(i).ReadOnly = True
            TxtPress(i).TabStop = False
        Next
    End Sub

    '折れ線タイプ選択時処理
    Private Sub CboLineType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboLineType.SelectedIndexChanged
        Dim i As Integer, bound As Integer

        ' Does nothing until Load has raised the flag. Rows above the new point count are
        ' disabled, their sample flags cleared and their measured text blanked, so shrinking the
        ' line type discards those samples. Rows within the count are re-enabled, with their edit
        ' state taken from Press_EditEnable. Growing the count again leaves the cleared rows
        ' unsampled.
        If myFormLoadFlag = True Then
            SetData.LineType = CboLineType.SelectedIndex
            Reg_Save_LineType()

            bound = SetData.LineType + 2
            For i = 1 To bound
                LblPointNo(i).Enabled = True
                TxtStdPress(i).Enabled = True
                TxtStdPress(i).TabStop = True
                If Press_EditEnable = True Then
                    TxtPress(i).ReadOnly = False
                    TxtPress(i).TabStop = True
                Else
                    TxtPress(i).ReadOnly = True
                    TxtPress(i).TabStop = False
                End If
                BtnStartStop(i).Enabled = True
            Next
            For i = bound + 1 To MAX_POINT_PRESS
                LblPointNo(i).BackColor = SystemColors.Control
                LblPointNo(i).Enabled = False
                TxtStdPress(i).Enabled = False
                TxtPress(i).ReadOnly = True
                TxtPress(i).TabStop = False
                BtnStartStop(i).Enabled = False
                mySampleFinishFlag(i) = 0
                TxtPress(i).Text = ""
            Next

            ' Saves the reference pressures already held in SetData; this handler does not copy
            ' the text boxes into SetData, which only BtnCal_Click does.
            Reg_Save_StdPress()
        End If
    End Sub

    Private Sub UdSampleTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UdSampleTime.ValueChanged

    End Sub

    ''' <summary>
    ''' The sample time is stored and saved when the control validates as focus leaves it, not on
    ''' every change; sampling reads SetData.Press_SampleTime.
    ''' </summary>
    Private Sub UdSampleTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles UdSampleTime.Validated

        SetData.Press_SampleTime = UdSampleTime.Value
        Reg_Save_PressSampleTime()

    End Sub

    'スタートストップボタン処理
    Private Sub BtnStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' One handler serves as both Start and Stop. While a sample runs, DoEvents inside
        ' MultiPoint_ManualSamplingProc lets a second click on the same button enter this handler
        ' again. That click finds mcSAMPLE_BUSY and only sets the stop status, and the outer call,
        ' still inside the sampling loop, carries out the stop.
        Dim BtnStartStop As Button = CType(sender, Button)
        Dim Index As Integer        'ボタンインデックス

        'コントロールのインデックス
        splitdt = BtnStartStop.Name.Split("_"c)
        Index = CInt(splitdt(1))

        Select Case mySampleStatus
            Case EnumSampleStatus.mcSAMPLE_NONE
                ' Until a zero-point calibration has succeeded or been declined for this sample
                ' set, Start asks about it first. Yes runs the calibration and returns without
                ' sampling, so the user presses Start again. No suppresses the question until
                ' BtnNewSample_Click resets both flags. Cancel does nothing.
                If myZeroOffsetFlag = False And myZeroOffsetMaskFlag = False Then
                    Select Case DispMessage_Query_ZeroOffset_NoExecute()
                        Case MsgBoxResult.Cancel
                            Exit Sub
                        Case MsgBoxResult.Yes
                            myZeroOffsetFlag = Press_ZeroOffset()
                            If myZeroOffsetFlag = True Then
                                BtnZeroOffset.Enabled = False
                            End If
                            Exit Sub
                        Case MsgBoxResult.No
                            myZeroOffsetMaskFlag = True
                        Case Else
                    End Select
                End If

                'リサンプリング確認処理（すでにサンプル完了している場合）
                If mySampleFinishFlag(Index) = True Then
                    ' Re-sampling a finished point needs confirmation. Once it is confirmed, the
                    ' point is marked unsampled and its label colour reset before sampling starts,
                    ' so a stopped or failed run leaves the point unsampled.
                    If DispMessage_Query_ReSampling() = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                mySampleFinishFlag(Index) = 0
                LblPointNo(Index).BackColor = SystemColors.Control

                '測定データ数
                myMeasureCount_Limit = SetData.Press_SampleTime * 2 + 1
                ReDim myPress(myMeasureCount_Limit)
                '測定時間[秒]
                mySampleTime_Limit = SetData.Press_SampleTime

                'サンプリングプロシージャ
                If MultiPoint_ManualSamplingProc(Index) = True Then
                    ' The procedure returns False on any USB or communication failure, and then
                    ' neither branch runs. Otherwise its final status picks the message:
                    ' mcSAMPLE_STOP after a Stop click, mcSAMPLE_FINISH after a full run.
                    Select Case mySampleStatus
                        Case EnumSampleStatus.mcSAMPLE_STOP
                            '停止プロシージャでコントロールの表示更新
                            LblMessage.Text = "サンプリングを中止しました。"
                            TxtStdPress(Index).Focus()
                            mySampleFinishFlag(Index) = 0
                        Case EnumSampleStatus.mcSAMPLE_FINISH
                            '終了処理
                            TxtStdPress(Index).Focus()  '基準圧力入力にフォーカス

                            LblMessage.Text = "ポイント" & Index.ToString & "のサンプリングが終了しました。"
                            LblPointNo(Index).BackColor = Color.LightGreen
                            mySampleFinishFlag(Index) = True
                    End Select
                End If

                ' Reset in every outcome so that the next click starts a new sample.
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
            Case EnumSampleStatus.mcSAMPLE_BUSY
                ' Reached only through a re-entrant click during the sampling loop; the other
                ' Start buttons are disabled then, so the click comes from the running row's
                ' button.
                MultiPoint_SamplingStop()

            Case Else
                mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
        End Select

    End Sub

    ''' <summary>
    ''' Runs the same calibration as the Yes answer at Start. On success the button stays disabled
    ''' until BtnNewSample_Click re-enables it.
    ''' </summary>
    Private Sub BtnZeroOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnZeroOffset.Click
        myZeroOffsetFlag = Press_ZeroOffset()
        If myZeroOffsetFlag = True Then
            BtnZeroOffset.Enabled = False
        End If
    End Sub


#End Region

#Region "新規サンプル処理セクション"

    Private Sub BtnNewSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNewSample.Click

        ' Clears all sample flags, measured values and label colours, and re-arms the zero-point
        ' prompt and button. Reference pressures and the computed coefficients are kept.
        If DispMessage_Query_NewSampling() = MsgBoxResult.Yes Then
            Dim i As Integer
            Clear_SampleFinishFlag()            'サンプル完了フラグクリア
            For i = 1 To MAX_POINT_PRESS
                LblPointNo(i).BackColor = SystemColors.Control
                TxtPress(i).Text = ""
            Next

            myZeroOffsetFlag = 0
            myZeroOffsetMaskFlag = 0
            BtnZeroOffset.Enabled = True

            MyDispMessage(EnumMSGID.MSGID_NO_SAMPLE)
        End If

    End Sub

#End Region

#Region "計算ボタン処理セクション"
    ''' <summary>
    ''' Needs every active point sampled or typed in. The boxes, not the arrays, are the source:
    ''' each active row is read again here, and non-numeric text counts as 0.
    ''' </summary>
    Private Sub BtnCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCal.Click
        Dim i As Integer
        Dim point_cnt As Integer
        Dim work As Single
        Dim point As Single
        Dim dat As String

        point_cnt = CboLineType.SelectedIndex + 2

        TotalSampleFinishFlag = Check_TotalSampleFinish(point_cnt)

        If TotalSampleFinishFlag = False Then
            DispMessage_Error_NoSamplePoint()
            MyDispMessage(EnumMSGID.MSGID_NO_FINISH_POINT)

        Else
            For i = 1 To point_cnt
                If IsNumeric(TxtStdPress(i).Text) Then
                    Press_Std(i) = CSng(TxtStdPress(i).Text)
                Else
                    Press_Std(i) = 0
                End If
                If IsNumeric(TxtPress(i).Text) Then
                    Press_Ave(i) = CSng(TxtPress(i).Text)
                Else
                    Press_Ave(i) = 0
                End If
            Next


            'stdpressの単調増加チェック
            point = Press_Std(1)
            ' Reference pressures must strictly rise from point to point. For example, 0, 50, 100
            ' passes, while 0, 50, 50 stops at point 3 with nothing saved or calculated. Measured
            ' averages are not checked.
            For i = 2 To point_cnt
                If (point < Press_Std(i)) Then
                    point = Press_Std(i)
                Else
                    DispMessage_Error_MultiPoint_StdPress_Setting()
                    Exit Sub    'stdpress設定チェックNG
                End If
            Next
            ' All MAX_POINT_PRESS entries are copied, so rows beyond the active count keep
            ' whatever Press_Std last held for them.
            For i = 1 To MAX_POINT_PRESS
                SetData.StdPress(i) = Press_Std(i)
            Next
            Reg_Save_StdPress()

            'サンプル結果を表示
            CalResult_Header()

            'サンプル結果をファイル保存用に準備
            'データタイトル
            FileSave_Header()
            ' The display and the file text are built side by side, but only the file text gets
            ' this data section; the display shows just the header and the coefficients.
            FileSave_Add("測定データ")
            FileSave_Add("基準圧力[Pa],差圧測定値[Pa]")

            'サンプル結果をファイル保存(測定データの蓄積)
            For i = 1 To point_cnt
                dat = Press_Std(i).ToString(STDPRESS_FORMAT)
                dat = dat & "," & Press_Ave(i).ToString(PRESS_FORMAT)
                FileSave_Add(dat)
            Next
            FileSave_Add("")

            ' Entries 1 to 5 are cleared first. A segment skipped below, or one beyond the current
            ' count after a switch to fewer points, is therefore sent as zeros rather than as an
            ' earlier result.
            For i = 1 To 5
                PressCoefs(i).a = 0
                PressCoefs(i).b = 0
                PressCoefs(i).Press = 0
            Next

            ' Segment i maps a measured value between Press_Ave(i) and Press_Ave(i + 1) to
            ' reference pressure as a·x + b through both end points. Press holds the measured
            ' value at the segment's upper end, except that the last segment gets 100. Two
            ' neighbouring points with equal averages leave that segment at zero.
            For i = 1 To point_cnt - 1
                work = Press_Ave(i + 1) - Press_Ave(i)
                If work <> 0 Then
                    '切換基準圧力
                    If i = point_cnt - 1 Then
                        PressCoefs(i).Press = 100
                    Else
                        PressCoefs(i).Press = Press_Ave(i + 1)
                    End If

                    ' Example: references 0 and 100 with averages 2 and 102 give a = 100 / 100 = 1
                    ' and b = 0 − 1·2 = −2. With three points, references 0, 50, 100 and averages
                    ' 1, 51, 101, segment 1 gets a = 1, b = −1, P = 51, and segment 2 gets a = 1,
                    ' b = −1, P = 100.
                    PressCoefs(i).a = (Press_Std(i + 1) - Press_Std(i)) / work
                    PressCoefs(i).b = Press_Std(i) - (PressCoefs(i).a * Press_Ave(i))
                End If
            Next

            'パラメータ部を追加
            CalResult_Add("圧力係数")
            FileSave_Add("圧力係数")

            ' Each segment produces three lines: aN and bN in the default number format, and PN in
            ' PRESS_FORMAT with a Pa suffix.
            For i = 1 To point_cnt - 1
                dat = "a" & i.ToString & "," & PressCoefs(i).a.ToString
                CalResult_Add(dat)
                FileSave_Add(dat)
                dat = "b" & i.ToString & "," & PressCoefs(i).b.ToString
                CalResult_Add(dat)
                FileSave_Add(dat)
                dat = "P" & i.ToString & "," & PressCoefs(i).Press.ToString(PRESS_FORMAT) & "Pa"
                CalResult_Add(dat)
                FileSave_Add(dat)
            Next
            CalResult_Add("")
            FileSave_Add("")

            MyDispMessage(EnumMSGID.MSGID_FINISH_CAL_COEFS)


            ' Saving, writing to the device and OK become available only here. Button_Enable after
            ' a sample does not turn them back on, so any new sample needs a fresh calculation
            ' before they return.
            BtnFileSave.Enabled = True
            BtnSet.Enabled = True
            BtnOK.Enabled = True
        End If

    End Sub

#End Region

#Region "ファイル保存処理セクション"
    Private Sub BtnFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFileSave.Click
        Dim time_now As String
        Dim InitFileName As String
        Dim ret As Integer

        ' The 14-digit timestamp runs from year to second, so suggested file names differ for
        ' saves made in different seconds.
        time_now = Now.ToString("yyyyMMddHHmmss")

        InitFileName = "DiffPress_" & time_now & ".csv"
        ret = FileResult_DataSave(InitFileName) '保存先ファイルのフルパス文字列(*.csv) 

        Select Case ret
            Case 0          '正常
                DispMessage_Finish_CalData_FileSave()

            Case 1          '通常系異常
                DispMessage_Error_FileSave()

            Case 2          'キャンセル
                DispMessage_Cancel_FileSave()

        End Select

    End Sub

#End Region

#Region "補正係数設定処理セクション"
    Private Sub BtnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSet.Click
        Dim err As Integer

        ' Everything is locked during the write because Set_PressCoefs pumps messages with
        ' DoEvents; otherwise clicks could start a sample or close the form mid-transfer.
        GrpSample.Enabled = False           'サンプル取得コントロール全体無効化
        GrpCoefs.Enabled = False            '補正係数コントロール全体無効化
        GrpInfo.Enabled = False             '校正情報コントロール全体無効化
        BtnOK.Enabled = False            'OKボタン無効化
        BtnCancel.Enabled = False            'キャンセルボタン無効化


        err = Set_PressCoefs()


        GrpSample.Enabled = True            'サンプル取得コントロール全体有効化
        GrpCoefs.Enabled = True             '補正係数コントロール全体有効化
        GrpInfo.Enabled = True              '校正情報コントロール全体有効化
        BtnOK.Enabled = True             'OKボタン有効化
        ' Set_PressCoefs returns 1 only after the device accepts the coefficients. Cancel then
        ' stays disabled, which leaves OK as the way to close.
        If err = 1 Then
            BtnCancel.Enabled = False            'キャンセルボタン無効化
        Else
            BtnCancel.Enabled = True            'キャンセルボタン有効化
        End If

    End Sub

#End Region

#Region "OK、キャンセルボタン処理セクション"

#Region "OK処理"
    ''' <summary>
    ''' Saves the operator list and the last operator, then closes without sending anything to the
    ''' device.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Update_OperatorInfo()
        Me.Close()
    End Sub

#End Region

#Region "キャンセルボタンClickイベント処理"
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        ' If a zero-point calibration has entered adjustment mode (myCalPressFlag), Cancel opens
        ' the device again and sends Comm_OCP(2) before closing. The flag is cleared whether or
        ' not the device could be reached, and once the user confirms, the form closes in every
        ' case.
        If DispMessage_Query_CalcPress_Cancel() = MsgBoxResult.Yes Then

            If myCalPressFlag = True Then
                '使用可能なUSB機器数を取得
                myUsbDeviceCount = Usb_GetDeviceCount()
                If myUsbDeviceCount = 0 Then
                    myCalPressFlag = False

                Else
                    If Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then
                        myCalPressFlag = False

                    Else
                        'ＵＳＢ通信設定
                        If Usb_SetConfig(enumUSB_CONFIG_BAUDRATE.BAUD_38400, enumUSB_CONFIG_PARITY.PARITY_NONE, enumUSB_CONFIG_DATA_BITS.DATA_8, enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then
                            myCalPressFlag = False
                            Usb_DeviceClose()

                        Else
                            Dim cal_data As String = ""

                            Comm.Comm_OCP(2, cal_data)  '圧力補正計算実行（０：終了、１：開始）

                            myCalPressFlag = False

                            Usb_DeviceClose()
                        End If
                    End If
                End If
            End If

            Me.Close()
        End If
    End Sub
#End Region

#End Region

#Region "差圧測定値取得処理"
    ''' <summary>
    ''' Requests one reading and parses it. The second character of the first comma-separated field
    ''' goes to err. The first four characters of the second field, read as a number, are divided by
    ''' 10, so "0123" gives 12.3. press changes only on an OK reply that carries data, and an OK
    ''' reply without data leaves it as it was. The return value is the communication result, not
    ''' err.
    ''' </summary>
    Private Function Get_Press(ByRef press As Single) As Integer
        Dim ret As EnumCOMM_RESPONSE
        Dim recv_data As String = ""
        Dim err As Integer

        ret = Comm.Comm_RMP(recv_data)

        If ret = EnumCOMM_RESPONSE.COMM_RES_OK Then
            If recv_data <> "" Then
                splitdt = recv_data.Split(","c)
                err = CInt(splitdt(0).Substring(1, 1))
                press = CSng(splitdt(1).Substring(0, 4)) / 10
            End If
        End If

        Get_Press = ret

    End Function
#End Region

#Region "圧力補正係数設定処理"
    ''' <summary>
    ''' Returns 1 once the device accepts the coefficients. It returns 0 for a missing device, an
    ''' open or configuration failure, an EEPROM error or exhausted retries, and any other response
    ''' leaves −1. Timeouts are retried up to RETRY_MAX times, and every other reply ends the loop.
    ''' Once the link is configured, Comm_OCP(0) is sent and myCalPressFlag is cleared whatever the
    ''' write result, so Cancel no longer sends its own command afterwards.
    ''' </summary>
    Private Function Set_PressCoefs() As Integer
        Dim ret As EnumCOMM_RESPONSE
        Dim err As Integer

        '使用可能なUSB機器数を取得
        myUsbDeviceCount = Usb_GetDeviceCount()
        If myUsbDeviceCount = 0 Then
            err = 0
            DispMessage_Error_UsbDeviceNone()

            Usb_DeviceClose()
            Set_PressCoefs = err
            Exit Function
        End If

        err = Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME)
        If err <> 0 Then
            err = 0
            Set_PressCoefs = err
            Exit Function
        End If

        'ＵＳＢ通信設定
        err = Usb_SetConfig(enumUSB_CONFIG_BAUDRATE.BAUD_38400, enumUSB_CONFIG_PARITY.PARITY_NONE, enumUSB_CONFIG_DATA_BITS.DATA_8, enumUSB_CONFIG_STOP_BITS.STOP_1)
        If err <> 0 Then
            err = 0
            Usb_DeviceClose()
            Set_PressCoefs = err
            Exit Function
        End If


        RetryCount = 0

        err = -1
        Do
            ' DoEvents keeps the window responsive between retries; BtnSet_Click has already
            ' disabled the groups and dialog buttons.
            System.Windows.Forms.Application.DoEvents()

            ret = Send_PressCoefs(SetData.LineType, PressCoefs)

            Select Case ret
                Case EnumCOMM_RESPONSE.COMM_RES_OK
                    err = 1

                Case EnumCOMM_RESPONSE.COMM_RES_ERROR_EEPROM
                    err = 0
                    MyDispMessage(EnumMSGID.MSGID_ERROR_PRESS_COEFS)

                Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                    RetryCount += 1
                    If RetryCount >= RETRY_MAX Then Exit Do

                Case Else

            End Select

        Loop Until ret <> EnumCOMM_RESPONSE.COMM_RES_TIMEOUT

        ' Running out of retries leaves ret at the timeout value, so err becomes 0 here rather
        ' than staying at −1.
        If ret = EnumCOMM_RESPONSE.COMM_RES_TIMEOUT Then
            err = 0
        End If

        Dim cal_data As String = ""
        ret = Comm.Comm_OCP(0, cal_data)   '圧力補正計算終了
        myCalPressFlag = False

        '圧力補正係数設定終了処理
        DispMessage_Finish_PressCoefsSet(err)
        MyDispMessage(EnumMSGID.MSGID_FINISH_PRESS_COEFS)

        Usb_DeviceClose()

        Set_PressCoefs = err

    End Function
#End Region

#Region "圧力補正係数設定・ＳＰＣコマンド処理"
    ''' <summary>
    ''' Sends the line type and coefficients, then waits up to COMM_DATASAVE_RESPONSE_TIMEOUT for a
    ''' reply. The second character of the reply, converted with CInt, becomes the result, so the
    ''' caller compares the device's digit directly with EnumCOMM_RESPONSE values. A failed send or
    ''' receive returns that communication result, and an empty reply returns the OK from the
    ''' receive.
    ''' </summary>
    Private Function Send_PressCoefs(ByVal type As Integer, ByVal coefs() As PressCoefs_t) As EnumCOMM_RESPONSE
        Dim resp As EnumCOMM_RESPONSE

        resp = Comm.Send_WPC(type, coefs)
        '
        If resp = EnumCOMM_RESPONSE.COMM_RES_OK Then
            Dim rcv_dat As String = ""

            resp = Comm.GetReceiveData(rcv_dat, COMM_DATASAVE_RESPONSE_TIMEOUT)
            If resp = EnumCOMM_RESPONSE.COMM_RES_OK Then
                If Not rcv_dat = "" Then
                    resp = CInt(rcv_dat.Substring(1, 1))
                End If
            End If
        End If

        Send_PressCoefs = resp
    End Function

#End Region

#Region "タイマー処理セクション"
#Region "測定タイマー処理"
    ''' <summary>
    ''' Disabling before setting the interval restarts the count, so the first tick comes a full 500
    ''' ms after the call. Each tick only raises myMeasureFlag, and the sampling loop clears it, so
    ''' ticks that arrive while a reading is in progress merge into one.
    ''' </summary>
    Private Sub Start_MeasureTimer()
        With TmrMeasure
            .Enabled = False
            .Interval = 500
            .Enabled = True
        End With
    End Sub

    Private Sub Stop_MeasureTimer()
        With TmrMeasure
            .Enabled = False
        End With
    End Sub

    Private Sub TmrMeasure_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrMeasure.Tick
        myMeasureFlag = True
    End Sub
#End Region

#Region "サンプリング時間カウントタイマー処理"

    ''' <summary>
    ''' Counts whole seconds of sampling. The timeout flag is raised only on the tick where the
    ''' count equals the limit; the sampling loop compares mySampleTime with the limit itself.
    ''' </summary>
    Private Sub Start_SampleTimer()
        With TmrSampleInterval
            .Enabled = False
            .Interval = 1000
            .Enabled = True
        End With
    End Sub

    Private Sub Stop_SampleTimer()
        With TmrSampleInterval
            .Enabled = False
        End With
    End Sub

    Private Sub TmrSampleInterval_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrSampleInterval.Tick
        mySampleTime += 1
        If mySampleTime = mySampleTime_Limit Then mySampleTimeoutFlag = True
    End Sub

#End Region

#End Region

#Region "フォームコントロール操作処理セクション"


#Region "スタートストップボタン処理"
    'サンプリング中に自分以外の全てのスタートストップボタンを無効化
    Private Sub StartButton_AllDisable(ByVal index As Integer)
        ' Leaves only the running row's button clickable, so the only re-entrant click during
        ' sampling is that row's Stop.
        Dim i As Integer

        For i = 1 To MAX_POINT_PRESS
            If i <> index Then BtnStartStop(i).Enabled = False
        Next
    End Sub

    '全てのスタートストップボタンを有効化
    Private Sub StartButton_Enable()
        Dim i As Integer
        ' Re-enables by line type instead of restoring earlier state: rows up to the active count
        ' are turned on and the rest off.
        Dim bound As Integer = CboLineType.SelectedIndex + 2

        For i = 1 To bound
            BtnStartStop(i).Enabled = True
        Next
        For i = bound + 1 To MAX_POINT_PRESS
            BtnStartStop(i).Enabled = False
        Next

    End Sub

#End Region

#Region "スタートストップボタン処理以外"
    'サンプリング中にスタートストップ以外のボタンを無効化
    Private Sub Button_Disable()
        GrpSampleSet.Enabled = False        'サンプル取得設定全体無効化
        GrpCoefs.Enabled = False            '補正係数コントロール全体無効化
        BtnNewSample.Enabled = False        '新規サンプルボタン無効化
        BtnFileSave.Enabled = False         'ファイル保存ボタン無効化
        BtnSet.Enabled = False              '設定ボタン無効化
        BtnOK.Enabled = False               'OKボタン無効化

        BtnCancel.Enabled = False           'キャンセルボタン無効
    End Sub
    'サンプリング終了後にスタートストップ以外のボタンを有効化
    Private Sub Button_Enable()
        ' Restores only the groups, New Sample and Cancel; File Save, Set and OK stay off until
        ' BtnCal_Click.
        GrpSampleSet.Enabled = True         'サンプル取得設定全体有効化
        GrpCoefs.Enabled = True             '補正係数コントロール全体有効化
        BtnNewSample.Enabled = True         '新規サンプルボタン有効化

        BtnCancel.Enabled = True            'キャンセルボタン有効

    End Sub

#End Region

#End Region

#Region "フォーム全体の状態取得処理セクション"

#Region "サンプル完フラグのクリア処理"
    'サンプル完フラグのクリア処理
    Private Sub Clear_SampleFinishFlag()
        Dim i As Integer
        For i = 1 To MAX_POINT_PRESS
            mySampleFinishFlag(i) = False
        Next
    End Sub
#End Region

#End Region

#Region "状態チェックセクション"
#Region "全てのポイントサンプル完のチェック処理"
    ''' <summary>
    ''' Stops at the first unsampled point among 1 to cnt and ignores points above cnt. With cnt 3
    ''' and flags True, False, True, it returns False at point 2.
    ''' </summary>
    Private Function Check_TotalSampleFinish(ByVal cnt As Integer) As Boolean
        Dim i As Short
        Dim ret As Boolean

        ret = True
        For i = 1 To cnt
            If mySampleFinishFlag(i) = False Then
                ret = False
                Exit For
            End If
        Next
        Check_TotalSampleFinish = ret
    End Function

#End Region
#End Region

#Region "リスト作成セクション"
#Region "ポイントタイプリスト作成"
    ''' <summary>
    ''' The item order fixes the meaning of SelectedIndex: index n selects n + 2 points and n + 1
    ''' segments, and the header and file record that index.
    ''' </summary>
    Private Sub Make_cboLineType_List()

        With CboLineType
            .Items.Clear()
            .Items.Add("直線")
            .Items.Add("1点折れ線")
            .Items.Add("2点折れ線")
            .Items.Add("3点折れ線")
            .Items.Add("4点折れ線")
        End With

    End Sub

#End Region

#Region "作業名リスト作成"
    Private Sub Make_OperatorName_List()
        Dim name As String

        For Each name In OperatorInfo.OperatorNames
            CboOperatorName.Items.Add(name)
        Next
    End Sub

#End Region


#End Region

#Region "デフォルト処理"
#Region "ゼロ点校正処理"
    ''' <summary>
    ''' Asks for confirmation, then sends Comm_OCP(1), Comm_ZOF and Comm_PCI in that order, stopping
    ''' at the first that does not answer OK. It returns True only when all three succeed.
    ''' myCalPressFlag is set as soon as the first succeeds, so Cancel still sends its command if a
    ''' later step fails. The device is closed and the controls re-enabled on every path, including
    ''' when the user declines.
    ''' </summary>
    Private Function Press_ZeroOffset() As Boolean
        Dim zeroOffsetFlag As Boolean = False

        GrpSample.Enabled = False
        GrpCoefs.Enabled = False
        BtnOK.Enabled = False
        BtnCancel.Enabled = False

        If DispMessage_Query_ZeroOffset() = MsgBoxResult.Yes Then

            '使用可能なUSB機器数を取得
            myUsbDeviceCount = Usb_GetDeviceCount()
            If myUsbDeviceCount = 0 Then
                DispMessage_Error_UsbDeviceNone()

            Else
                If Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) <> 0 Then
                    DispMessage_Error_UsbDeviceNone()

                Else
                    'ＵＳＢ通信設定
                    If Usb_SetConfig(enumUSB_CONFIG_BAUDRATE.BAUD_38400, enumUSB_CONFIG_PARITY.PARITY_NONE, enumUSB_CONFIG_DATA_BITS.DATA_8, enumUSB_CONFIG_STOP_BITS.STOP_1) <> 0 Then
                        DispMessage_Error_NoResponse()

                    Else
                        Dim res As EnumCOMM_RESPONSE
                        Dim recv_data As String = ""

                        '圧力調整モードへ
                        res = Comm.Comm_OCP(1, recv_data)
                        If res <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                            DispMessage_Error_CommTimeout()
                        Else

                            myCalPressFlag = True

                            'Ｚ点校正処理
                            recv_data = ""
                            res = Comm.Comm_ZOF(recv_data)

                            If res <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                                DispMessage_Error_CommTimeout()
                            Else
                                '圧力表示要求
                                recv_data = ""
                                res = Comm.Comm_PCI(recv_data)

                                If res <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                                    DispMessage_Error_CommTimeout()

                                Else
                                    DispMessage_Finish_ZeroOffset()
                                    zeroOffsetFlag = True
                                End If

                            End If
                        End If

                    End If
                End If
            End If

        End If

        Usb_DeviceClose()

        GrpSample.Enabled = True
        GrpCoefs.Enabled = True
        BtnOK.Enabled = True
        BtnCancel.Enabled = True

        Press_ZeroOffset = zeroOffsetFlag

    End Function

#End Region

#Region "作業者情報更新処理"
    ''' <summary>
    ''' Rebuilds the saved name list from the combo, dropping blank entries, but only when the combo
    ''' has items; otherwise the old list stays. The current text becomes LastOperator even when
    ''' blank, and both are saved together.
    ''' </summary>
    Private Sub Update_OperatorInfo()
        Dim i As Integer

        With OperatorInfo
            If CboOperatorName.Items.Count > 0 Then
                .OperatorNames = Nothing
                .OperatorNames = New Collection
                For i = 0 To CboOperatorName.Items.Count - 1
                    If (Trim(CboOperatorName.Items(i).ToString()) <> "") Then
                        .OperatorNames.Add(CboOperatorName.Items(i))
                    End If
                Next i
            End If
            .LastOperator = CboOperatorName.Text
            Reg_Save_OperatorInfo()
        End With

    End Sub
#End Region

#Region "プログレスバーコントロール制御処理"
    'プログレスバー初期設定処理
    Private Sub Set_Prgbar()
        ' The bar's range is the configured sample time in seconds, and Disp_PrgBar is fed
        ' mySampleTime, so each second of sampling moves it one step.
        With PrgSampleTime
            .Enabled = True

            .Maximum = SetData.Press_SampleTime
            .Minimum = 0
            .Value = 0
        End With
    End Sub

    'プログレスバー終了時処理
    Private Sub Reset_PrgBar()
        With PrgSampleTime
            .Value = 0
            .Enabled = False
        End With
    End Sub

    'プログレスバー表示処理（測定時間側）
    Private Sub Disp_PrgBar(ByVal value As Integer)
        ' A ProgressBar throws when Value exceeds Maximum, so the value is clamped first: with a
        ' maximum of 10, a count of 11 shows 10.
        With PrgSampleTime
            If value > .Maximum Then
                value = .Maximum
            End If
            .Value = value
        End With
    End Sub
#End Region


#End Region

#Region "サンプル処理"
    ''' <summary>
    ''' Runs one point's sample to completion before returning and keeps the UI alive with DoEvents.
    ''' It returns False when the device is missing, cannot be opened or configured, or a reading
    ''' fails, and True after a normal run or a Stop. The row controls are locked at the start; on
    ''' every path they are unlocked, the bar reset and the device closed.
    ''' </summary>
    Private Function MultiPoint_ManualSamplingProc(ByVal Index As Integer) As Boolean
        Dim ret As Boolean = True
        Dim i As Integer
        Dim rcv_error As EnumCOMM_RESPONSE
        Dim press As Single
        Dim total As Single

        TxtPress(Index).Text = ""

        '測定タイムバー初期化
        Set_Prgbar()

        StartButton_AllDisable(Index)     '自分以外のスタートストップボタンを無効
        Button_Disable()                    'その他のボタンを無効化
        BtnStartStop(Index).Text = STR_STOP_BTN        'ボタンのタイトルを変更

        TxtStdPress(Index).Focus()

        '使用可能なUSB機器数を取得
        myUsbDeviceCount = Usb_GetDeviceCount()
        If myUsbDeviceCount = 0 Then
            DispMessage_Error_UsbDeviceNone()
            MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
            ret = False

        ElseIf Usb_DeviceOpen(enumUSB_OPENTYPE.USB_OPEN_DESCRIPTION, USB_DEVICE_NAME) = 0 Then
            'ＵＳＢ通信設定
            If Usb_SetConfig(enumUSB_CONFIG_BAUDRATE.BAUD_38400, enumUSB_CONFIG_PARITY.PARITY_NONE, enumUSB_CONFIG_DATA_BITS.DATA_8, enumUSB_CONFIG_STOP_BITS.STOP_1) = 0 Then
                '測定処理
                mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY

                'メッセージ表示
                MyDispMessage(EnumMSGID.MSGID_EXEC_SAMPLE)

                'メインサンプリングルーチン処理(単圧力系のサンプリングルーチンを適用)
                myMeasureCount = 0
                mySampleTime = 0                'サンプル時間[秒]カウンタをクリア
                myMeasureFlag = False           'サンプル時間[秒]完フラグをクリア
                mySampleTimeoutFlag = False
                Start_MeasureTimer()
                Start_SampleTimer()

                ' Each pass waits for the next 500 ms tick, then takes one reading. A Stop click
                ' or an error changes the status and ends the loop after the current pass.
                ' Reaching the sample time sets mcSAMPLE_NONE, which the Select below treats as a
                ' normal finish.
                Do While (mySampleStatus = EnumSampleStatus.mcSAMPLE_BUSY)
                    'サンプリングを続行するかをチェック
                    Do Until (myMeasureFlag = True)
                        '制御を返上
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    myMeasureFlag = False

                    'データ受信処理
                    RetryCount = 0
                    ' Timeouts are retried up to RETRY_MAX times within one tick, and any other
                    ' error stops at once. Only successful readings advance myMeasureCount, so the
                    ' average below covers good readings only, and each one is shown live in the
                    ' row's box.
                    Do
                        System.Windows.Forms.Application.DoEvents()

                        rcv_error = Get_Press(press)

                        Select Case rcv_error
                            Case EnumCOMM_RESPONSE.COMM_RES_OK
                                myMeasureCount += 1
                                myPress(myMeasureCount) = press
                                TxtPress(Index).Text = myPress(myMeasureCount).ToString(PRESS_FORMAT)

                            Case EnumCOMM_RESPONSE.COMM_RES_TIMEOUT
                                RetryCount += 1
                                If RetryCount >= RETRY_MAX Then Exit Do

                            Case Else
                                mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                                Exit Do
                        End Select

                    Loop Until (rcv_error = EnumCOMM_RESPONSE.COMM_RES_OK)
                    Disp_PrgBar(mySampleTime)           'プログレスバーを表示

                    ' Running out of retries leaves rcv_error at the timeout value, which also
                    ' ends sampling as an error.
                    If rcv_error <> EnumCOMM_RESPONSE.COMM_RES_OK Then
                        mySampleStatus = EnumSampleStatus.mcSAMPLE_ERROR_STOP
                    End If

                    '測定時間による終了処理
                    If mySampleTime >= mySampleTime_Limit Then
                        mySampleStatus = EnumSampleStatus.mcSAMPLE_NONE
                    End If
                Loop

                Stop_MeasureTimer()
                Stop_SampleTimer()

                ' The status after the loop decides the outcome. mcSAMPLE_STOP keeps ret True so
                ' that the caller shows its stop message. An error colours the label red and
                ' returns False. Anything else averages the readings.
                Select Case mySampleStatus
                    Case EnumSampleStatus.mcSAMPLE_STOP
                        DispMessage_Stop_Sample()
                        MyDispMessage(EnumMSGID.MSGID_STOP_SAMPLE)
                    Case EnumSampleStatus.mcSAMPLE_ERROR_STOP
                        LblPointNo(Index).BackColor = Color.Red
                        RetryCount = 0
                        MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
                        ret = False
                    Case Else           '正常終了の場合
                        mySampleFinishFlag(Index) = True
                        LblPointNo(Index).BackColor = Color.LightGreen

                        'サンプリングした差圧データの平均（差圧測定値）
                        total = 0
                        ' Readings 10.0, 10.2 and 10.4 give 30.6 / 3 = 10.2. The status then
                        ' becomes mcSAMPLE_FINISH, so the caller marks the point green.
                        For i = 1 To myMeasureCount
                            total += myPress(i)
                        Next

                        '差圧測定値
                        Press_Ave(Index) = total / myMeasureCount
                        TxtPress(Index).Text = Press_Ave(Index).ToString(PRESS_FORMAT)
                        mySampleStatus = EnumSampleStatus.mcSAMPLE_FINISH

                        MyDispMessage(EnumMSGID.MSGID_FINISH_SAMPLE)
                End Select
            Else
                MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
                ret = False
            End If

        Else
            'メッセージ表示
            MyDispMessage(EnumMSGID.MSGID_ERROR_COMM)
            ret = False
        End If

        Reset_PrgBar()
        StartButton_Enable()                    'スタートストップボタンを有効
        Button_Enable()                         'その他のボタンを有効化
        BtnStartStop(Index).Text = STR_START_BTN     'ボタンのタイトルを変更

        Usb_DeviceClose()

        Return ret
    End Function

#End Region

#Region "「停止」ボタンにより、サンプリングをストップ"
    ''' <summary>
    ''' Only changes the status; MultiPoint_ManualSamplingProc sees it after its current pass and
    ''' stops the timers itself.
    ''' </summary>
    Private Sub MultiPoint_SamplingStop()
        mySampleStatus = EnumSampleStatus.mcSAMPLE_STOP
    End Sub
#End Region

#Region "ステータスバーコントロール表示処理"
    ''' <summary>
    ''' Most messages go to both labels. The coefficient messages clear the sample label, and
    ''' MSGID_STOP_SAMPLE and unknown IDs change neither label.
    ''' </summary>
    Private Sub MyDispMessage(ByVal MsgId As EnumMSGID)

        Select Case MsgId
            Case EnumMSGID.MSGID_BLANK          '空白
                LblMessage.Text = MSG_BLANK
                LblSampleMessage.Text = MSG_BLANK

            Case EnumMSGID.MSGID_NO_SAMPLE      '未サンプリングステータス
                LblMessage.Text = MSG_NO_SAMPLE
                LblSampleMessage.Text = MSG_NO_SAMPLE

            Case EnumMSGID.MSGID_NO_FINISH_POINT    '未測定のポイントがあります
                LblMessage.Text = MSG_NO_FINISH_POINT
                LblSampleMessage.Text = MSG_NO_FINISH_POINT

            Case EnumMSGID.MSGID_EXEC_SAMPLE    'サンプリング中
                LblMessage.Text = MSG_EXEC_SAMPLE
                LblSampleMessage.Text = MSG_EXEC_SAMPLE

            Case EnumMSGID.MSGID_FINISH_SAMPLE      'サンプリング終了
                LblMessage.Text = MSG_FINISH_SAMPLE
                LblSampleMessage.Text = MSG_FINISH_SAMPLE

            Case EnumMSGID.MSGID_FINISH_CAL_COEFS      '補正係数計算完了
                LblMessage.Text = MSG_FINISH_CAL_COEFS
                LblSampleMessage.Text = ""

            Case EnumMSGID.MSGID_FINISH_PRESS_COEFS      '補正係数設定完了
                LblMessage.Text = MSG_FINISH_PRESS_COEFS
                LblSampleMessage.Text = ""

            Case EnumMSGID.MSGID_ERROR_COMM     '通信エラー
                LblMessage.Text = MSG_ERROR_COMM
                LblSampleMessage.Text = MSG_ERROR_COMM

            Case EnumMSGID.MSGID_ERROR_PRESS_COEFS     '圧力補正係数設定エラー
                LblMessage.Text = MSG_ERROR_PRESS_COEFS
                LblSampleMessage.Text = ""

                '仮
            Case EnumMSGID.MSGID_STOP_SAMPLE            'サンプリング停止中
            Case Else
        End Select
    End Sub
#End Region

#Region "作業者入力処理"
    Private Sub CboOperatorName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CboOperatorName.KeyDown
        'ENTERキー
        If e.KeyCode = Keys.Enter Then OperatorName_Add(CboOperatorName.Text)
    End Sub

    ''' <summary>
    ''' Validating runs as focus leaves the combo, so a typed name is trimmed and added even without
    ''' pressing Enter.
    ''' </summary>
    Private Sub CboOperatorName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CboOperatorName.Validating
        OperatorName_Add(CboOperatorName.Text)
    End Sub

    ''' <summary>
    ''' Trims the name, adds it when the list lacks it, and selects it. A blank name is added as an
    ''' empty item, which Update_OperatorInfo drops when saving.
    ''' </summary>
    Private Sub OperatorName_Add(ByVal Name As String)
        With CboOperatorName
            .Text = Trim(Name)
            If .Items.IndexOf(.Text) = -1 Then
                .Items.Add(.Text)
                .SelectedItem = .Text
            Else
                .SelectedItem = .Text
            End If
        End With
    End Sub

    Private Sub CalResult_Clear()
        TxtPressCoefs.Text = ""
        TxtPressCoefs.Refresh()
    End Sub

    '校正結果ヘッダー処理
    Private Sub CalResult_Header()
        ' The header records the line-type index from 0 to 4, not the point count.
        CalResult_Clear()
        CalResult_Add("校正日," & DateTimePicker.Text)
        CalResult_Add("作業者名," & CStr(CboOperatorName.SelectedItem))
        CalResult_Add("備考," & TxtMemo.Text)
        CalResult_Add("折れ線タイプ," & CboLineType.SelectedIndex.ToString())
        CalResult_Add("")
    End Sub

    '表示テキストボックスに追加
    Private Sub CalResult_Add(ByVal str As String)
        TxtPressCoefs.Text &= str & ControlChars.CrLf
        TxtPressCoefs.Refresh()
    End Sub

    '表示テキストボックスの先頭に追加
    Private Sub CalResult_Insert(ByVal str As String)
        ' Prepends, so the file-name line appears above the header in the display only; the saved
        ' file has no such line.
        TxtPressCoefs.Text = str & ControlChars.CrLf & TxtPressCoefs.Text
        TxtPressCoefs.Refresh()
    End Sub

#Region "ファイル保存処理"
    '保存データクリア処理
    Private Sub FileSave_Clear()
        FileSaveData = ""
    End Sub

    'ファイル保存データのヘッダー処理
    Private Sub FileSave_Header()

        FileSave_Clear()
        FileSave_Add("校正日," & DateTimePicker.Text)
        FileSave_Add("作業者名," & CStr(CboOperatorName.SelectedItem))
        ' The memo is wrapped in quotes in the file, so commas in it stay within one CSV field;
        ' the display header shows it unquoted.
        FileSave_Add("備考,""" & TxtMemo.Text & """")
        FileSave_Add("折れ線タイプ," & CboLineType.SelectedIndex.ToString())
        FileSave_Add("")
    End Sub

    '保存データに追加
    Private Sub FileSave_Add(ByVal str As String)
        ' Each line ends in CR LF, and PrintLine later adds one more line break after the whole
        ' text.
        FileSaveData &= str & ControlChars.CrLf
    End Sub

    ''' <summary>
    ''' Returns 0 when the file is written, 1 when the write throws and 2 when the dialog is
    ''' cancelled.
    ''' </summary>
    Private Function FileResult_DataSave(ByVal InitFileName As String) As Integer
        Dim ret As Integer

        With DlgFileSave
            .AddExtension = True
            .Filter = "csvﾌｧｲﾙ(*.csv)|*.csv|ﾃｷｽﾄﾌｧｲﾙ(*.txt)|*.txt|全てのﾌｧｲﾙ(*.*)|*.*"
            .FilterIndex = 0
            .InitialDirectory = DataSaveFolder          '必要ならば、保存先フォルダ名をsetする
            .FileName = InitFileName
            .Title = "保存先ファイルを指定して下さい"

            Select Case .ShowDialog()
                Case System.Windows.Forms.DialogResult.OK   'OKボタンがクリックされたとき
                    Dim FileName As String

                    Dim SaveFileName As String
                    Dim fnum As Integer

                    FileName = DlgFileSave.FileName

                    ' The file name alone is shown in the results. Its folder becomes the next
                    ' initial folder, saved only after the write succeeds.
                    SaveFileName = System.IO.Path.GetFileName(FileName)

                    CalResult_Insert("ﾌｧｲﾙ名," & SaveFileName)

                    '選択されたファイル名を処理する
                    Try
                        ' FreeFile supplies an unused file number, and OpenMode.Output creates the
                        ' file or overwrites an existing one.
                        fnum = FreeFile()
                        FileOpen(fnum, FileName, OpenMode.Output)
                        PrintLine(fnum, FileSaveData)
                        FileClose(fnum)

                        DataSaveFolder = System.IO.Path.GetDirectoryName(FileName)
                        Reg_Save_DataSaveFolder()

                        ret = 0         '保存正常

                    Catch ex As Exception
                        FileClose(fnum)
                        ret = 1         '保存エラー

                    End Try

                Case System.Windows.Forms.DialogResult.Cancel   'キャンセルボタンがクリックされたとき
                    ret = 2         'ユーザーキャンセル

            End Select
        End With

        FileResult_DataSave = ret

    End Function


#End Region

#End Region

#End Region


End Class
