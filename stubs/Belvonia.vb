' The constructor fills Memory from key=value lines; a log= line opens a new log, and each later
' nonblank line without a key becomes one of its comma-split records. Write gathers bytes until
' EOT, and Execute then checks the frame and its BCC and dispatches on the text before any colon.
' Commands that leave the Select without returning are the ones that change memory, and they reach
' Save. Answer queues each reply behind any unread one, Arrived releases characters as the
' Stopwatch runs, and a NAK or Purge with rx drops what is queued. Adjusting is Shared, so it
' outlives each instance.
Option Explicit On

Imports System.Globalization
Imports System.IO

''' <summary>
''' Stand-in for the BELVONIA-1 logger (a device, not rebuilt here) behind the stand-in driver of
''' FTD2XX.vb. Its memory is the text file that BELVONIA_DEVICE names, read when the device is
''' opened and written back after each command that changes it. It takes the frames
''' STX command ETX BCC EOT that Comm sends and answers STX body ETX BCC EOT, the body starting with
''' the status digit. An answer becomes readable at the baud rate, ten bits a character.
''' </summary>
Friend Class Belvonia

    Private Class LogFile
        Public Start As Date
        Public Interval As Integer
        Public Judge As Integer
        Public Records As New List(Of String())
    End Class

    Private Const STATUS_OK As String = "0"
    Private Const STATUS_FORMAT As String = "1"
    Private Const STATUS_VALUE As String = "2"
    Private Const STATUS_LOGGING As String = "6"
    Private Const STATUS_CMD_VOID As String = "8"
    Private Const MODEL_NAME As String = "BELVONIA-1"
    Private Const FILE_DATETIME_FORMAT As String = "yyyy/MM/dd HH:mm:ss"

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly MemoryFile As String
    Private ReadOnly Memory As New Dictionary(Of String, String)
    Private ReadOnly Logs As New List(Of LogFile)

    '受信中のコマンド
    Private Incoming As New System.Text.StringBuilder
    '送信中の応答（Taken文字まで読まれた）
    Private Outgoing As String = ""
    Private Taken As Integer
    '回線が空いた時点で既に届いていた文字数
    Private Waiting As Integer
    Private ReadOnly Line As New Stopwatch

    Public BaudRate As Integer = 9600
    '圧力調整モード（電源の入った本体はUSBを閉じても保つ）
    Public Shared Adjusting As Boolean

    Public Sub New(ByVal fileName As String)
        MemoryFile = fileName
        For Each key As String In {"version", "interval", "judge", "alarm", "logging", "clock", "pressure", "zero", "coefs"}
            Memory(key) = ""
        Next
        For Each text As String In File.ReadAllLines(fileName)
            Dim eq As Integer = text.IndexOf("="c)
            If eq > 0 Then
                Dim key As String = text.Substring(0, eq).Trim()
                Dim value As String = text.Substring(eq + 1).Trim()
                If key = "log" Then
                    Dim f() As String = value.Split(","c)
                    Logs.Add(New LogFile With {.Start = Date.ParseExact(f(0), FILE_DATETIME_FORMAT, Inv),
                                               .Interval = CInt(f(1)), .Judge = CInt(f(2))})
                Else
                    Memory(key) = value
                End If
            ElseIf text.Trim() <> "" AndAlso Logs.Count > 0 Then
                Logs(Logs.Count - 1).Records.Add(text.Split(","c))
            End If
        Next
    End Sub

    Private Sub Save()
        Dim lines As New List(Of String)
        For Each pair As KeyValuePair(Of String, String) In Memory
            lines.Add(pair.Key & "=" & pair.Value)
        Next
        For Each log As LogFile In Logs
            lines.Add(String.Format("log={0},{1},{2}", log.Start.ToString(FILE_DATETIME_FORMAT, Inv), log.Interval, log.Judge))
            For Each record As String() In log.Records
                lines.Add(String.Join(",", record))
            Next
        Next
        File.WriteAllLines(MemoryFile, lines)
    End Sub

    Private Function Number(ByVal key As String) As Double
        Return Double.Parse(Memory(key), Inv)
    End Function

    Private Shared Function Tenths(ByVal value As String) As Integer
        Return CInt(Math.Round(Double.Parse(value, CultureInfo.InvariantCulture) * 10))
    End Function

    ''' <summary>UsbModule.CalcBccと同じ：STXとETXの間の文字コードの和の負の下位バイト</summary>
    Private Shared Function Bcc(ByVal body As String) As String
        Dim sum As Integer = 0
        For Each c As Char In body
            sum += AscW(c)
        Next
        Return (-sum And &HFF).ToString("X2")
    End Function

    Public Sub Purge(ByVal rx As Boolean, ByVal tx As Boolean)
        If rx Then Outgoing = "" : Taken = 0 : Waiting = 0
        If tx Then Incoming.Clear()
    End Sub

    Public Sub Write(ByVal data() As Byte, ByVal count As Integer)
        For i As Integer = 0 To count - 1
            Dim c As Char = ChrW(data(i))
            If c = ChrW(NAK) Then
                ' NAK: what is still queued is dropped.
                Outgoing = ""
                Taken = 0
                Waiting = 0
            ElseIf c = EOT Then
                Dim frame As String = Incoming.ToString()
                Incoming.Clear()
                Answer(Execute(frame))
            Else
                Incoming.Append(c)
            End If
        Next
    End Sub

    Private Sub Answer(ByVal body As String)
        ' A new answer follows the unread rest of the previous one on the line.
        If Arrived() >= Outgoing.Length Then
            ' The line was idle: what is unread stays readable, and the new answer starts now.
            Outgoing = Outgoing.Substring(Taken)
            Taken = 0
            Waiting = Outgoing.Length
            Line.Restart()
        End If
        Outgoing &= STX & body & ETX & Bcc(body) & EOT
    End Sub

    Private Function Arrived() As Integer
        Return CInt(Math.Min(Outgoing.Length, Waiting + Math.Floor(Line.Elapsed.TotalSeconds * BaudRate / 10)))
    End Function

    Public Function Readable() As Integer
        Return Math.Max(0, Arrived() - Taken)
    End Function

    Public Function Read(ByVal buffer() As Byte, ByVal count As Integer) As Integer
        Dim n As Integer = Math.Min(Math.Min(count, buffer.Length), Readable())
        For i As Integer = 0 To n - 1
            buffer(i) = CByte(AscW(Outgoing(Taken + i)) And &HFF)
        Next
        Taken += n
        Return n
    End Function

    ''' <summary>コマンド1フレームを実行し、応答の本文を返す</summary>
    Private Function Execute(ByVal frame As String) As String
        Dim sta As Integer = frame.IndexOf(STX)
        Dim eta As Integer = frame.IndexOf(ETX)
        If sta < 0 OrElse eta < sta OrElse frame.Length <> eta + 3 Then Return STATUS_FORMAT
        Dim command As String = frame.Substring(sta + 1, eta - sta - 1)
        If frame.Substring(eta + 1, 2) <> Bcc(command) Then Return STATUS_FORMAT

        Dim colon As Integer = command.IndexOf(":"c)
        Dim name As String = If(colon < 0, command, command.Substring(0, colon))
        Dim arg As String = If(colon < 0, "", command.Substring(colon + 1))
        Dim logging As Boolean = Memory("logging") = "1"

        Select Case name
            Case "RID"
                Return String.Join(",", STATUS_OK, Memory("version"), Logs.Count, Memory("interval"),
                                   CInt(Number("judge")).ToString("0000"), Memory("alarm"), MODEL_NAME)
            Case "RCL"
                Return STATUS_OK & "," & Now.AddSeconds(Number("clock")).ToString("yyyyMMddHHmmss", Inv)
            Case "WCL"
                If logging Then Return STATUS_LOGGING
                Dim clock As Date = Date.ParseExact(arg, "yyyyMMddHHmmss", Inv)
                Memory("clock") = CLng((clock - Now).TotalSeconds).ToString(Inv)
            Case "WST"
                If logging Then Return STATUS_LOGGING
                Dim f() As String = arg.Split(","c)
                Memory("interval") = CInt(f(0)).ToString()
                Memory("judge") = CInt(f(1)).ToString()
                Memory("alarm") = f(2)
            Case "RLF"
                Dim no As Integer = CInt(arg)
                If no < 1 OrElse no > Logs.Count Then Return STATUS_VALUE
                With Logs(no - 1)
                    Return String.Join(",", STATUS_OK, no.ToString("00"), .Start.ToString("yyMMddHHmmss", Inv), .Interval,
                                       (-.Judge).ToString("0000"), .Records.Count.ToString("00000"))
                End With
            Case "RLG"
                If logging Then Return STATUS_LOGGING
                Dim no As Integer = CInt(arg)
                If no < 1 OrElse no > Logs.Count Then Return STATUS_VALUE
                Dim body As New System.Text.StringBuilder(STATUS_OK)
                For Each record As String() In Logs(no - 1).Records
                    body.Append(",").Append(Tenths(record(0))).Append(",").Append(Tenths(record(1))).Append(",").Append(Tenths(record(2)))
                Next
                Return body.ToString()
            Case "ELF"
                If logging Then Return STATUS_LOGGING
                Logs.Clear()
            Case "OCP"
                Adjusting = (arg = "1")
                Return STATUS_OK
            Case "ZOF"
                Memory("zero") = Memory("pressure")
            Case "PCI"
                Return STATUS_OK
            Case "RMP"
                Return STATUS_OK & "," & CInt(Math.Round((Number("pressure") - Number("zero")) * 10)).ToString("0000;-000")
            Case "WPC"
                Memory("coefs") = arg
            Case Else
                Return STATUS_CMD_VOID
        End Select
        Save()
        Return STATUS_OK
    End Function

End Class
