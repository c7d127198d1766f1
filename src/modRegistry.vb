''' <summary>
''' Keeps the program's settings in the registry through GetSetting and SaveSetting under section
''' "SYSTEM" of APP_NAME, copying them to and from global variables. Load_Registry compares the
''' stored version with REGISTRY_VERSION and runs Init_Registry when it is missing or different,
''' then loads each group, so the check must come first. Each Reg_Init_ routine is its group's
''' Reg_Load_ followed by Reg_Save_. Loading falls back to defaults for missing keys and saving
''' writes them out, so initialising adds absent keys while storing existing values back unchanged.
''' </summary>
Module modRegistry
    'Initialize_Registry        レジストリデータが存在するか確認し、存在しなければ初期化する
    'Load_Registry              起動時にレジストリデータを読み込む

    'Init_Registry              全てのレジストリをデータを初期化する
    'Init_xxx_registry          xxxデータ群を初期化する

    'Load_Registry              全てのレジストリデータを読み込む
    'Reg_Load_xxxxxxx           ○○データを読み込む
    'Reg_Load_xxxxxx_Setup      xxxx設定データを読み込む

    'Reg_Save_xxxxxxx           ○○データをセーブする
    'Reg_Save_xxxxxx_Setup      xxxx設定データをセーブする

    'Load_Registry()
    '   起動時にシステムのレジストリデータをロードする。
    Public Sub Load_Registry()
        Dim version As String

        ' A missing key returns "", which is how a first run is told apart from an older stored
        ' layout below.
        version = GetSetting(APP_NAME, "SYSTEM", "Version", "")
        '-------------------------------------------------------------------------------------------------
        ' レジストリデータのチェック
        '   "SYSTEM"レジストリ内の変数 "version"をチェックし、下記の処理を行なう。
        '       "version" が存在しないか、"0.01" 以外：レジストリデータを全て初期化する。
        '       "version" が"0.01 とする
        If version <> REGISTRY_VERSION Then
            If version = "" Then
                'レジストリデータ(新規作成")
                DispMessage_Registry_NewMake()
                Init_Registry()
                DispMessage_Registry_NewMake_Finish()
            Else
                'レジストリデータ(更新")
                DispMessage_Registry_Update()
                ' Because every Init routine loads before saving, an update rewrites the version
                ' and adds missing keys but keeps the values the user already had.
                Init_Registry()
                DispMessage_Registry_Update_Finish()
            End If
        End If

        '-------------------------------------------------------------------------------------------------
        ' 変数にレジストリデータをロードする
        '-------------------------------------------------------------------------------------------------
        Call Reg_Load_SystemPassword()
        ' Runs after the version check, so these loads find the keys Init_Registry has just
        ' written.
        Call Reg_Load_OperatorInfo()
        Call Reg_Load_DataSaveFolder()
        Call Reg_Load_Setup()
        Call Reg_Load_StdPress()
        Call Reg_Load_LineType()
        Call Reg_Load_PressSampleTime()
    End Sub


    '-------------------------------------------------------------------------------------------------------------------
    ' レジストリデータの初期化
    '   以後全てのレジストリデータを変更した場合は下記レジストリデータの初期化手順を参照し修正を行なうこと。
    '   各種変数にデータを読み込むには”Reg_Load_xxxx"を呼び出す
    '   各レジストリデータを初期化するには"Reg_xxxx"を呼び出す。
    '-------------------------------------------------------------------------------------------------------------------
    '
    '   Init_Registry()
    '       全てのレジストリデータを初期化したい場合に呼び出す。
    Public Sub Init_Registry()
        '-------------------------------------------------------------------------------------------------
        ' 設定データのレジストリを初期化する
        '   レジストリデータを最初から作成する場合。
        '-------------------------------------------------------------------------------------------------
        ' レジストリデータの登録番号にバージョンを記録する
        SaveSetting(APP_NAME, "SYSTEM", "Version", REGISTRY_VERSION)
        ' 操作者情報のレジストリデータを初期化する
        Call Reg_Init_OperatorInfo()
        ' データ保存先のレジストリデータを初期化する
        Call Reg_Init_SaveFolder()
        ' 計測のセットアップ用レジストリデータを初期化する
        Call Reg_Init_Setup()
        ' Same load-then-save pattern as the groups above, so the standard pressures, line type
        ' and sample time keep their stored values.
        Call Reg_Init_StdPress()
        Call Reg_Init_LineType()
        Call Reg_Init_PressSampleTime()

    End Sub

    ' Systemのパスワードをレジストリよりロードする関数
    Public Sub Reg_Load_SystemPassword()
        ' The password has no Init routine and is never saved here; a missing key loads as an
        ' empty string.
        SystemPassword = GetSetting(APP_NAME, "SYSTEM", "Pwd", "")
    End Sub

    ' 操作者情報のレジストリデータを初期化する
    Public Sub Reg_Init_OperatorInfo()
        ' Loading first fills OperatorInfo from any stored keys or empty defaults, and saving
        ' writes that back, so existing operators survive initialisation.
        Call Reg_Load_OperatorInfo()
        Call Reg_Save_OperatorInfo()
    End Sub

    ' 操作者データをレジストリよりロードする関数
    Public Sub Reg_Load_OperatorInfo()
        Dim i, OperatorCount As Short
        Dim RegKeyName, RegKeyData As String


        With OperatorInfo
            ' The count is stored as text and converted implicitly to Short, so a non-numeric
            ' value throws.
            OperatorCount = GetSetting(APP_NAME, "SYSTEM", "OperatorRegCount", "0")
            .OperatorRegCount = OperatorCount
            'コレクションを作成
            .OperatorNames = New Collection

            ' Reads Operator1 through OperatorN but stops at the first empty value, so
            ' OperatorNames can end up shorter than OperatorRegCount reports.
            For i = 1 To OperatorCount
                RegKeyName = "Operator" & i.ToString
                RegKeyData = GetSetting(APP_NAME, "SYSTEM", RegKeyName, "")
                If RegKeyData = "" Then Exit For
                .OperatorNames.Add(RegKeyData)
            Next
            .LastOperator = GetSetting(APP_NAME, "SYSTEM", "LastOperator", "")

        End With
    End Sub

    ' 操作者データをレジストリにセーブする関数
    Public Sub Reg_Save_OperatorInfo()
        Dim i, OperatorCount As Short
        Dim RegKeyName As String

        With OperatorInfo
            ' The saved count is the collection's actual size, so a stored count larger than the
            ' names that could be read is corrected. Keys numbered above the new count stay in the
            ' registry, but loading stops at the stored count and never reads them.
            OperatorCount = .OperatorNames.Count
            .OperatorRegCount = OperatorCount
            For i = 1 To OperatorCount
                RegKeyName = "Operator" & i.ToString
                SaveSetting(APP_NAME, "SYSTEM", RegKeyName, .OperatorNames.Item(i))
            Next
            SaveSetting(APP_NAME, "SYSTEM", "OperatorRegCount", .OperatorRegCount.ToString)
            SaveSetting(APP_NAME, "SYSTEM", "LastOperator", .LastOperator.ToString)
        End With
    End Sub

    ' データ保存先のレジストリデータを初期化する
    Public Sub Reg_Init_SaveFolder()
        Call Reg_Load_DataSaveFolder()
        Call Reg_Save_DataSaveFolder()
    End Sub

    Public Sub Reg_Load_DataSaveFolder()
        ' DATA_SAVE_FOLDER is used when no folder has been saved.
        DataSaveFolder = GetSetting(APP_NAME, "SYSTEM", "DataSaveFolder", DATA_SAVE_FOLDER)
    End Sub

    Public Sub Reg_Save_DataSaveFolder()
        SaveSetting(APP_NAME, "SYSTEM", "DataSaveFolder", DataSaveFolder)
    End Sub

    ' 計測のセットアップ用レジストリデータを初期化する
    Public Sub Reg_Init_Setup()
        Call Reg_Load_Setup()
        Call Reg_Save_Setup()
    End Sub

    ' 計測のセットアップデータをレジストリよりロードする
    Public Sub Reg_Load_Setup()
        ' The string defaults are converted to PsInfo's field types on assignment: interval "5",
        ' judge "-1", alarm "True".
        PsInfo.LogInterval = GetSetting(APP_NAME, "SYSTEM", "LogInterval", "5")
        PsInfo.Judge = GetSetting(APP_NAME, "SYSTEM", "Judge", "-1")
        PsInfo.AlarmSw = GetSetting(APP_NAME, "SYSTEM", "AlarmSW", "True")
    End Sub

    ' 計測のセットアップデータをレジストリにセーブする
    Public Sub Reg_Save_Setup()
        SaveSetting(APP_NAME, "SYSTEM", "LogInterval", PsInfo.LogInterval)
        SaveSetting(APP_NAME, "SYSTEM", "Judge", PsInfo.Judge)
        SaveSetting(APP_NAME, "SYSTEM", "AlarmSW", CStr(PsInfo.AlarmSw))

    End Sub

    ' 計測の標準圧力を初期化する
    Public Sub Reg_Init_StdPress()
        Call Reg_Load_StdPress()
        Call Reg_Save_StdPress()
    End Sub

    ' 計測の標準圧力をレジストリからロードする
    Public Sub Reg_Load_StdPress()
        Dim RegKeyName As String
        Dim j As Short

        For j = 1 To MAX_POINT_PRESS
            RegKeyName = "StdPress" & j.ToString
            ' The default for each missing key is the value already in SetData.StdPress(j), so
            ' absent entries keep what the array held. Indices run from 1 to MAX_POINT_PRESS,
            ' which the array must cover.
            SetData.StdPress(j) = GetSetting(APP_NAME, "SYSTEM", RegKeyName, SetData.StdPress(j).ToString)
        Next

    End Sub

    ' 計測の標準圧力をレジストリにセーブする
    Public Sub Reg_Save_StdPress()
        Dim RegKeyName As String
        Dim j As Short
        For j = 1 To MAX_POINT_PRESS
            RegKeyName = "StdPress" & j.ToString
            SaveSetting(APP_NAME, "SYSTEM", RegKeyName, SetData.StdPress(j).ToString)
        Next
    End Sub

    '計測の測定鉄種を初期化する
    Public Sub Reg_Init_LineType()
        Call Reg_Load_LineType()
        Call Reg_Save_LineType()
    End Sub

    Public Sub Reg_Load_LineType()
        ' A missing key gives line type "0", converted implicitly to the field's type.
        SetData.LineType = GetSetting(APP_NAME, "SYSTEM", "LineType", "0")
    End Sub

    Public Sub Reg_Save_LineType()
        SaveSetting(APP_NAME, "SYSTEM", "LineType", SetData.LineType.ToString)
    End Sub

    Public Sub Reg_Init_PressSampleTime()
        Call Reg_Load_PressSampleTime()
        Call Reg_Save_PressSampleTime()
    End Sub

    Public Sub Reg_Load_PressSampleTime()
        ' A missing key gives a sample time of "10", converted implicitly like the other loads.
        SetData.Press_SampleTime = GetSetting(APP_NAME, "SYSTEM", "PressSampleTime", "10")
    End Sub

    Public Sub Reg_Save_PressSampleTime()
        SaveSetting(APP_NAME, "SYSTEM", "PressSampleTime", SetData.Press_SampleTime.ToString)
    End Sub

End Module
