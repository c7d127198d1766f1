''' <summary>
''' The calibration settings that modRegistry keeps: the reference pressures of points 1 to 6,
''' the line type, the sample time and the last recorder.
''' </summary>
Public Class ClsSetData
    '基準圧力(Pa)　インデックス1～6を使用
    Public StdPress(MAX_POINT_PRESS) As Single
    '折れ線タイプ(CboLineTypeのインデックス)
    Public LineType As Integer
    'サンプリング時間(秒)
    Public Press_SampleTime As Integer
    '記録者
    Public Person As String
End Class
