Module UserDefine

    '''<summary>メインSWフォーム用引数</summary>
    Public Enum enumFORM
        FORM_MAIN           'メインフォーム
        FORM_FILE_MANAGE    'ファイル管理フォーム
    End Enum

    '''<summary>データ状況フラグ</summary>
    Public Enum enumDATAFLAG
        ''' <summary>
        ''' The first member is 0, so an unset field of this type reads as DATA_NONE.
        ''' </summary>
        DATA_NONE           '初期状態
        DATA_GET            '通信動作終了
        DATA_SAVED          'データ保存済み
    End Enum

End Module
