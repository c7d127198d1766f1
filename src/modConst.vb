''' <summary>
''' Holds the project-wide constants: device identification strings, data and CSV folders with file
''' dialog filters, input length and value limits, fixed-width print labels, numeric and date format
''' strings, serial control codes with retry and timeout settings, and device response and
''' status-message codes. Nothing here runs. Every member is a compile-time constant or enum, so its
''' value is substituted wherever it is used, and changing one means rebuilding the code that uses
''' it.
''' </summary>
Module modConst

    '*** その他プロジェクトに必要な定数を定義する****

    '--------------------------------------------------------------------------
    'アプリケーション情報
    '--------------------------------------------------------------------------
    Public Const APP_NAME As String = "GALBEDEX"                                             'アプリケーション名

    '--------------------------------------------------------------------------
    ' ハードウェア情報
    '--------------------------------------------------------------------------
    Public Const TARGET_DEVICE_NAME As String = "BELVONIA-1"                                     'デバイス名
    ''' <summary>
    ''' The check code is the text of TARGET_DEVICE_NAME before its hyphen.
    ''' </summary>
    Public Const DEVICE_CHECK_CODE As String = "BELVONIA"                                        'デバイスチェックコード
    Public Const USB_DEVICE_NAME As String = "COMM-01"                                      'USBコンバータのデバイス名

    '--------------------------------------------------------------------------
    ' リストファイル情報
    '--------------------------------------------------------------------------
    Public Const REGISTRY_VERSION As String = "0.01"

    '------------------------------------------------------------------------------
    '　パスワードチェック情報
    '------------------------------------------------------------------------------
    Public Const SYSTEM_PASSWORD As String = "radix"                                        'ユーザチェック用パスワード

    '------------------------------------------------------------------------------
    ' ビュー初期設定
    '------------------------------------------------------------------------------
    Public Const AXIS_X_TYPE_DATETIME As Boolean = True


    '------------------------------------------------------------------------------
    '　設定情報
    '------------------------------------------------------------------------------
    Public Const MAX_POINT_PRESS As Integer = 6 '測定点

    '------------------------------------------------------------------------------
    '　コマンドボタンのCaption
    '------------------------------------------------------------------------------
    Public Const STR_START_BTN As String = "＞開始"
    Public Const STR_STOP_BTN As String = "■停止"


    '------------------------------------------------------------------------------
    ' データファイル関連
    '------------------------------------------------------------------------------
    Public Const DATA_SAVE_FOLDER As String = "C:\GALBEDEX\Data"
    ''' <summary>
    ''' The extension carries its leading dot, so it can be appended straight to a base name, e.g.
    ''' "run1" &amp; DATA_FILE_EXT, and it agrees with the pattern in DATA_FILE_FILTER.
    ''' </summary>
    Public Const DATA_FILE_EXT As String = ".belvonia"
    ''' <summary>
    ''' Filters use the file dialog form "description|pattern". The text left of the bar is shown to
    ''' the user, and the pattern right of it selects which files are listed.
    ''' </summary>
    Public Const DATA_FILE_FILTER As String = "BELVONIA-1データファイル(*.belvonia)|*.belvonia"
    Public Const DATA_FILE_LIST_MAX As Integer = 10

    '------------------------------------------------------------------------------
    ' CSVファイル関連
    '------------------------------------------------------------------------------
    Public Const CSV_SAVE_FOLDER As String = "C:\GALBEDEX\Data\CSV"
    Public Const CSV_FILE_EXT As String = ".csv"
    Public Const CSV_FILE_FILTER As String = "カンマ区切りファイル(*.csv)|*.csv"

#Region "individual data file information titles"
    '------------------------------------------------------------------------------
    ' 個別データ情報
    '------------------------------------------------------------------------------
    Public Const TITLE_FILE_NAME As String = "ファイル名"
    Public Const TITLE_SAVE_FILE_NAME As String = "保存ファイル名"
    Public Const TITLE_MEASURE_LOCATION As String = "測定場所"
    Public Const TITLE_PERSON As String = "記録者"
    Public Const TITLE_COMMENT As String = "備考"
    Public Const TITLE_START_DATETIME As String = "記録開始日時"
    Public Const TITLE_END_DATETIME As String = "記録終了日時"
    Public Const TITLE_LOG_INTERVAL As String = "記録間隔"
    Public Const TITLE_LOG_JUDGE As String = "判定値"
    Public Const TITLE_LOG_DATA_COUNT As String = "データ数"

#End Region

    '------------------------------------------------------------------------------
    ' 表示書式
    '------------------------------------------------------------------------------
    Public Const EDIT_VALUE_PRESS_MAX As Integer = 200
    ''' <summary>
    ''' Together with EDIT_VALUE_PRESS_MAX, the editable pressure spans -200 to 200 Pa. That range
    ''' is symmetric about zero and 400 Pa wide, in the unit given by EDIT_VALUE_PRESS_UNIT.
    ''' </summary>
    Public Const EDIT_VALUE_PRESS_MIN As Integer = -200
    Public Const EDIT_VALUE_PRESS_UNIT As String = "Pa"

    ''' <summary>
    ''' The limits count characters, as the trailing notes say. The four name fields share 46, while
    ''' the comment allows 400.
    ''' </summary>
    Public Const LIMIT_CONSTRUCTION_NAME_LENGTH As Integer = 46             '工事名文字数
    Public Const LIMIT_MEASURE_LOCATION_LENGTH As Integer = 46              '測定場所文字数
    Public Const LIMIT_MEASURE_COMPANY_LENGTH As Integer = 46               '測定会社文字数
    Public Const LIMIT_PERSON_LENGTH As Integer = 46                        '記録者文字数
    Public Const LIMIT_COMMENT_LENGTH As Integer = 400                      'コメント文字数

#Region "Print Format Texts"
    '--------------------------------------------------------------------------
    ' 印刷用タイトル
    '--------------------------------------------------------------------------
    Public Const PRINT_TITLE_CONSTRUCTION_NAME As String = "工事名　　　："         '工事名
    ''' <summary>
    ''' Each print title is exactly seven full-width characters, including the trailing full-width
    ''' colon, padded with full-width spaces so that printed values line up in one column. For
    ''' example, a four-character label gets two spaces and a six-character label gets none.
    ''' </summary>
    Public Const PRINT_TITLE_MEASURE_LOCATION As String = "測定場所　　："          '測定場所
    Public Const PRINT_TITLE_MEASURE_COMPANY As String = "測定会社　　："          '測定会社
    Public Const PRINT_TITLE_PERSON As String = "記録者　　　："                    '記録者
    Public Const PRINT_TITLE_COMMENT As String = "備考　　　　："                   '備考
    Public Const PRINT_TITLE_START_DATETIME As String = "記録開始日時："            '記録開始日時
    Public Const PRINT_TITLE_END_DATETIME As String = "記録終了日時："              '記録終了日時
    Public Const PRINT_TITLE_LOG_INTERVAL As String = "記録間隔　　："              '記録間隔
    Public Const PRINT_TITLE_JUDGE As String = "判定値　　　："                     '判定値
