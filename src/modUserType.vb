''' <summary>
''' Declares the value types the program shares: an operator list, pressure calibration
''' coefficients, control-character positions in a frame, sampling status, single measurements, and
''' device and log-file information. Structures are copied on assignment, but their array and
''' Collection fields still refer to the same underlying object.
''' </summary>
Module modUserType

    Structure OperatorInfo_t
        Dim OperatorNames As Collection
        Dim OperatorRegCount As Short
        Dim LastOperator As String
    End Structure

    Structure PressCoefs_t
        Dim Press As Single           '校正差圧(Pa)
        Dim a As Single               '係数a
        Dim b As Single               '係数b
    End Structure

    Structure CtrlPos_t
        Dim STX As Short
        Dim ETX As Short
        Dim EOT As Short
    End Structure

    ''' <summary>
    ''' CtrlPos_t reuses the control-character names from modConst, but here they are Short fields
    ''' rather than the Char or Short constants.
    ''' </summary>
    Structure CommFormat_t
        Dim OKFlag As Boolean
        Dim CtrlPos As CtrlPos_t
        Dim Bcc As Short
    End Structure

    ''' <summary>
    ''' Status starts at zero for NONE, so a default-initialised field reads as mcSAMPLE_NONE.
    ''' </summary>
    Public Enum EnumSampleStatus
        mcSAMPLE_NONE = 0
        mcSAMPLE_BUSY
        mcSAMPLE_STOP
        mcSAMPLE_FINISH
        mcSAMPLE_ERROR_STOP
    End Enum

    Structure MeasureData_t
        Dim MeasureDateTime As Date
        Dim DiffPress As Single
        Dim Temp As Single
        Dim Humi As Single
    End Structure

    Structure PsInfo_t
        Dim Version As String
        Dim LogFileCount As Integer
        ''' <summary>
        ''' LogInterval is in minutes, like its counterpart in LogFileDataInfo_t.
        ''' </summary>
        Dim LogInterval As Integer   '（Min）
        Dim Judge As Single         '判定値
        Dim AlarmSw As Boolean
        Dim Clock As String
        ''' <summary>
        ''' Declared without bounds, LogFileInfo is Nothing in a new PsInfo_t until it is sized with
        ''' ReDim.
        ''' </summary>
        Dim LogFileInfo() As LogFileInfo_t
    End Structure

    Friend Structure LogFileInfo_t
        Dim FileName As String
        Dim LogFileData As LogFileDataInfo_t
        Dim ConstructionName As String
        Dim MeasureLocation As String
        Dim MeasureCompany As String
        Dim Person As String
        Dim Comment() As String
    End Structure

    Friend Structure LogFileDataInfo_t
        Dim StartDateTime As Date
        Dim EndDateTime As Date
        ''' <summary>
        ''' LogDataCount is a 64-bit Long, whereas the file count above is an Integer.
        ''' </summary>
        Dim LogDataCount As Long
        Dim LogInterval As Integer   '（Min）
        Dim Judge As Single         '判定値
    End Structure

End Module
