' Converts numbers to and from hexadecimal text, and measures and cuts strings by their Shift-JIS
' byte length instead of their character count. Every GetHexString overload passes through the
' byte-array version, which writes the bytes in reverse order. On a little-endian machine the
' result therefore reads most significant byte first. The byte-based string helpers all work on
' 1-based byte positions and decode the selected bytes back into a string. Option Strict Off
' permits the implicit Double-to-index conversions in GetByteString.
Option Strict Off
Option Explicit On
Module modConvert

    Public Function GetSingleFromHexString(ByVal str As String) As Single

        ' CLng parses the hex text into a Long and GetBytes gives 8 bytes. ToSingle reads only the
        ' first four, which are the low 32 bits on little-endian. For example, "3F800000" becomes
        ' 1065353216, whose bytes 00 00 80 3F decode to 1.0.
        Return BitConverter.ToSingle(BitConverter.GetBytes(CLng("&H" & str)), 0)

    End Function

    Public Function GetHexString(ByVal val As Single) As String
        Return GetHexString(BitConverter.GetBytes(val))
    End Function
    Public Function GetHexString(ByVal val As Double) As String
        Return GetHexString(BitConverter.GetBytes(val))
    End Function
    Public Function GetHexString(ByVal val As Short) As String
        Return GetHexString(BitConverter.GetBytes(val))
    End Function
    Public Function GetHexString(ByVal val As Integer) As String
        Return GetHexString(BitConverter.GetBytes(val))
    End Function
    Public Function GetHexString(ByVal val As Long) As String
        Return GetHexString(BitConverter.GetBytes(val))
    End Function
    Public Function GetHexString(ByVal val() As Byte) As String
        Dim i As Short
        Dim ret As String = ""

        For i = 0 To val.Length - 1
            ' Each byte is prepended, so the last array byte comes first. For example, Integer 1
            ' has bytes 01 00 00 00 and returns "00000001".
            ret = val(i).ToString("X2") & ret
        Next

        Return ret
    End Function
    Public Function GetByteString(ByVal val As String) As Byte()
        ' Odd-length text gets a leading "0" so every byte has two digits. For example, "ABC"
        ' becomes "0ABC" and yields {&H0A, &HBC}. Bytes stay in text order, which is the reverse
        ' of what GetHexString produces. An empty string yields an empty array.
        If (val.Length And 1) <> 0 Then val = "0" & val

        Dim ret(val.Length / 2 - 1) As Byte
        Dim i As Short

        For i = 0 To val.Length / 2 - 1
            ret(i) = CByte("&h" + val.Substring(i * 2, 2))
        Next

        Return ret
    End Function

    '**********************************************************************************************
    '機能           : 文字列を半角に分けた時の文字列長さを返す
    '返り値         : 文字列が半角で何文字分であるかを返す
    '**********************************************************************************************
    Public Function LenB(ByVal str As String) As Integer

        ' Shift-JIS uses one byte for ASCII and half-width katakana and two bytes for full-width
        ' characters. The byte count therefore equals the width in half-width units; for example,
        ' "Aあ" gives 3.
        Return System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(str)

    End Function

    '**********************************************************************************************
    '機能           : 文字列を半角に分割して取り出す
    '返り値         : str を半角で start 文字目から何文字かを返す
    '**********************************************************************************************
    Public Function MidB(ByVal str As String, ByVal start As Integer) As String

        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")
        Dim b() As Byte = sjis.GetBytes(str)

        ' start is a 1-based byte position, and everything from it to the end is decoded. For
        ' example, MidB("Aあ", 2) takes bytes 2–3 and returns "あ".
        Return sjis.GetString(b, start - 1, b.Length - start + 1)

    End Function

    Public Function MidB(ByVal str As String, ByVal start As Integer, ByVal size As Integer) As String

        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")
        Dim b() As Byte = sjis.GetBytes(str)

        ' size is reduced only when it exceeds the total byte count, and then it covers the bytes
        ' from start to the end. For example, "ABC" with start 2 and size 10 gives size 2 and
        ' returns "BC".
        If b.Length < size Then size = b.Length - start + 1

        Return sjis.GetString(b, start - 1, size)

    End Function


    '**********************************************************************************************
    '機能           : 文字列を先頭から半角に分割して取り出す
    '返り値         : str の先端から半角で何文字かを返す
    '**********************************************************************************************
    Public Function LeftB(ByVal str As String, ByVal size As Integer) As String

        ' Because of the clamp in MidB, a size larger than the string returns the whole string.
        Return MidB(str, 1, size)

    End Function

    '**********************************************************************************************
    '機能           : 文字列を後尾から半角に分割して取り出す
    '返り値         : str の末尾から半角で何文字かを返す
    '**********************************************************************************************
    Public Function RightB(ByVal str As String, ByVal size As Integer) As String

        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")
        Dim b() As Byte = sjis.GetBytes(str)

        ' Decodes the last size bytes. For example, RightB("Aあ", 2) returns "あ".
        Return sjis.GetString(b, b.Length - size, size)

    End Function


End Module
