Partial Class FrmCal_Press
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GrpSample As System.Windows.Forms.GroupBox
    Friend WithEvents LblPointTitle As System.Windows.Forms.Label
    Friend WithEvents LblMeasurePressTitle As System.Windows.Forms.Label
    Friend WithEvents GrpSampleSet As System.Windows.Forms.GroupBox
    Friend WithEvents LblSampleTimeUnit As System.Windows.Forms.Label
    Friend WithEvents UdSampleTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblSampleTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LblSampleMessage As System.Windows.Forms.Label
    Friend WithEvents PrgSampleTime As System.Windows.Forms.ProgressBar
    Friend WithEvents LblMessage As System.Windows.Forms.Label
    Friend WithEvents GrpCoefs As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents BtnCal As System.Windows.Forms.Button
    Friend WithEvents LblResultTitle As System.Windows.Forms.Label
    Friend WithEvents TxtPressCoefs As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LblLineTypeTitle As System.Windows.Forms.Label
    Friend WithEvents CboLineType As System.Windows.Forms.ComboBox
    Friend WithEvents TmrSampleInterval As System.Windows.Forms.Timer
    Friend WithEvents TmrMeasure As System.Windows.Forms.Timer
    Friend WithEvents PnlSample As System.Windows.Forms.Panel
    Friend WithEvents GrpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents TxtMemo As System.Windows.Forms.TextBox
    Friend WithEvents LblMemoTitle As System.Windows.Forms.Label
    Friend WithEvents LblOperatorNameTitle As System.Windows.Forms.Label
    Friend WithEvents LblDateTitle As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CboOperatorName As System.Windows.Forms.ComboBox
    Friend WithEvents BtnFileSave As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnNewSample As System.Windows.Forms.Button
    Friend WithEvents LblStdPressInputTitle As System.Windows.Forms.Label
    Friend WithEvents BtnZeroOffset As System.Windows.Forms.Button
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GrpSample = New System.Windows.Forms.GroupBox()
        Me.BtnZeroOffset = New System.Windows.Forms.Button()
        Me.LblStdPressInputTitle = New System.Windows.Forms.Label()
        Me.BtnNewSample = New System.Windows.Forms.Button()
        Me.PnlSample = New System.Windows.Forms.Panel()
        Me.GrpSampleSet = New System.Windows.Forms.GroupBox()
        Me.CboLineType = New System.Windows.Forms.ComboBox()
        Me.LblLineTypeTitle = New System.Windows.Forms.Label()
        Me.LblSampleTimeUnit = New System.Windows.Forms.Label()
        Me.UdSampleTime = New System.Windows.Forms.NumericUpDown()
        Me.LblSampleTimeTitle = New System.Windows.Forms.Label()
        Me.LblPointTitle = New System.Windows.Forms.Label()
        Me.LblMeasurePressTitle = New System.Windows.Forms.Label()
        Me.PrgSampleTime = New System.Windows.Forms.ProgressBar()
        Me.LblSampleMessage = New System.Windows.Forms.Label()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.GrpCoefs = New System.Windows.Forms.GroupBox()
        Me.BtnFileSave = New System.Windows.Forms.Button()
        Me.BtnSet = New System.Windows.Forms.Button()
        Me.BtnCal = New System.Windows.Forms.Button()
        Me.LblResultTitle = New System.Windows.Forms.Label()
        Me.TxtPressCoefs = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.TmrSampleInterval = New System.Windows.Forms.Timer(Me.components)
        Me.TmrMeasure = New System.Windows.Forms.Timer(Me.components)
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.GrpInfo = New System.Windows.Forms.GroupBox()
        Me.TxtMemo = New System.Windows.Forms.TextBox()
        Me.LblMemoTitle = New System.Windows.Forms.Label()
        Me.LblOperatorNameTitle = New System.Windows.Forms.Label()
        Me.LblDateTitle = New System.Windows.Forms.Label()
        Me.DateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CboOperatorName = New System.Windows.Forms.ComboBox()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.GrpSample.SuspendLayout()
        Me.GrpSampleSet.SuspendLayout()
        CType(Me.UdSampleTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCoefs.SuspendLayout()
        Me.GrpInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpSample
        '
        Me.GrpSample.Controls.Add(Me.BtnZeroOffset)
        Me.GrpSample.Controls.Add(Me.LblStdPressInputTitle)
        Me.GrpSample.Controls.Add(Me.BtnNewSample)
        Me.GrpSample.Controls.Add(Me.PnlSample)
        Me.GrpSample.Controls.Add(Me.GrpSampleSet)
        Me.GrpSample.Controls.Add(Me.LblPointTitle)
        Me.GrpSample.Controls.Add(Me.LblMeasurePressTitle)
        Me.GrpSample.Controls.Add(Me.PrgSampleTime)
        Me.GrpSample.Controls.Add(Me.LblSampleMessage)
        Me.GrpSample.Location = New System.Drawing.Point(12, 16)
        Me.GrpSample.Name = "GrpSample"
        Me.GrpSample.Size = New System.Drawing.Size(486, 259)
        Me.GrpSample.TabIndex = 0
        Me.GrpSample.TabStop = False
        Me.GrpSample.Text = "サンプル取得"
        '
        'BtnZeroOffset
        '
        Me.BtnZeroOffset.Location = New System.Drawing.Point(340, 118)
        Me.BtnZeroOffset.Name = "BtnZeroOffset"
        Me.BtnZeroOffset.Size = New System.Drawing.Size(104, 37)
        Me.BtnZeroOffset.TabIndex = 304
        Me.BtnZeroOffset.Text = "ゼロ調整と" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "補正係数初期化"
        Me.BtnZeroOffset.UseVisualStyleBackColor = True
        '
        'LblStdPressInputTitle
        '
        Me.LblStdPressInputTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStdPressInputTitle.Location = New System.Drawing.Point(56, 24)
        Me.LblStdPressInputTitle.Name = "LblStdPressInputTitle"
        Me.LblStdPressInputTitle.Size = New System.Drawing.Size(72, 44)
        Me.LblStdPressInputTitle.TabIndex = 303
        Me.LblStdPressInputTitle.Text = "基準値入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Pa]"
        Me.LblStdPressInputTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnNewSample
        '
        Me.BtnNewSample.Location = New System.Drawing.Point(340, 161)
        Me.BtnNewSample.Name = "BtnNewSample"
        Me.BtnNewSample.Size = New System.Drawing.Size(104, 37)
        Me.BtnNewSample.TabIndex = 302
        Me.BtnNewSample.Text = "新規サンプル"
        Me.BtnNewSample.UseVisualStyleBackColor = True
        '
        'PnlSample
        '
        Me.PnlSample.Location = New System.Drawing.Point(9, 68)
        Me.PnlSample.Name = "PnlSample"
        Me.PnlSample.Size = New System.Drawing.Size(277, 117)
        Me.PnlSample.TabIndex = 292
        '
        'GrpSampleSet
        '
        Me.GrpSampleSet.Controls.Add(Me.CboLineType)
        Me.GrpSampleSet.Controls.Add(Me.LblLineTypeTitle)
        Me.GrpSampleSet.Controls.Add(Me.LblSampleTimeUnit)
        Me.GrpSampleSet.Controls.Add(Me.UdSampleTime)
        Me.GrpSampleSet.Controls.Add(Me.LblSampleTimeTitle)
        Me.GrpSampleSet.Location = New System.Drawing.Point(292, 24)
        Me.GrpSampleSet.Name = "GrpSampleSet"
        Me.GrpSampleSet.Size = New System.Drawing.Size(184, 88)
        Me.GrpSampleSet.TabIndex = 291
        Me.GrpSampleSet.TabStop = False
        Me.GrpSampleSet.Text = "サンプル設定"
        '
        'CboLineType
        '
        Me.CboLineType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboLineType.Location = New System.Drawing.Point(84, 20)
        Me.CboLineType.Name = "CboLineType"
        Me.CboLineType.Size = New System.Drawing.Size(92, 20)
        Me.CboLineType.TabIndex = 9
        '
        'LblLineTypeTitle
        '
        Me.LblLineTypeTitle.Location = New System.Drawing.Point(8, 20)
        Me.LblLineTypeTitle.Name = "LblLineTypeTitle"
        Me.LblLineTypeTitle.Size = New System.Drawing.Size(72, 20)
        Me.LblLineTypeTitle.TabIndex = 8
        Me.LblLineTypeTitle.Text = "折れ線タイプ"
        Me.LblLineTypeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSampleTimeUnit
        '
        Me.LblSampleTimeUnit.Location = New System.Drawing.Point(152, 52)
        Me.LblSampleTimeUnit.Name = "LblSampleTimeUnit"
        Me.LblSampleTimeUnit.Size = New System.Drawing.Size(24, 20)
        Me.LblSampleTimeUnit.TabIndex = 7
        Me.LblSampleTimeUnit.Text = "秒"
        Me.LblSampleTimeUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UdSampleTime
        '
        Me.UdSampleTime.Location = New System.Drawing.Point(104, 52)
        Me.UdSampleTime.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.UdSampleTime.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.UdSampleTime.Name = "UdSampleTime"
        Me.UdSampleTime.Size = New System.Drawing.Size(48, 19)
        Me.UdSampleTime.TabIndex = 6
        Me.UdSampleTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UdSampleTime.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'LblSampleTimeTitle
        '
        Me.LblSampleTimeTitle.Location = New System.Drawing.Point(8, 48)
        Me.LblSampleTimeTitle.Name = "LblSampleTimeTitle"
        Me.LblSampleTimeTitle.Size = New System.Drawing.Size(92, 32)
        Me.LblSampleTimeTitle.TabIndex = 5
        Me.LblSampleTimeTitle.Text = "1ポイントあたりの測定時間"
        Me.LblSampleTimeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblPointTitle
        '
        Me.LblPointTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPointTitle.Location = New System.Drawing.Point(9, 24)
        Me.LblPointTitle.Name = "LblPointTitle"
        Me.LblPointTitle.Size = New System.Drawing.Size(47, 44)
        Me.LblPointTitle.TabIndex = 165
        Me.LblPointTitle.Text = "ポイント"
        Me.LblPointTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMeasurePressTitle
        '
        Me.LblMeasurePressTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblMeasurePressTitle.Location = New System.Drawing.Point(128, 24)
        Me.LblMeasurePressTitle.Name = "LblMeasurePressTitle"
        Me.LblMeasurePressTitle.Size = New System.Drawing.Size(72, 44)
        Me.LblMeasurePressTitle.TabIndex = 167
        Me.LblMeasurePressTitle.Text = "差圧測定値" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " [Pa]"
        Me.LblMeasurePressTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrgSampleTime
        '
        Me.PrgSampleTime.Location = New System.Drawing.Point(180, 226)
        Me.PrgSampleTime.Name = "PrgSampleTime"
        Me.PrgSampleTime.Size = New System.Drawing.Size(296, 20)
        Me.PrgSampleTime.TabIndex = 279
        '
        'LblSampleMessage
        '
        Me.LblSampleMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSampleMessage.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSampleMessage.Location = New System.Drawing.Point(8, 226)
        Me.LblSampleMessage.Name = "LblSampleMessage"
        Me.LblSampleMessage.Size = New System.Drawing.Size(164, 20)
        Me.LblSampleMessage.TabIndex = 280
        Me.LblSampleMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMessage
        '
        Me.LblMessage.BackColor = System.Drawing.Color.Yellow
        Me.LblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblMessage.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMessage.Location = New System.Drawing.Point(504, 23)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(312, 24)
        Me.LblMessage.TabIndex = 280
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GrpCoefs
        '
        Me.GrpCoefs.Controls.Add(Me.BtnFileSave)
        Me.GrpCoefs.Controls.Add(Me.BtnSet)
        Me.GrpCoefs.Controls.Add(Me.BtnCal)
        Me.GrpCoefs.Controls.Add(Me.LblResultTitle)
        Me.GrpCoefs.Controls.Add(Me.TxtPressCoefs)
        Me.GrpCoefs.Location = New System.Drawing.Point(504, 50)
        Me.GrpCoefs.Name = "GrpCoefs"
        Me.GrpCoefs.Size = New System.Drawing.Size(316, 225)
        Me.GrpCoefs.TabIndex = 281
        Me.GrpCoefs.TabStop = False
        Me.GrpCoefs.Text = "補正係数"
        '
        'BtnFileSave
        '
        Me.BtnFileSave.Enabled = False
        Me.BtnFileSave.Location = New System.Drawing.Point(14, 192)
        Me.BtnFileSave.Name = "BtnFileSave"
        Me.BtnFileSave.Size = New System.Drawing.Size(112, 23)
        Me.BtnFileSave.TabIndex = 110
        Me.BtnFileSave.Text = "ファイル保存"
        '
        'BtnSet
        '
        Me.BtnSet.Enabled = False
        Me.BtnSet.Location = New System.Drawing.Point(229, 192)
        Me.BtnSet.Name = "BtnSet"
        Me.BtnSet.Size = New System.Drawing.Size(75, 23)
        Me.BtnSet.TabIndex = 14
        Me.BtnSet.Text = "設定"
        '
        'BtnCal
        '
        Me.BtnCal.Location = New System.Drawing.Point(224, 24)
        Me.BtnCal.Name = "BtnCal"
        Me.BtnCal.Size = New System.Drawing.Size(76, 24)
        Me.BtnCal.TabIndex = 13
        Me.BtnCal.Text = "計算"
        '
        'LblResultTitle
        '
        Me.LblResultTitle.Location = New System.Drawing.Point(12, 32)
        Me.LblResultTitle.Name = "LblResultTitle"
        Me.LblResultTitle.Size = New System.Drawing.Size(60, 16)
        Me.LblResultTitle.TabIndex = 1
        Me.LblResultTitle.Text = "結果表示"
        Me.LblResultTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtPressCoefs
        '
        Me.TxtPressCoefs.Location = New System.Drawing.Point(12, 52)
        Me.TxtPressCoefs.Multiline = True
        Me.TxtPressCoefs.Name = "TxtPressCoefs"
        Me.TxtPressCoefs.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtPressCoefs.Size = New System.Drawing.Size(292, 134)
        Me.TxtPressCoefs.TabIndex = 0
        '
        'BtnOK
        '
        Me.BtnOK.Enabled = False
        Me.BtnOK.Location = New System.Drawing.Point(733, 305)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 36)
        Me.BtnOK.TabIndex = 17
        Me.BtnOK.Text = "OK"
        '
        'GrpInfo
        '
        Me.GrpInfo.Controls.Add(Me.TxtMemo)
        Me.GrpInfo.Controls.Add(Me.LblMemoTitle)
        Me.GrpInfo.Controls.Add(Me.LblOperatorNameTitle)
        Me.GrpInfo.Controls.Add(Me.LblDateTitle)
        Me.GrpInfo.Controls.Add(Me.DateTimePicker)
        Me.GrpInfo.Controls.Add(Me.CboOperatorName)
        Me.GrpInfo.Location = New System.Drawing.Point(504, 294)
        Me.GrpInfo.Name = "GrpInfo"
        Me.GrpInfo.Size = New System.Drawing.Size(204, 116)
        Me.GrpInfo.TabIndex = 282
        Me.GrpInfo.TabStop = False
        Me.GrpInfo.Text = "校正情報"
        '
        'TxtMemo
        '
        Me.TxtMemo.Location = New System.Drawing.Point(76, 80)
        Me.TxtMemo.MaxLength = 16
        Me.TxtMemo.Name = "TxtMemo"
        Me.TxtMemo.Size = New System.Drawing.Size(112, 19)
        Me.TxtMemo.TabIndex = 112
        '
        'LblMemoTitle
        '
        Me.LblMemoTitle.Location = New System.Drawing.Point(12, 80)
        Me.LblMemoTitle.Name = "LblMemoTitle"
        Me.LblMemoTitle.Size = New System.Drawing.Size(44, 23)
        Me.LblMemoTitle.TabIndex = 228
        Me.LblMemoTitle.Text = "備考"
        Me.LblMemoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblOperatorNameTitle
        '
        Me.LblOperatorNameTitle.Location = New System.Drawing.Point(12, 52)
        Me.LblOperatorNameTitle.Name = "LblOperatorNameTitle"
        Me.LblOperatorNameTitle.Size = New System.Drawing.Size(60, 23)
        Me.LblOperatorNameTitle.TabIndex = 227
        Me.LblOperatorNameTitle.Text = "作業者名"
        Me.LblOperatorNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblDateTitle
        '
        Me.LblDateTitle.Location = New System.Drawing.Point(12, 24)
        Me.LblDateTitle.Name = "LblDateTitle"
        Me.LblDateTitle.Size = New System.Drawing.Size(60, 23)
        Me.LblDateTitle.TabIndex = 226
        Me.LblDateTitle.Text = "日付"
        Me.LblDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimePicker
        '
        Me.DateTimePicker.Location = New System.Drawing.Point(76, 24)
        Me.DateTimePicker.Name = "DateTimePicker"
        Me.DateTimePicker.Size = New System.Drawing.Size(112, 19)
        Me.DateTimePicker.TabIndex = 110
        '
        'CboOperatorName
        '
        Me.CboOperatorName.Location = New System.Drawing.Point(76, 52)
        Me.CboOperatorName.Name = "CboOperatorName"
        Me.CboOperatorName.Size = New System.Drawing.Size(112, 20)
        Me.CboOperatorName.TabIndex = 111
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(733, 374)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 36)
        Me.BtnCancel.TabIndex = 283
        Me.BtnCancel.Text = "キャンセル"
        '
        'FrmCal_Press
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(831, 427)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.GrpInfo)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GrpCoefs)
        Me.Controls.Add(Me.LblMessage)
        Me.Controls.Add(Me.GrpSample)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmCal_Press"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "圧力校正"
        Me.GrpSample.ResumeLayout(False)
        Me.GrpSampleSet.ResumeLayout(False)
        CType(Me.UdSampleTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCoefs.ResumeLayout(False)
        Me.GrpCoefs.PerformLayout()
        Me.GrpInfo.ResumeLayout(False)
        Me.GrpInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
