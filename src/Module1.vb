Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Math




Module Module1
    Public TimerIntervalCount As Short    'グラフ記録用のタイマーインターバルカウント
    Public TimerTimeoutCount As Short     'グラフ記録用のタイマータイムアウトカウント

    Public CommTimeoutCount As Short     'データ通信タイムアウトカウント


    Public Structure St_MeasureData
        Dim MeasureDate As String '測定日
        Dim MeasureTime As String 'データ取り込み時間
        Dim DataFlag As Short        'データフラグ（自動＝０、手動＝１）
        Dim Velo_V As Single
        Dim Temp_V As Single
    End Structure

    Private RegKey As String
    '******************************************************************************
    ' レジストリからデータをロードする
    '******************************************************************************
    Public Sub LoadData()
        ' LoadData and SaveData use the "CS-DSP" key, while modRegistry keeps its values under
        ' "GALBEDEX", so the Person stored here is separate from the operator list kept there.
        RegKey = "CS-DSP"
        SetData.Person = GetSetting(RegKey, "Settings", "Person", "")
    End Sub

    '******************************************************************************
    ' レジストリにデータをセーブする
    '******************************************************************************
    Public Sub SaveData()
        RegKey = "CS-DSP"
        SaveSetting(RegKey, "Settings", "Person", SetData.Person)
    End Sub

End Module
