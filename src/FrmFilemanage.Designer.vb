<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFilemanage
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
        Me.LblDataFileTitle = New System.Windows.Forms.Label()
        Me.LstDataFile = New System.Windows.Forms.ListBox()
        Me.BtnOpen = New System.Windows.Forms.Button()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnCsv = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.DlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'LblDataFileTitle
        '
        Me.LblDataFileTitle.AutoSize = True
        Me.LblDataFileTitle.Location = New System.Drawing.Point(12, 9)
        Me.LblDataFileTitle.Name = "LblDataFileTitle"
        Me.LblDataFileTitle.Text = "データファイル"
        '
        'LstDataFile
        '
        Me.LstDataFile.FormattingEnabled = True
        Me.LstDataFile.ItemHeight = 12
        Me.LstDataFile.Location = New System.Drawing.Point(12, 26)
        Me.LstDataFile.Name = "LstDataFile"
        Me.LstDataFile.Size = New System.Drawing.Size(260, 280)
        Me.LstDataFile.TabIndex = 0
        '
        'BtnOpen
        '
        Me.BtnOpen.Location = New System.Drawing.Point(282, 26)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(90, 25)
        Me.BtnOpen.TabIndex = 1
        Me.BtnOpen.Text = "開く"
        Me.BtnOpen.UseVisualStyleBackColor = True
        '
        'BtnDelete
        '
        Me.BtnDelete.Location = New System.Drawing.Point(282, 57)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(90, 25)
        Me.BtnDelete.TabIndex = 2
        Me.BtnDelete.Text = "削除"
        Me.BtnDelete.UseVisualStyleBackColor = True
        '
        'BtnCsv
        '
        Me.BtnCsv.Location = New System.Drawing.Point(282, 88)
        Me.BtnCsv.Name = "BtnCsv"
        Me.BtnCsv.Size = New System.Drawing.Size(90, 25)
        Me.BtnCsv.TabIndex = 3
        Me.BtnCsv.Text = "CSV変換"
        Me.BtnCsv.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(282, 281)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(90, 25)
        Me.BtnClose.TabIndex = 4
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'DlgFileSave
        '
        Me.DlgFileSave.Title = "保存先ファイルを指定して下さい"
        '
        'FrmFilemanage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 318)
        Me.Controls.Add(Me.LblDataFileTitle)
        Me.Controls.Add(Me.LstDataFile)
        Me.Controls.Add(Me.BtnOpen)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.BtnCsv)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFilemanage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblDataFileTitle As System.Windows.Forms.Label
    Friend WithEvents LstDataFile As System.Windows.Forms.ListBox
    Friend WithEvents BtnOpen As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents BtnCsv As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents DlgFileSave As System.Windows.Forms.SaveFileDialog
End Class