#End Region

#Region "Format In String"
    '--------------------------------------------------------------------------
    ' 制御用フォーマット
    '--------------------------------------------------------------------------
    Public Const STDPRESS_FORMAT As String = "0.0"
    ''' <summary>
    ''' "0.0" always shows exactly one decimal, rounding as needed: 12.34 gives "12.3" and 5 gives
    ''' "5.0".
    ''' </summary>
    Public Const PRESS_FORMAT As String = "0.0"
    Public Const TEMP_FORMAT As String = "0.0"
    Public Const HUMI_FORMAT As String = "0.0"
    ''' <summary>
    ''' The coefficient format keeps two decimals, so 0.5 gives "0.50".
    ''' </summary>
    Public Const K_VALUE_FORMAT As String = "0.00"
    ''' <summary>
    ''' "#0" prints a whole number with at least one digit: 0 gives "0", 15 gives "15", and 2.6
    ''' rounds to "3".
    ''' </summary>
    Public Const LOG_INTERVAL_FORMAT As String = "#0"
    ''' <summary>
    ''' These are .NET custom date patterns, in which HH is the 24-hour hour, MM the month and mm
    ''' the minutes. The "/" is replaced by the current culture's date separator.
    ''' </summary>
    Public Const CLOCK_DATETIME_FORMAT As String = "yyyy/MM/dd HH:mm:ss"
    Public Const LOGFILE_DATETIME_FORMAT As String = "yyyy年MM月dd日 HH時mm分ss秒"
    Public Const LOGDATA_DATE_FORMAT As String = "yyyy/MM/dd"
    Public Const LOGDATA_TIME_FORMAT As String = "HH:mm:ss"
    Public Const LOGDATA_DATETIME_FORMAT As String = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' Graph labels carry only the day of the month and the time. The 3rd at 14:05:09 reads
    ''' "03日14:05:09", so points a month apart show the same day number.
    ''' </summary>
    Public Const GRAPH_DATETIME_FORMAT As String = "dd日HH:mm:ss"
#End Region

    '------------------------------------------------------------------------------
    ' 表示文字列情報
    '------------------------------------------------------------------------------
    Public Const LABEL_GET_LOGDATA_START As String = "取得開始"
    Public Const LABEL_GET_LOGDATA_STOP As String = "取得中止"

    ' Ctrl Position

    Public Const SOH As Short = &H1S
    ''' <summary>
    ''' STX, ETX and EOT are Char while SOH, ACK and NAK are Short. Comparing them with received
    ''' data therefore needs AscW or ChrW, depending on which constant is used.
    ''' </summary>
    Public Const STX As Char = ChrW(&H2) 'Start
    Public Const ETX As Char = ChrW(&H3)
    Public Const EOT As Char = ChrW(&H4)

    ''' <summary>
    ''' ACK and NAK are the standard ASCII acknowledge codes, 6 and 21 in decimal.
    ''' </summary>
    Public Const ACK As Short = &H6S
    Public Const NAK As Short = &H15S

    Public Const RETRY_MAX As Short = 3


    '------------------------------------------------------------------------------
    ' タイムアウト時間(ms)
    '------------------------------------------------------------------------------
    Public Const COMM_RECEIVEDATA_TIMEOUT As Integer = 500
    ''' <summary>
    ''' All timeouts are in milliseconds. They range from 500 ms for a data reply to 10 s for a log
    ''' erase, the longest wait.
    ''' </summary>
    Public Const COMM_DATASAVE_RESPONSE_TIMEOUT As Integer = 1000
    Public Const COMM_LOG_ERASE_TIMEOUT As Integer = 10000
    Public Const COMM_LOG_DATA_RECEIVE_TIMEOUT As Integer = 3000

    ''' <summary>
    ''' Unset members count up from the previous value. The codes from format error to set error are
    ''' 1 through 6, then 7 is skipped, CMD_VOID is 8 and CMD follows as 9. The negative members sit
    ''' apart from all of these.
    ''' </summary>
    Public Enum EnumCOMM_RESPONSE
        COMM_RES_OK = 0
        COMM_RES_ERROR_FORMAT
        COMM_RES_ERROR_VALUE
        COMM_RES_ERROR_EEPROM
        COMM_RES_ERROR_NOTACCEPT
        COMM_RES_ERROR_DATA
        COMM_RES_ERROR_SET
        COMM_RES_ERROR_CMD_VOID = 8

        COMM_RES_ERROR_CMD
        COMM_RES_CANCEL = -1
        COMM_RES_TIMEOUT = -2
        COMM_RES_ERASE_NG = -3
        ''' <summary>
        ''' COMM_RES_IO_ERROR takes the value of COMM_RES_ERROR_NOTACCEPT, which is 4, so a result
        ''' of 4 matches both names in any comparison.
        ''' </summary>
        COMM_RES_IO_ERROR = COMM_RES_ERROR_NOTACCEPT
    End Enum

    '各メッセージID
    Public Enum EnumMSGID
        ''' <summary>
        ''' The message IDs run from 0 to 9 in declaration order.
        ''' </summary>
        MSGID_BLANK = 0
        MSGID_NO_SAMPLE
        MSGID_NO_FINISH_POINT
        MSGID_EXEC_SAMPLE
        MSGID_STOP_SAMPLE
        MSGID_FINISH_SAMPLE
        MSGID_FINISH_CAL_COEFS
        MSGID_FINISH_PRESS_COEFS
        MSGID_ERROR_COMM
        MSGID_ERROR_PRESS_COEFS
    End Enum

    ''' <summary>
    ''' The message strings are listed in the same order as EnumMSGID, one for each of its ten
    ''' members.
    ''' </summary>
    Public Const MSG_BLANK As String = ""
    Public Const MSG_NO_SAMPLE As String = "未サンプリング"
    Public Const MSG_NO_FINISH_POINT As String = "未測定のポイントあり"
    Public Const MSG_EXEC_SAMPLE As String = "サンプリング中"
    Public Const MSG_STOP_SAMPLE As String = "サンプリング中止"
    Public Const MSG_FINISH_SAMPLE As String = "サンプリング終了"
    Public Const MSG_FINISH_CAL_COEFS As String = "係数計算完了"
    Public Const MSG_FINISH_PRESS_COEFS As String = "圧力補正係数設定完了"
    Public Const MSG_ERROR_COMM As String = "通信エラー"
    Public Const MSG_ERROR_PRESS_COEFS As String = "圧力補正係数設定エラー"

End Module
