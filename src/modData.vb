' Holds application-wide state shared across forms: the program folder, operator and settings,
' communication and log details, the measurement arrays, and graph data. It also provides helpers
' that find the executable's folder and turn a measurement array into a one-table DataSet for
' display. GetAppPath must run before AppPath is read. MeasureData or EditMeasureData must be
' filled before the matching Get_ function is called, because both functions read the module
' arrays directly.
Option Strict Off
Option Explicit On
Module modData

    Public AppPath As String


    Public OperatorInfo As modUserType.OperatorInfo_t
    Public SetData As New ClsSetData
    Public SystemPassword As String

    Public DataSaveFolder As String       '確定データの保存先フォルダ

    Public RetryCount As Short           '通信リトライ回数

    Public PsInfo As modUserType.PsInfo_t

    Public LogFileInfo As modUserType.LogFileInfo_t
    Public LogDataGetCount As Integer
    Public MeasureData() As modUserType.MeasureData_t
    ''' <summary>
    ''' Has the same record type as MeasureData and is turned into a table with the same layout by
    ''' Get_EditMeasureData.
    ''' </summary>
    Public EditMeasureData() As modUserType.MeasureData_t

    Public GraphParentForm As UserDefine.enumFORM
    Public Graph_DataSet As DataSet

    Public Sub GetAppPath()

        ' Splits the assembly path on backslashes and rejoins every part except the file name,
        ' keeping a trailing backslash. For example, "D:\Work\Tool.exe" gives "D:\Work\".
        Dim path() As String = Reflection.Assembly.GetExecutingAssembly.Location.Split("\")

        AppPath = ""

        Dim i As Short

        For i = 0 To UBound(path) - 1
            AppPath = AppPath & path(i) & "\"
        Next

    End Sub

    Public Function Get_MeasureData() As DataSet

        Dim ds As New DataSet

        ' No is a 1-based row number. MeasureDateTime is stored as text already formatted with
        ' LOGDATA_DATETIME_FORMAT. Press, Temp and Humi are Single columns that receive strings
        ' formatted with PRESS_FORMAT, TEMP_FORMAT and HUMI_FORMAT. The stored values are parsed
        ' back from that text, so their precision is limited by those formats.
        Dim ColNo As New DataColumn("No", Type.GetType("System.Int32"))
        Dim ColMeasureDateTime As New DataColumn("MeasureDateTime", Type.GetType("System.String"))
        Dim ColPress As New DataColumn("Press", Type.GetType("System.Single"))
        Dim ColTemp As New DataColumn("Temp", Type.GetType("System.Single"))
        Dim ColHumi As New DataColumn("Humi", Type.GetType("System.Single"))

        Dim Dt As New DataTable

        Dt.Columns.Add(ColNo)
        Dt.Columns.Add(ColMeasureDateTime)
        Dt.Columns.Add(ColPress)
        Dt.Columns.Add(ColTemp)
        Dt.Columns.Add(ColHumi)

        ds.Tables.Add(Dt)

        Dim Dr As DataRow
        Dim i As Integer

        ' Adds one row per array element in order, so element i becomes the row with No = i + 1.
        ' The Press column is filled from the DiffPress field.
        For i = 0 To UBound(MeasureData)
            Dr = ds.Tables(0).NewRow

            Dr(0) = i + 1
            Dr(1) = MeasureData(i).MeasureDateTime.ToString(LOGDATA_DATETIME_FORMAT)
            Dr(2) = MeasureData(i).DiffPress.ToString(PRESS_FORMAT)
            Dr(3) = MeasureData(i).Temp.ToString(TEMP_FORMAT)
            Dr(4) = MeasureData(i).Humi.ToString(HUMI_FORMAT)

            ds.Tables(0).Rows.Add(Dr)
        Next

        Return ds

    End Function
    Public Function Get_EditMeasureData() As DataSet

        Dim ds As New DataSet

        Dim ColNo As New DataColumn("No", Type.GetType("System.Int32"))
        Dim ColMeasureDateTime As New DataColumn("MeasureDateTime", Type.GetType("System.String"))
        Dim ColPress As New DataColumn("Press", Type.GetType("System.Single"))
        Dim ColTemp As New DataColumn("Temp", Type.GetType("System.Single"))
        Dim ColHumi As New DataColumn("Humi", Type.GetType("System.Single"))

        Dim Dt As New DataTable

        Dt.Columns.Add(ColNo)
        Dt.Columns.Add(ColMeasureDateTime)
        Dt.Columns.Add(ColPress)
        Dt.Columns.Add(ColTemp)
        Dt.Columns.Add(ColHumi)

        ds.Tables.Add(Dt)

        Dim Dr As DataRow
        Dim i As Integer

        ' Fills the table the same way as Get_MeasureData, but reads from EditMeasureData.
        For i = 0 To UBound(EditMeasureData)
            Dr = ds.Tables(0).NewRow

            Dr(0) = i + 1
            Dr(1) = EditMeasureData(i).MeasureDateTime.ToString(LOGDATA_DATETIME_FORMAT)
            Dr(2) = EditMeasureData(i).DiffPress.ToString(PRESS_FORMAT)
            Dr(3) = EditMeasureData(i).Temp.ToString(TEMP_FORMAT)
            Dr(4) = EditMeasureData(i).Humi.ToString(HUMI_FORMAT)

            ds.Tables(0).Rows.Add(Dr)
        Next

        Return ds

    End Function

End Module
