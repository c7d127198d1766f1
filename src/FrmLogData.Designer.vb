<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLogData
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GrpInfo = New System.Windows.Forms.GroupBox()
        Me.LblStartDateTimeTitle = New System.Windows.Forms.Label()
        Me.LblStartDateTime = New System.Windows.Forms.Label()
        Me.LblEndDateTimeTitle = New System.Windows.Forms.Label()
        Me.LblEndDateTime = New System.Windows.Forms.Label()
        Me.LblLogIntervalTitle = New System.Windows.Forms.Label()
        Me.LblLogInterval = New System.Windows.Forms.Label()
        Me.LblLogIntervalUnit = New System.Windows.Forms.Label()
        Me.LblJudgeTitle = New System.Windows.Forms.Label()
        Me.LblJudge = New System.Windows.Forms.Label()
        Me.LblJudgeUnit = New System.Windows.Forms.Label()
        Me.LblLogDataCountTitle = New System.Windows.Forms.Label()
        Me.LblLogDataCount = New System.Windows.Forms.Label()
        Me.LblMeasureLocationTitle = New System.Windows.Forms.Label()
        Me.TxtMeasureLocation = New System.Windows.Forms.TextBox()
        Me.LblPersonTitle = New System.Windows.Forms.Label()
        Me.TxtPerson = New System.Windows.Forms.TextBox()
        Me.LblCommentTitle = New System.Windows.Forms.Label()
        Me.TxtComment = New System.Windows.Forms.TextBox()
        Me.DgvLogData = New System.Windows.Forms.DataGridView()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.GrpInfo.SuspendLayout()
        CType(Me.DgvLogData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpInfo
        '
        Me.GrpInfo.Controls.Add(Me.LblStartDateTimeTitle)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTimeTitle)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime)
        Me.GrpInfo.Controls.Add(Me.LblLogIntervalTitle)
        Me.GrpInfo.Controls.Add(Me.LblLogInterval)
        Me.GrpInfo.Controls.Add(Me.LblLogIntervalUnit)
        Me.GrpInfo.Controls.Add(Me.LblJudgeTitle)
        Me.GrpInfo.Controls.Add(Me.LblJudge)
        Me.GrpInfo.Controls.Add(Me.LblJudgeUnit)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCountTitle)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount)
        Me.GrpInfo.Controls.Add(Me.LblMeasureLocationTitle)
        Me.GrpInfo.Controls.Add(Me.TxtMeasureLocation)
        Me.GrpInfo.Controls.Add(Me.LblPersonTitle)
        Me.GrpInfo.Controls.Add(Me.TxtPerson)
        Me.GrpInfo.Controls.Add(Me.LblCommentTitle)
        Me.GrpInfo.Controls.Add(Me.TxtComment)
        Me.GrpInfo.Location = New System.Drawing.Point(12, 12)
        Me.GrpInfo.Name = "GrpInfo"
        Me.GrpInfo.Size = New System.Drawing.Size(300, 404)
        Me.GrpInfo.TabIndex = 0
        Me.GrpInfo.TabStop = False
        Me.GrpInfo.Text = "ログ情報"
        '
        'LblStartDateTimeTitle
        '
        Me.LblStartDateTimeTitle.AutoSize = True
        Me.LblStartDateTimeTitle.Location = New System.Drawing.Point(6, 24)
        Me.LblStartDateTimeTitle.Name = "LblStartDateTimeTitle"
        Me.LblStartDateTimeTitle.Text = "記録開始日時"
        '
        'LblStartDateTime
        '
        Me.LblStartDateTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime.Location = New System.Drawing.Point(90, 20)
        Me.LblStartDateTime.Name = "LblStartDateTime"
        Me.LblStartDateTime.Size = New System.Drawing.Size(200, 20)
        Me.LblStartDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblEndDateTimeTitle
        '
        Me.LblEndDateTimeTitle.AutoSize = True
        Me.LblEndDateTimeTitle.Location = New System.Drawing.Point(6, 50)
        Me.LblEndDateTimeTitle.Name = "LblEndDateTimeTitle"
        Me.LblEndDateTimeTitle.Text = "記録終了日時"
        '
        'LblEndDateTime
        '
        Me.LblEndDateTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime.Location = New System.Drawing.Point(90, 46)
        Me.LblEndDateTime.Name = "LblEndDateTime"
        Me.LblEndDateTime.Size = New System.Drawing.Size(200, 20)
        Me.LblEndDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblLogIntervalTitle
        '
        Me.LblLogIntervalTitle.AutoSize = True
        Me.LblLogIntervalTitle.Location = New System.Drawing.Point(6, 76)
        Me.LblLogIntervalTitle.Name = "LblLogIntervalTitle"
        Me.LblLogIntervalTitle.Text = "記録間隔"
        '
        'LblLogInterval
        '
        Me.LblLogInterval.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogInterval.Location = New System.Drawing.Point(90, 72)
        Me.LblLogInterval.Name = "LblLogInterval"
        Me.LblLogInterval.Size = New System.Drawing.Size(50, 20)
        Me.LblLogInterval.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogIntervalUnit
        '
        Me.LblLogIntervalUnit.AutoSize = True
        Me.LblLogIntervalUnit.Location = New System.Drawing.Point(146, 76)
        Me.LblLogIntervalUnit.Name = "LblLogIntervalUnit"
        Me.LblLogIntervalUnit.Text = "秒"
        '
        'LblJudgeTitle
        '
        Me.LblJudgeTitle.AutoSize = True
        Me.LblJudgeTitle.Location = New System.Drawing.Point(6, 102)
        Me.LblJudgeTitle.Name = "LblJudgeTitle"
        Me.LblJudgeTitle.Text = "判定値"
        '
        'LblJudge
        '
        Me.LblJudge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblJudge.Location = New System.Drawing.Point(90, 98)
        Me.LblJudge.Name = "LblJudge"
        Me.LblJudge.Size = New System.Drawing.Size(50, 20)
        Me.LblJudge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblJudgeUnit
        '
        Me.LblJudgeUnit.AutoSize = True
        Me.LblJudgeUnit.Location = New System.Drawing.Point(146, 102)
        Me.LblJudgeUnit.Name = "LblJudgeUnit"
        Me.LblJudgeUnit.Text = "Pa"
        '
        'LblLogDataCountTitle
        '
        Me.LblLogDataCountTitle.AutoSize = True
        Me.LblLogDataCountTitle.Location = New System.Drawing.Point(6, 128)
        Me.LblLogDataCountTitle.Name = "LblLogDataCountTitle"
        Me.LblLogDataCountTitle.Text = "データ数"
        '
        'LblLogDataCount
        '
        Me.LblLogDataCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount.Location = New System.Drawing.Point(90, 124)
        Me.LblLogDataCount.Name = "LblLogDataCount"
        Me.LblLogDataCount.Size = New System.Drawing.Size(50, 20)
        Me.LblLogDataCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMeasureLocationTitle
        '
        Me.LblMeasureLocationTitle.AutoSize = True
        Me.LblMeasureLocationTitle.Location = New System.Drawing.Point(6, 160)
        Me.LblMeasureLocationTitle.Name = "LblMeasureLocationTitle"
        Me.LblMeasureLocationTitle.Text = "測定場所"
        '
        'TxtMeasureLocation
        '
        Me.TxtMeasureLocation.Location = New System.Drawing.Point(90, 156)
        Me.TxtMeasureLocation.Name = "TxtMeasureLocation"
        Me.TxtMeasureLocation.Size = New System.Drawing.Size(200, 19)
        Me.TxtMeasureLocation.TabIndex = 1
        '
        'LblPersonTitle
        '
        Me.LblPersonTitle.AutoSize = True
        Me.LblPersonTitle.Location = New System.Drawing.Point(6, 186)
        Me.LblPersonTitle.Name = "LblPersonTitle"
        Me.LblPersonTitle.Text = "記録者"
        '
        'TxtPerson
        '
        Me.TxtPerson.Location = New System.Drawing.Point(90, 182)
        Me.TxtPerson.Name = "TxtPerson"
        Me.TxtPerson.Size = New System.Drawing.Size(200, 19)
        Me.TxtPerson.TabIndex = 2
        '
        'LblCommentTitle
        '
        Me.LblCommentTitle.AutoSize = True
        Me.LblCommentTitle.Location = New System.Drawing.Point(6, 212)
        Me.LblCommentTitle.Name = "LblCommentTitle"
        Me.LblCommentTitle.Text = "備考"
        '
        'TxtComment
        '
        Me.TxtComment.Location = New System.Drawing.Point(90, 208)
        Me.TxtComment.Multiline = True
        Me.TxtComment.Name = "TxtComment"
        Me.TxtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtComment.Size = New System.Drawing.Size(200, 186)
        Me.TxtComment.TabIndex = 3
        '
        'DgvLogData
        '
        Me.DgvLogData.AllowUserToAddRows = False
        Me.DgvLogData.AllowUserToDeleteRows = False
        Me.DgvLogData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DgvLogData.Location = New System.Drawing.Point(318, 18)
        Me.DgvLogData.Name = "DgvLogData"
        Me.DgvLogData.ReadOnly = True
        Me.DgvLogData.RowHeadersVisible = False
        Me.DgvLogData.Size = New System.Drawing.Size(454, 398)
        Me.DgvLogData.TabIndex = 4
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(616, 426)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(75, 25)
        Me.BtnSave.TabIndex = 5
        Me.BtnSave.Text = "保存"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(697, 426)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(75, 25)
        Me.BtnClose.TabIndex = 6
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'DlgFileSave
        '
        Me.DlgFileSave.Title = "保存先ファイルを指定して下さい"
        '
        'FrmLogData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.GrpInfo)
        Me.Controls.Add(Me.DgvLogData)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLogData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ログデータ"
        Me.GrpInfo.ResumeLayout(False)
        Me.GrpInfo.PerformLayout()
        CType(Me.DgvLogData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents LblStartDateTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime As System.Windows.Forms.Label
    Friend WithEvents LblLogIntervalTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogInterval As System.Windows.Forms.Label
    Friend WithEvents LblLogIntervalUnit As System.Windows.Forms.Label
    Friend WithEvents LblJudgeTitle As System.Windows.Forms.Label
    Friend WithEvents LblJudge As System.Windows.Forms.Label
    Friend WithEvents LblJudgeUnit As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCountTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount As System.Windows.Forms.Label
    Friend WithEvents LblMeasureLocationTitle As System.Windows.Forms.Label
    Friend WithEvents TxtMeasureLocation As System.Windows.Forms.TextBox
    Friend WithEvents LblPersonTitle As System.Windows.Forms.Label
    Friend WithEvents TxtPerson As System.Windows.Forms.TextBox
    Friend WithEvents LblCommentTitle As System.Windows.Forms.Label
    Friend WithEvents TxtComment As System.Windows.Forms.TextBox
    Friend WithEvents DgvLogData As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog
End Class
