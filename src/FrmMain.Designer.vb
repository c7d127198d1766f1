<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.GrpInfo = New System.Windows.Forms.GroupBox()
        Me.LblAlarm = New System.Windows.Forms.Label()
        Me.LblAlarmTitle = New System.Windows.Forms.Label()
        Me.LblJudgeUnit = New System.Windows.Forms.Label()
        Me.PnlMessage = New System.Windows.Forms.Panel()
        Me.LblEraseMessage = New System.Windows.Forms.Label()
        Me.PnlProgress = New System.Windows.Forms.Panel()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.PrgDataGetCount = New System.Windows.Forms.ProgressBar()
        Me.LblDataGetCount = New System.Windows.Forms.Label()
        Me.LblLogDataCount_10 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_10 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_10 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_10 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_9 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_9 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_9 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_9 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_8 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_8 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_8 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_8 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_7 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_7 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_7 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_7 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_6 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_6 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_6 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_6 = New System.Windows.Forms.Label()
        Me.LblJudge = New System.Windows.Forms.Label()
        Me.LblJudgeTitle = New System.Windows.Forms.Label()
        Me.LblLogIntervalUnit = New System.Windows.Forms.Label()
        Me.LblLogInterval = New System.Windows.Forms.Label()
        Me.LblLogIntervalTitle = New System.Windows.Forms.Label()
        Me.BtnSetClock = New System.Windows.Forms.Button()
        Me.LblClock = New System.Windows.Forms.Label()
        Me.LblClockTitle = New System.Windows.Forms.Label()
        Me.BtnLogErase = New System.Windows.Forms.Button()
        Me.LblLogDataCount_5 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_4 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_3 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_2 = New System.Windows.Forms.Label()
        Me.LblLogDataCount_1 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_5 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_4 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_3 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_2 = New System.Windows.Forms.Label()
        Me.LblEndDateTime_1 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_5 = New System.Windows.Forms.Label()
        Me.BtnGetLogData = New System.Windows.Forms.Button()
        Me.BtnGetInfo = New System.Windows.Forms.Button()
        Me.LblStartDateTime_4 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_3 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_2 = New System.Windows.Forms.Label()
        Me.LblStartDateTime_1 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_5 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_4 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_3 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_2 = New System.Windows.Forms.Label()
        Me.LblLogFileNo_1 = New System.Windows.Forms.Label()
        Me.LblLogDataCountTitle = New System.Windows.Forms.Label()
        Me.LblEndDateTimeTitle = New System.Windows.Forms.Label()
        Me.LblStartDateTimeTitle = New System.Windows.Forms.Label()
        Me.LblLogFileNoTitle = New System.Windows.Forms.Label()
        Me.LblLogFileCount = New System.Windows.Forms.Label()
        Me.LblLogFileCountTitle = New System.Windows.Forms.Label()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.LblFp1VersionTitle = New System.Windows.Forms.Label()
        Me.LblExitTitle = New System.Windows.Forms.Label()
        Me.LblUsbTitle = New System.Windows.Forms.Label()
        Me.TmrCommTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.LblVersionTitle = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFile_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFile_Bar = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnSet = New System.Windows.Forms.Button()
        Me.BtnCal = New System.Windows.Forms.Button()
        Me.BtnFileManage = New System.Windows.Forms.Button()
        Me.BtnVersion = New System.Windows.Forms.Button()
        Me.BtnUSB = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.LblFileManageTitle = New System.Windows.Forms.Label()
        Me.TmrTick = New System.Windows.Forms.Timer(Me.components)
        Me.GrpSetup = New System.Windows.Forms.GroupBox()
        Me.LblSetLogIntervalUnit = New System.Windows.Forms.Label()
        Me.ChkAlarmSw = New System.Windows.Forms.CheckBox()
        Me.LblSetJudgeUnit = New System.Windows.Forms.Label()
        Me.CboLogInterval = New System.Windows.Forms.ComboBox()
        Me.UdJudge = New System.Windows.Forms.NumericUpDown()
        Me.LblSetJudgeTitle = New System.Windows.Forms.Label()
        Me.LblSetLogIntervalTitle = New System.Windows.Forms.Label()
        Me.LblCalTitle = New System.Windows.Forms.Label()
        Me.GrpInfo.SuspendLayout()
        Me.PnlMessage.SuspendLayout()
        Me.PnlProgress.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GrpSetup.SuspendLayout()
        CType(Me.UdJudge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpInfo
        '
        Me.GrpInfo.Controls.Add(Me.LblAlarm)
        Me.GrpInfo.Controls.Add(Me.LblAlarmTitle)
        Me.GrpInfo.Controls.Add(Me.LblJudgeUnit)
        Me.GrpInfo.Controls.Add(Me.PnlMessage)
        Me.GrpInfo.Controls.Add(Me.PnlProgress)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_10)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_10)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_10)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_10)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_9)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_9)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_9)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_9)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_8)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_8)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_8)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_8)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_7)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_7)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_7)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_7)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_6)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_6)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_6)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_6)
        Me.GrpInfo.Controls.Add(Me.LblJudge)
        Me.GrpInfo.Controls.Add(Me.LblJudgeTitle)
        Me.GrpInfo.Controls.Add(Me.LblLogIntervalUnit)
        Me.GrpInfo.Controls.Add(Me.LblLogInterval)
        Me.GrpInfo.Controls.Add(Me.LblLogIntervalTitle)
        Me.GrpInfo.Controls.Add(Me.BtnSetClock)
        Me.GrpInfo.Controls.Add(Me.LblClock)
        Me.GrpInfo.Controls.Add(Me.LblClockTitle)
        Me.GrpInfo.Controls.Add(Me.BtnLogErase)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_5)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_4)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_3)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_2)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCount_1)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_5)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_4)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_3)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_2)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTime_1)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_5)
        Me.GrpInfo.Controls.Add(Me.BtnGetLogData)
        Me.GrpInfo.Controls.Add(Me.BtnGetInfo)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_4)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_3)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_2)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTime_1)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_5)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_4)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_3)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_2)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNo_1)
        Me.GrpInfo.Controls.Add(Me.LblLogDataCountTitle)
        Me.GrpInfo.Controls.Add(Me.LblEndDateTimeTitle)
        Me.GrpInfo.Controls.Add(Me.LblStartDateTimeTitle)
        Me.GrpInfo.Controls.Add(Me.LblLogFileNoTitle)
        Me.GrpInfo.Controls.Add(Me.LblLogFileCount)
        Me.GrpInfo.Controls.Add(Me.LblLogFileCountTitle)
        Me.GrpInfo.Controls.Add(Me.LblVersion)
        Me.GrpInfo.Controls.Add(Me.LblFp1VersionTitle)
        Me.GrpInfo.Location = New System.Drawing.Point(12, 12)
        Me.GrpInfo.Name = "GrpInfo"
        Me.GrpInfo.Size = New System.Drawing.Size(514, 395)
        Me.GrpInfo.TabIndex = 2
        Me.GrpInfo.TabStop = False
        Me.GrpInfo.Text = "本体情報"
        '
        'LblAlarm
        '
        Me.LblAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblAlarm.Location = New System.Drawing.Point(236, 46)
        Me.LblAlarm.Name = "LblAlarm"
        Me.LblAlarm.Size = New System.Drawing.Size(48, 20)
        Me.LblAlarm.TabIndex = 66
        Me.LblAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblAlarmTitle
        '
        Me.LblAlarmTitle.AutoSize = True
        Me.LblAlarmTitle.Location = New System.Drawing.Point(164, 50)
        Me.LblAlarmTitle.Name = "LblAlarmTitle"
        Me.LblAlarmTitle.Size = New System.Drawing.Size(66, 12)
        Me.LblAlarmTitle.TabIndex = 65
        Me.LblAlarmTitle.Text = "アラーム鳴動"
        '
        'LblJudgeUnit
        '
        Me.LblJudgeUnit.AutoSize = True
        Me.LblJudgeUnit.Location = New System.Drawing.Point(272, 25)
        Me.LblJudgeUnit.Name = "LblJudgeUnit"
        Me.LblJudgeUnit.Size = New System.Drawing.Size(18, 12)
        Me.LblJudgeUnit.TabIndex = 64
        Me.LblJudgeUnit.Text = "Pa"
        '
        'PnlMessage
        '
        Me.PnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlMessage.Controls.Add(Me.LblEraseMessage)
        Me.PnlMessage.Location = New System.Drawing.Point(6, 102)
        Me.PnlMessage.Name = "PnlMessage"
        Me.PnlMessage.Size = New System.Drawing.Size(497, 231)
        Me.PnlMessage.TabIndex = 14
        Me.PnlMessage.Visible = False
        '
        'LblEraseMessage
        '
        Me.LblEraseMessage.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblEraseMessage.Location = New System.Drawing.Point(3, 0)
        Me.LblEraseMessage.Name = "LblEraseMessage"
        Me.LblEraseMessage.Size = New System.Drawing.Size(487, 227)
        Me.LblEraseMessage.TabIndex = 0
        Me.LblEraseMessage.Text = "ログデータ削除中・・・"
        Me.LblEraseMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlProgress
        '
        Me.PnlProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PnlProgress.Controls.Add(Me.LblMessage)
        Me.PnlProgress.Controls.Add(Me.PrgDataGetCount)
        Me.PnlProgress.Controls.Add(Me.LblDataGetCount)
        Me.PnlProgress.Location = New System.Drawing.Point(6, 102)
        Me.PnlProgress.Name = "PnlProgress"
        Me.PnlProgress.Size = New System.Drawing.Size(497, 231)
        Me.PnlProgress.TabIndex = 14
        Me.PnlProgress.Visible = False
        '
        'LblMessage
        '
        Me.LblMessage.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblMessage.Location = New System.Drawing.Point(7, 63)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(483, 41)
        Me.LblMessage.TabIndex = 0
        Me.LblMessage.Text = "メッセージ"
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrgDataGetCount
        '
        Me.PrgDataGetCount.Location = New System.Drawing.Point(7, 152)
        Me.PrgDataGetCount.Name = "PrgDataGetCount"
        Me.PrgDataGetCount.Size = New System.Drawing.Size(483, 23)
        Me.PrgDataGetCount.TabIndex = 14
        '
        'LblDataGetCount
        '
        Me.LblDataGetCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDataGetCount.Location = New System.Drawing.Point(401, 119)
        Me.LblDataGetCount.Name = "LblDataGetCount"
        Me.LblDataGetCount.Size = New System.Drawing.Size(89, 19)
        Me.LblDataGetCount.TabIndex = 14
        Me.LblDataGetCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogDataCount_10
        '
        Me.LblLogDataCount_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_10.Location = New System.Drawing.Point(424, 302)
        Me.LblLogDataCount_10.Name = "LblLogDataCount_10"
        Me.LblLogDataCount_10.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_10.TabIndex = 63
        Me.LblLogDataCount_10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEndDateTime_10
        '
        Me.LblEndDateTime_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_10.Location = New System.Drawing.Point(246, 302)
        Me.LblEndDateTime_10.Name = "LblEndDateTime_10"
        Me.LblEndDateTime_10.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_10.TabIndex = 62
        Me.LblEndDateTime_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_10
        '
        Me.LblStartDateTime_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_10.Location = New System.Drawing.Point(66, 302)
        Me.LblStartDateTime_10.Name = "LblStartDateTime_10"
        Me.LblStartDateTime_10.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_10.TabIndex = 61
        Me.LblStartDateTime_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_10
        '
        Me.LblLogFileNo_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_10.Location = New System.Drawing.Point(6, 302)
        Me.LblLogFileNo_10.Name = "LblLogFileNo_10"
        Me.LblLogFileNo_10.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_10.TabIndex = 60
        Me.LblLogFileNo_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogDataCount_9
        '
        Me.LblLogDataCount_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_9.Location = New System.Drawing.Point(424, 282)
        Me.LblLogDataCount_9.Name = "LblLogDataCount_9"
        Me.LblLogDataCount_9.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_9.TabIndex = 59
        Me.LblLogDataCount_9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEndDateTime_9
        '
        Me.LblEndDateTime_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_9.Location = New System.Drawing.Point(246, 282)
        Me.LblEndDateTime_9.Name = "LblEndDateTime_9"
        Me.LblEndDateTime_9.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_9.TabIndex = 58
        Me.LblEndDateTime_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_9
        '
        Me.LblStartDateTime_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_9.Location = New System.Drawing.Point(66, 282)
        Me.LblStartDateTime_9.Name = "LblStartDateTime_9"
        Me.LblStartDateTime_9.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_9.TabIndex = 57
        Me.LblStartDateTime_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_9
        '
        Me.LblLogFileNo_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_9.Location = New System.Drawing.Point(6, 282)
        Me.LblLogFileNo_9.Name = "LblLogFileNo_9"
        Me.LblLogFileNo_9.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_9.TabIndex = 56
        Me.LblLogFileNo_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogDataCount_8
        '
        Me.LblLogDataCount_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_8.Location = New System.Drawing.Point(424, 262)
        Me.LblLogDataCount_8.Name = "LblLogDataCount_8"
        Me.LblLogDataCount_8.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_8.TabIndex = 55
        Me.LblLogDataCount_8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEndDateTime_8
        '
        Me.LblEndDateTime_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_8.Location = New System.Drawing.Point(246, 262)
        Me.LblEndDateTime_8.Name = "LblEndDateTime_8"
        Me.LblEndDateTime_8.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_8.TabIndex = 54
        Me.LblEndDateTime_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_8
        '
        Me.LblStartDateTime_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_8.Location = New System.Drawing.Point(66, 262)
        Me.LblStartDateTime_8.Name = "LblStartDateTime_8"
        Me.LblStartDateTime_8.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_8.TabIndex = 53
        Me.LblStartDateTime_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_8
        '
        Me.LblLogFileNo_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_8.Location = New System.Drawing.Point(6, 262)
        Me.LblLogFileNo_8.Name = "LblLogFileNo_8"
        Me.LblLogFileNo_8.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_8.TabIndex = 52
        Me.LblLogFileNo_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogDataCount_7
        '
        Me.LblLogDataCount_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_7.Location = New System.Drawing.Point(424, 242)
        Me.LblLogDataCount_7.Name = "LblLogDataCount_7"
        Me.LblLogDataCount_7.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_7.TabIndex = 51
        Me.LblLogDataCount_7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEndDateTime_7
        '
        Me.LblEndDateTime_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_7.Location = New System.Drawing.Point(246, 242)
        Me.LblEndDateTime_7.Name = "LblEndDateTime_7"
        Me.LblEndDateTime_7.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_7.TabIndex = 50
        Me.LblEndDateTime_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_7
        '
        Me.LblStartDateTime_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_7.Location = New System.Drawing.Point(66, 242)
        Me.LblStartDateTime_7.Name = "LblStartDateTime_7"
        Me.LblStartDateTime_7.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_7.TabIndex = 49
        Me.LblStartDateTime_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_7
        '
        Me.LblLogFileNo_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_7.Location = New System.Drawing.Point(6, 242)
        Me.LblLogFileNo_7.Name = "LblLogFileNo_7"
        Me.LblLogFileNo_7.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_7.TabIndex = 48
        Me.LblLogFileNo_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogDataCount_6
        '
        Me.LblLogDataCount_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_6.Location = New System.Drawing.Point(424, 222)
        Me.LblLogDataCount_6.Name = "LblLogDataCount_6"
        Me.LblLogDataCount_6.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_6.TabIndex = 47
        Me.LblLogDataCount_6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEndDateTime_6
        '
        Me.LblEndDateTime_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_6.Location = New System.Drawing.Point(246, 222)
        Me.LblEndDateTime_6.Name = "LblEndDateTime_6"
        Me.LblEndDateTime_6.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_6.TabIndex = 46
        Me.LblEndDateTime_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_6
        '
        Me.LblStartDateTime_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_6.Location = New System.Drawing.Point(66, 222)
        Me.LblStartDateTime_6.Name = "LblStartDateTime_6"
        Me.LblStartDateTime_6.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_6.TabIndex = 45
        Me.LblStartDateTime_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_6
        '
        Me.LblLogFileNo_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_6.Location = New System.Drawing.Point(6, 222)
        Me.LblLogFileNo_6.Name = "LblLogFileNo_6"
        Me.LblLogFileNo_6.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_6.TabIndex = 44
        Me.LblLogFileNo_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblJudge
        '
        Me.LblJudge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblJudge.Location = New System.Drawing.Point(237, 21)
        Me.LblJudge.Name = "LblJudge"
        Me.LblJudge.Size = New System.Drawing.Size(29, 20)
        Me.LblJudge.TabIndex = 43
        Me.LblJudge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LblJudge, "本体に設定されているロギング間隔を表示します")
        '
        'LblJudgeTitle
        '
        Me.LblJudgeTitle.AutoSize = True
        Me.LblJudgeTitle.Location = New System.Drawing.Point(190, 25)
        Me.LblJudgeTitle.Name = "LblJudgeTitle"
        Me.LblJudgeTitle.Size = New System.Drawing.Size(41, 12)
        Me.LblJudgeTitle.TabIndex = 42
        Me.LblJudgeTitle.Text = "判定値"
        '
        'LblLogIntervalUnit
        '
        Me.LblLogIntervalUnit.AutoSize = True
        Me.LblLogIntervalUnit.Location = New System.Drawing.Point(118, 51)
        Me.LblLogIntervalUnit.Name = "LblLogIntervalUnit"
        Me.LblLogIntervalUnit.Size = New System.Drawing.Size(17, 12)
        Me.LblLogIntervalUnit.TabIndex = 41
        Me.LblLogIntervalUnit.Text = "秒"
        '
        'LblLogInterval
        '
        Me.LblLogInterval.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogInterval.Location = New System.Drawing.Point(78, 47)
        Me.LblLogInterval.Name = "LblLogInterval"
        Me.LblLogInterval.Size = New System.Drawing.Size(34, 20)
        Me.LblLogInterval.TabIndex = 40
        Me.LblLogInterval.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LblLogInterval, "本体に設定されているロギング間隔を表示します")
        '
        'LblLogIntervalTitle
        '
        Me.LblLogIntervalTitle.AutoSize = True
        Me.LblLogIntervalTitle.Location = New System.Drawing.Point(6, 51)
        Me.LblLogIntervalTitle.Name = "LblLogIntervalTitle"
        Me.LblLogIntervalTitle.Size = New System.Drawing.Size(66, 12)
        Me.LblLogIntervalTitle.TabIndex = 39
        Me.LblLogIntervalTitle.Text = "ロギング間隔"
        '
        'BtnSetClock
        '
        Me.BtnSetClock.Image = My.Resources.Resources.imgClock
        Me.BtnSetClock.Location = New System.Drawing.Point(193, 342)
        Me.BtnSetClock.Name = "BtnSetClock"
        Me.BtnSetClock.Size = New System.Drawing.Size(122, 41)
        Me.BtnSetClock.TabIndex = 38
        Me.BtnSetClock.Text = "時刻合わせ"
        Me.BtnSetClock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSetClock, "BELVONIA-1本体の時刻をPCに合わせます")
        Me.BtnSetClock.UseVisualStyleBackColor = True
        '
        'LblClock
        '
        Me.LblClock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblClock.Location = New System.Drawing.Point(199, 73)
        Me.LblClock.Name = "LblClock"
        Me.LblClock.Size = New System.Drawing.Size(165, 20)
        Me.LblClock.TabIndex = 37
        Me.LblClock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LblClock, "本体時刻を表示します")
        '
        'LblClockTitle
        '
        Me.LblClockTitle.AutoSize = True
        Me.LblClockTitle.Location = New System.Drawing.Point(164, 77)
        Me.LblClockTitle.Name = "LblClockTitle"
        Me.LblClockTitle.Size = New System.Drawing.Size(29, 12)
        Me.LblClockTitle.TabIndex = 36
        Me.LblClockTitle.Text = "時刻"
        '
        'BtnLogErase
        '
        Me.BtnLogErase.Enabled = False
        Me.BtnLogErase.Image = My.Resources.Resources.imgDelete
        Me.BtnLogErase.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnLogErase.Location = New System.Drawing.Point(6, 340)
        Me.BtnLogErase.Name = "BtnLogErase"
        Me.BtnLogErase.Size = New System.Drawing.Size(126, 43)
        Me.BtnLogErase.TabIndex = 35
        Me.BtnLogErase.Text = "ログファイル消去"
        Me.BtnLogErase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnLogErase.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnLogErase, "BELVONIA-1本体のログファイルを全て消去します")
        Me.BtnLogErase.UseVisualStyleBackColor = True
        '
        'LblLogDataCount_5
        '
        Me.LblLogDataCount_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_5.Location = New System.Drawing.Point(424, 202)
        Me.LblLogDataCount_5.Name = "LblLogDataCount_5"
        Me.LblLogDataCount_5.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_5.TabIndex = 34
        Me.LblLogDataCount_5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogDataCount_4
        '
        Me.LblLogDataCount_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_4.Location = New System.Drawing.Point(424, 182)
        Me.LblLogDataCount_4.Name = "LblLogDataCount_4"
        Me.LblLogDataCount_4.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_4.TabIndex = 33
        Me.LblLogDataCount_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogDataCount_3
        '
        Me.LblLogDataCount_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_3.Location = New System.Drawing.Point(424, 162)
        Me.LblLogDataCount_3.Name = "LblLogDataCount_3"
        Me.LblLogDataCount_3.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_3.TabIndex = 32
        Me.LblLogDataCount_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogDataCount_2
        '
        Me.LblLogDataCount_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_2.Location = New System.Drawing.Point(424, 142)
        Me.LblLogDataCount_2.Name = "LblLogDataCount_2"
        Me.LblLogDataCount_2.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_2.TabIndex = 31
        Me.LblLogDataCount_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogDataCount_1
        '
        Me.LblLogDataCount_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCount_1.Location = New System.Drawing.Point(424, 122)
        Me.LblLogDataCount_1.Name = "LblLogDataCount_1"
        Me.LblLogDataCount_1.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCount_1.TabIndex = 30
        Me.LblLogDataCount_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEndDateTime_5
        '
        Me.LblEndDateTime_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_5.Location = New System.Drawing.Point(246, 202)
        Me.LblEndDateTime_5.Name = "LblEndDateTime_5"
        Me.LblEndDateTime_5.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_5.TabIndex = 29
        Me.LblEndDateTime_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEndDateTime_4
        '
        Me.LblEndDateTime_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_4.Location = New System.Drawing.Point(246, 182)
        Me.LblEndDateTime_4.Name = "LblEndDateTime_4"
        Me.LblEndDateTime_4.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_4.TabIndex = 28
        Me.LblEndDateTime_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEndDateTime_3
        '
        Me.LblEndDateTime_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_3.Location = New System.Drawing.Point(246, 162)
        Me.LblEndDateTime_3.Name = "LblEndDateTime_3"
        Me.LblEndDateTime_3.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_3.TabIndex = 27
        Me.LblEndDateTime_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEndDateTime_2
        '
        Me.LblEndDateTime_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_2.Location = New System.Drawing.Point(246, 142)
        Me.LblEndDateTime_2.Name = "LblEndDateTime_2"
        Me.LblEndDateTime_2.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_2.TabIndex = 26
        Me.LblEndDateTime_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEndDateTime_1
        '
        Me.LblEndDateTime_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTime_1.Location = New System.Drawing.Point(246, 122)
        Me.LblEndDateTime_1.Name = "LblEndDateTime_1"
        Me.LblEndDateTime_1.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTime_1.TabIndex = 25
        Me.LblEndDateTime_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_5
        '
        Me.LblStartDateTime_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_5.Location = New System.Drawing.Point(66, 202)
        Me.LblStartDateTime_5.Name = "LblStartDateTime_5"
        Me.LblStartDateTime_5.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_5.TabIndex = 24
        Me.LblStartDateTime_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnGetLogData
        '
        Me.BtnGetLogData.Enabled = False
        Me.BtnGetLogData.Image = My.Resources.Resources.imgStart
        Me.BtnGetLogData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnGetLogData.Location = New System.Drawing.Point(381, 340)
        Me.BtnGetLogData.Name = "BtnGetLogData"
        Me.BtnGetLogData.Size = New System.Drawing.Size(122, 43)
        Me.BtnGetLogData.TabIndex = 10
        Me.BtnGetLogData.Text = "取得開始"
        Me.BtnGetLogData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnGetLogData, "選択されているログファイルのデータを取得します")
        Me.BtnGetLogData.UseVisualStyleBackColor = True
        '
        'BtnGetInfo
        '
        Me.BtnGetInfo.Image = My.Resources.Resources.imgDownload
        Me.BtnGetInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnGetInfo.Location = New System.Drawing.Point(381, 19)
        Me.BtnGetInfo.Name = "BtnGetInfo"
        Me.BtnGetInfo.Size = New System.Drawing.Size(122, 43)
        Me.BtnGetInfo.TabIndex = 9
        Me.BtnGetInfo.Text = "本体情報取得"
        Me.BtnGetInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnGetInfo, "BELVONIA-1本体のバージョン、ログファイル情報を取得します")
        Me.BtnGetInfo.UseVisualStyleBackColor = True
        '
        'LblStartDateTime_4
        '
        Me.LblStartDateTime_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_4.Location = New System.Drawing.Point(66, 182)
        Me.LblStartDateTime_4.Name = "LblStartDateTime_4"
        Me.LblStartDateTime_4.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_4.TabIndex = 23
        Me.LblStartDateTime_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_3
        '
        Me.LblStartDateTime_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_3.Location = New System.Drawing.Point(66, 162)
        Me.LblStartDateTime_3.Name = "LblStartDateTime_3"
        Me.LblStartDateTime_3.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_3.TabIndex = 22
        Me.LblStartDateTime_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_2
        '
        Me.LblStartDateTime_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_2.Location = New System.Drawing.Point(66, 142)
        Me.LblStartDateTime_2.Name = "LblStartDateTime_2"
        Me.LblStartDateTime_2.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_2.TabIndex = 21
        Me.LblStartDateTime_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTime_1
        '
        Me.LblStartDateTime_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTime_1.Location = New System.Drawing.Point(66, 122)
        Me.LblStartDateTime_1.Name = "LblStartDateTime_1"
        Me.LblStartDateTime_1.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTime_1.TabIndex = 20
        Me.LblStartDateTime_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_5
        '
        Me.LblLogFileNo_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_5.Location = New System.Drawing.Point(6, 202)
        Me.LblLogFileNo_5.Name = "LblLogFileNo_5"
        Me.LblLogFileNo_5.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_5.TabIndex = 19
        Me.LblLogFileNo_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_4
        '
        Me.LblLogFileNo_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_4.Location = New System.Drawing.Point(6, 182)
        Me.LblLogFileNo_4.Name = "LblLogFileNo_4"
        Me.LblLogFileNo_4.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_4.TabIndex = 18
        Me.LblLogFileNo_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_3
        '
        Me.LblLogFileNo_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_3.Location = New System.Drawing.Point(6, 162)
        Me.LblLogFileNo_3.Name = "LblLogFileNo_3"
        Me.LblLogFileNo_3.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_3.TabIndex = 17
        Me.LblLogFileNo_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_2
        '
        Me.LblLogFileNo_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_2.Location = New System.Drawing.Point(6, 142)
        Me.LblLogFileNo_2.Name = "LblLogFileNo_2"
        Me.LblLogFileNo_2.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_2.TabIndex = 16
        Me.LblLogFileNo_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNo_1
        '
        Me.LblLogFileNo_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNo_1.Location = New System.Drawing.Point(6, 122)
        Me.LblLogFileNo_1.Name = "LblLogFileNo_1"
        Me.LblLogFileNo_1.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNo_1.TabIndex = 15
        Me.LblLogFileNo_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogDataCountTitle
        '
        Me.LblLogDataCountTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogDataCountTitle.Location = New System.Drawing.Point(424, 102)
        Me.LblLogDataCountTitle.Name = "LblLogDataCountTitle"
        Me.LblLogDataCountTitle.Size = New System.Drawing.Size(79, 20)
        Me.LblLogDataCountTitle.TabIndex = 14
        Me.LblLogDataCountTitle.Text = "ログデータ数"
        Me.LblLogDataCountTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblEndDateTimeTitle
        '
        Me.LblEndDateTimeTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblEndDateTimeTitle.Location = New System.Drawing.Point(246, 102)
        Me.LblEndDateTimeTitle.Name = "LblEndDateTimeTitle"
        Me.LblEndDateTimeTitle.Size = New System.Drawing.Size(180, 20)
        Me.LblEndDateTimeTitle.TabIndex = 13
        Me.LblEndDateTimeTitle.Text = "記録終了日時"
        Me.LblEndDateTimeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblStartDateTimeTitle
        '
        Me.LblStartDateTimeTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblStartDateTimeTitle.Location = New System.Drawing.Point(66, 102)
        Me.LblStartDateTimeTitle.Name = "LblStartDateTimeTitle"
        Me.LblStartDateTimeTitle.Size = New System.Drawing.Size(180, 20)
        Me.LblStartDateTimeTitle.TabIndex = 12
        Me.LblStartDateTimeTitle.Text = "記録開始日時"
        Me.LblStartDateTimeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileNoTitle
        '
        Me.LblLogFileNoTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileNoTitle.Location = New System.Drawing.Point(6, 102)
        Me.LblLogFileNoTitle.Name = "LblLogFileNoTitle"
        Me.LblLogFileNoTitle.Size = New System.Drawing.Size(60, 20)
        Me.LblLogFileNoTitle.TabIndex = 11
        Me.LblLogFileNoTitle.Text = "ログ番号"
        Me.LblLogFileNoTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblLogFileCount
        '
        Me.LblLogFileCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLogFileCount.Location = New System.Drawing.Point(84, 73)
        Me.LblLogFileCount.Name = "LblLogFileCount"
        Me.LblLogFileCount.Size = New System.Drawing.Size(30, 20)
        Me.LblLogFileCount.TabIndex = 8
        Me.LblLogFileCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblLogFileCountTitle
        '
        Me.LblLogFileCountTitle.AutoSize = True
        Me.LblLogFileCountTitle.Location = New System.Drawing.Point(4, 77)
        Me.LblLogFileCountTitle.Name = "LblLogFileCountTitle"
        Me.LblLogFileCountTitle.Size = New System.Drawing.Size(69, 12)
        Me.LblLogFileCountTitle.TabIndex = 7
        Me.LblLogFileCountTitle.Text = "ログファイル数"
        '
        'LblVersion
        '
        Me.LblVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblVersion.Location = New System.Drawing.Point(66, 21)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(48, 20)
        Me.LblVersion.TabIndex = 6
        Me.LblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblFp1VersionTitle
        '
        Me.LblFp1VersionTitle.AutoSize = True
        Me.LblFp1VersionTitle.Location = New System.Drawing.Point(6, 25)
        Me.LblFp1VersionTitle.Name = "LblFp1VersionTitle"
        Me.LblFp1VersionTitle.Size = New System.Drawing.Size(50, 12)
        Me.LblFp1VersionTitle.TabIndex = 5
        Me.LblFp1VersionTitle.Text = "バージョン"
        '
        'LblExitTitle
        '
        Me.LblExitTitle.Location = New System.Drawing.Point(532, 78)
        Me.LblExitTitle.Name = "LblExitTitle"
        Me.LblExitTitle.Size = New System.Drawing.Size(50, 23)
        Me.LblExitTitle.TabIndex = 4
        Me.LblExitTitle.Text = "終了"
        Me.LblExitTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblUsbTitle
        '
        Me.LblUsbTitle.Location = New System.Drawing.Point(595, 78)
        Me.LblUsbTitle.Name = "LblUsbTitle"
        Me.LblUsbTitle.Size = New System.Drawing.Size(50, 23)
        Me.LblUsbTitle.TabIndex = 6
        Me.LblUsbTitle.Text = "USB"
        Me.LblUsbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblVersionTitle
        '
        Me.LblVersionTitle.Location = New System.Drawing.Point(648, 77)
        Me.LblVersionTitle.Name = "LblVersionTitle"
        Me.LblVersionTitle.Size = New System.Drawing.Size(70, 23)
        Me.LblVersionTitle.TabIndex = 8
        Me.LblVersionTitle.Text = "バージョン"
        Me.LblVersionTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(791, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'MnuFile
        '
        Me.MnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile_Load, Me.MnuFile_Bar, Me.MnuFile_Exit})
        Me.MnuFile.Name = "MnuFile"
        Me.MnuFile.Size = New System.Drawing.Size(67, 20)
        Me.MnuFile.Text = "ファイル(&F)"
        '
        'MnuFile_Load
        '
        Me.MnuFile_Load.Name = "MnuFile_Load"
        Me.MnuFile_Load.Size = New System.Drawing.Size(113, 22)
        Me.MnuFile_Load.Text = "読込(&R)"
        '
        'MnuFile_Bar
        '
        Me.MnuFile_Bar.Name = "MnuFile_Bar"
        Me.MnuFile_Bar.Size = New System.Drawing.Size(110, 6)
        '
        'MnuFile_Exit
        '
        Me.MnuFile_Exit.Name = "MnuFile_Exit"
        Me.MnuFile_Exit.Size = New System.Drawing.Size(113, 22)
        Me.MnuFile_Exit.Text = "終了(&X)"
        '
        'BtnSet
        '
        Me.BtnSet.Location = New System.Drawing.Point(177, 23)
        Me.BtnSet.Name = "BtnSet"
        Me.BtnSet.Size = New System.Drawing.Size(62, 19)
        Me.BtnSet.TabIndex = 2
        Me.BtnSet.Text = "設定"
        Me.ToolTip1.SetToolTip(Me.BtnSet, "ロギング間隔、判定値をFPL-1本体に設定します")
        Me.BtnSet.UseVisualStyleBackColor = True
        '
        'BtnCal
        '
        Me.BtnCal.Image = My.Resources.Resources.imgCal
        Me.BtnCal.Location = New System.Drawing.Point(731, 126)
        Me.BtnCal.Name = "BtnCal"
        Me.BtnCal.Size = New System.Drawing.Size(48, 43)
        Me.BtnCal.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.BtnCal, "圧力の校正を行ないます")
        Me.BtnCal.UseVisualStyleBackColor = True
        '
        'BtnFileManage
        '
        Me.BtnFileManage.Image = My.Resources.Resources.imgDataManage
        Me.BtnFileManage.Location = New System.Drawing.Point(731, 32)
        Me.BtnFileManage.Name = "BtnFileManage"
        Me.BtnFileManage.Size = New System.Drawing.Size(48, 43)
        Me.BtnFileManage.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.BtnFileManage, "保存されているファイルの管理を行ないます")
        Me.BtnFileManage.UseVisualStyleBackColor = True
        '
        'BtnVersion
        '
        Me.BtnVersion.Image = My.Resources.Resources.imgVer
        Me.BtnVersion.Location = New System.Drawing.Point(660, 32)
        Me.BtnVersion.Name = "BtnVersion"
        Me.BtnVersion.Size = New System.Drawing.Size(48, 43)
        Me.BtnVersion.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.BtnVersion, "アプリケーションのバージョン情報を表示します")
        Me.BtnVersion.UseVisualStyleBackColor = True
        '
        'BtnUSB
        '
        Me.BtnUSB.Image = My.Resources.Resources.imgUSB
        Me.BtnUSB.Location = New System.Drawing.Point(597, 32)
        Me.BtnUSB.Name = "BtnUSB"
        Me.BtnUSB.Size = New System.Drawing.Size(48, 43)
        Me.BtnUSB.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.BtnUSB, "USBの接続状況を表示します")
        Me.BtnUSB.UseVisualStyleBackColor = True
        '
        'BtnExit
        '
        Me.BtnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnExit.Image = My.Resources.Resources.imgExit
        Me.BtnExit.Location = New System.Drawing.Point(534, 32)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(48, 43)
        Me.BtnExit.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.BtnExit, "アプリケーションを終了します")
        Me.BtnExit.UseVisualStyleBackColor = True
        '
        'LblFileManageTitle
        '
        Me.LblFileManageTitle.Location = New System.Drawing.Point(720, 78)
        Me.LblFileManageTitle.Name = "LblFileManageTitle"
        Me.LblFileManageTitle.Size = New System.Drawing.Size(67, 23)
        Me.LblFileManageTitle.TabIndex = 13
        Me.LblFileManageTitle.Text = "ファイル管理"
        Me.LblFileManageTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TmrTick
        '
        Me.TmrTick.Interval = 500
        '
        'GrpSetup
        '
        Me.GrpSetup.Controls.Add(Me.LblSetLogIntervalUnit)
        Me.GrpSetup.Controls.Add(Me.ChkAlarmSw)
        Me.GrpSetup.Controls.Add(Me.LblSetJudgeUnit)
        Me.GrpSetup.Controls.Add(Me.CboLogInterval)
        Me.GrpSetup.Controls.Add(Me.UdJudge)
        Me.GrpSetup.Controls.Add(Me.LblSetJudgeTitle)
        Me.GrpSetup.Controls.Add(Me.BtnSet)
        Me.GrpSetup.Controls.Add(Me.LblSetLogIntervalTitle)
        Me.GrpSetup.Location = New System.Drawing.Point(534, 301)
        Me.GrpSetup.Name = "GrpSetup"
        Me.GrpSetup.Size = New System.Drawing.Size(245, 106)
        Me.GrpSetup.TabIndex = 14
        Me.GrpSetup.TabStop = False
        Me.GrpSetup.Text = "設定"
        '
        'LblSetLogIntervalUnit
        '
        Me.LblSetLogIntervalUnit.AutoSize = True
        Me.LblSetLogIntervalUnit.Location = New System.Drawing.Point(136, 25)
        Me.LblSetLogIntervalUnit.Name = "LblSetLogIntervalUnit"
        Me.LblSetLogIntervalUnit.Size = New System.Drawing.Size(17, 12)
        Me.LblSetLogIntervalUnit.TabIndex = 20
        Me.LblSetLogIntervalUnit.Text = "秒"
        '
        'ChkAlarmSw
        '
        Me.ChkAlarmSw.AutoSize = True
        Me.ChkAlarmSw.Location = New System.Drawing.Point(15, 74)
        Me.ChkAlarmSw.Name = "ChkAlarmSw"
        Me.ChkAlarmSw.Size = New System.Drawing.Size(104, 16)
        Me.ChkAlarmSw.TabIndex = 19
        Me.ChkAlarmSw.Text = "アラーム鳴動する"
        Me.ChkAlarmSw.UseVisualStyleBackColor = True
        '
        'LblSetJudgeUnit
        '
        Me.LblSetJudgeUnit.AutoSize = True
        Me.LblSetJudgeUnit.Location = New System.Drawing.Point(136, 52)
        Me.LblSetJudgeUnit.Name = "LblSetJudgeUnit"
        Me.LblSetJudgeUnit.Size = New System.Drawing.Size(18, 12)
        Me.LblSetJudgeUnit.TabIndex = 18
        Me.LblSetJudgeUnit.Text = "Pa"
        '
        'CboLogInterval
        '
        Me.CboLogInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboLogInterval.FormattingEnabled = True
        Me.CboLogInterval.Items.AddRange(New Object() {"5", "10", "60"})
        Me.CboLogInterval.Location = New System.Drawing.Point(85, 22)
        Me.CboLogInterval.Name = "CboLogInterval"
        Me.CboLogInterval.Size = New System.Drawing.Size(45, 20)
        Me.CboLogInterval.TabIndex = 17
        '
        'UdJudge
        '
        Me.UdJudge.Location = New System.Drawing.Point(85, 49)
        Me.UdJudge.Maximum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdJudge.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.UdJudge.Name = "UdJudge"
        Me.UdJudge.Size = New System.Drawing.Size(45, 19)
        Me.UdJudge.TabIndex = 4
        Me.UdJudge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UdJudge.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'LblSetJudgeTitle
        '
        Me.LblSetJudgeTitle.AutoSize = True
        Me.LblSetJudgeTitle.Location = New System.Drawing.Point(13, 51)
        Me.LblSetJudgeTitle.Name = "LblSetJudgeTitle"
        Me.LblSetJudgeTitle.Size = New System.Drawing.Size(41, 12)
        Me.LblSetJudgeTitle.TabIndex = 3
        Me.LblSetJudgeTitle.Text = "判定値"
        '
        'LblSetLogIntervalTitle
        '
        Me.LblSetLogIntervalTitle.AutoSize = True
        Me.LblSetLogIntervalTitle.Location = New System.Drawing.Point(13, 25)
        Me.LblSetLogIntervalTitle.Name = "LblSetLogIntervalTitle"
        Me.LblSetLogIntervalTitle.Size = New System.Drawing.Size(66, 12)
        Me.LblSetLogIntervalTitle.TabIndex = 0
        Me.LblSetLogIntervalTitle.Text = "ロギング間隔"
        '
        'LblCalTitle
        '
        Me.LblCalTitle.Location = New System.Drawing.Point(720, 172)
        Me.LblCalTitle.Name = "LblCalTitle"
        Me.LblCalTitle.Size = New System.Drawing.Size(67, 23)
        Me.LblCalTitle.TabIndex = 16
        Me.LblCalTitle.Text = "校正"
        Me.LblCalTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 419)
        Me.Controls.Add(Me.LblCalTitle)
        Me.Controls.Add(Me.BtnCal)
        Me.Controls.Add(Me.GrpSetup)
        Me.Controls.Add(Me.LblFileManageTitle)
        Me.Controls.Add(Me.BtnFileManage)
        Me.Controls.Add(Me.LblVersionTitle)
        Me.Controls.Add(Me.BtnVersion)
        Me.Controls.Add(Me.LblUsbTitle)
        Me.Controls.Add(Me.BtnUSB)
        Me.Controls.Add(Me.LblExitTitle)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.GrpInfo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BELVONIA-DSP"
        Me.GrpInfo.ResumeLayout(False)
        Me.GrpInfo.PerformLayout()
        Me.PnlMessage.ResumeLayout(False)
        Me.PnlProgress.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GrpSetup.ResumeLayout(False)
        Me.GrpSetup.PerformLayout()
        CType(Me.UdJudge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents LblExitTitle As System.Windows.Forms.Label
    Friend WithEvents BtnUSB As System.Windows.Forms.Button
    Friend WithEvents LblUsbTitle As System.Windows.Forms.Label
    Friend WithEvents TmrCommTimeout As System.Windows.Forms.Timer
    Friend WithEvents BtnVersion As System.Windows.Forms.Button
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents LblFp1VersionTitle As System.Windows.Forms.Label
    Friend WithEvents LblVersionTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogFileCount As System.Windows.Forms.Label
    Friend WithEvents LblLogFileCountTitle As System.Windows.Forms.Label
    Friend WithEvents BtnGetLogData As System.Windows.Forms.Button
    Friend WithEvents BtnGetInfo As System.Windows.Forms.Button
    Friend WithEvents LblLogFileNoTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCountTitle As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_1 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_5 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_4 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_3 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_2 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_1 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_5 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_4 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_3 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_2 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_1 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_5 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_4 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_3 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_2 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_1 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_5 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_4 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_3 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_2 As System.Windows.Forms.Label
    Friend WithEvents BtnLogErase As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFile_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFile_Bar As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuFile_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnFileManage As System.Windows.Forms.Button
    Friend WithEvents LblFileManageTitle As System.Windows.Forms.Label
    Friend WithEvents PnlProgress As System.Windows.Forms.Panel
    Friend WithEvents LblMessage As System.Windows.Forms.Label
    Friend WithEvents LblDataGetCount As System.Windows.Forms.Label
    Friend WithEvents PrgDataGetCount As System.Windows.Forms.ProgressBar
    Friend WithEvents TmrTick As System.Windows.Forms.Timer
    Friend WithEvents PnlMessage As System.Windows.Forms.Panel
    Friend WithEvents LblEraseMessage As System.Windows.Forms.Label
    Friend WithEvents BtnSetClock As System.Windows.Forms.Button
    Friend WithEvents LblClock As System.Windows.Forms.Label
    Friend WithEvents LblClockTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogInterval As System.Windows.Forms.Label
    Friend WithEvents LblLogIntervalTitle As System.Windows.Forms.Label
    Friend WithEvents LblLogIntervalUnit As System.Windows.Forms.Label
    Friend WithEvents GrpSetup As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents LblSetLogIntervalTitle As System.Windows.Forms.Label
    Friend WithEvents UdJudge As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblSetJudgeTitle As System.Windows.Forms.Label
    Friend WithEvents BtnCal As System.Windows.Forms.Button
    Friend WithEvents LblCalTitle As System.Windows.Forms.Label
    Friend WithEvents LblJudgeTitle As System.Windows.Forms.Label
    Friend WithEvents LblJudge As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_10 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_10 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_10 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_10 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_9 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_9 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_9 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_9 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_8 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_8 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_8 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_8 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_7 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_7 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_7 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_7 As System.Windows.Forms.Label
    Friend WithEvents LblLogDataCount_6 As System.Windows.Forms.Label
    Friend WithEvents LblEndDateTime_6 As System.Windows.Forms.Label
    Friend WithEvents LblStartDateTime_6 As System.Windows.Forms.Label
    Friend WithEvents LblLogFileNo_6 As System.Windows.Forms.Label
    Friend WithEvents CboLogInterval As System.Windows.Forms.ComboBox
    Friend WithEvents LblJudgeUnit As System.Windows.Forms.Label
    Friend WithEvents LblSetJudgeUnit As System.Windows.Forms.Label
    Friend WithEvents ChkAlarmSw As System.Windows.Forms.CheckBox
    Friend WithEvents LblAlarm As System.Windows.Forms.Label
    Friend WithEvents LblAlarmTitle As System.Windows.Forms.Label
    Friend WithEvents LblSetLogIntervalUnit As System.Windows.Forms.Label

End Class
