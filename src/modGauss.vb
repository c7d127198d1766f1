' Fits a least-squares polynomial of degree nji to samples points by building the normal equations
' and solving them with Gaussian elimination, using partial pivoting and back substitution. Inputs
' are read from index 1 to samples. Coefficients come back in dResults from the highest power at
' index 0 to the constant term at index nji, and the function returns False when the system is
' singular.
Option Explicit On

Module modGauss

    ' 連立方程式を解く関数
    '
    '  Return:      <Boolean>   処理結果
    '                               TRUE    方程式を解くことが出来た
    '                               FALSE   解くことが出来なかった
    Function Gauss _
    (
     ByRef dResults() As Single,
     ByVal samples As Integer,
     ByVal nji As Integer,
     ByVal xdata() As Double,
     ByVal ydata() As Double
    ) _
    As Boolean
        ' The fixed sizes bound the inputs: the 1-based 8×8 system allows nji up to 7, and xp/yp
        ' allow up to 30 samples. dResults needs an upper bound of at least nji.
        Dim a(8, 8) As Double
        Dim det(8) As Double
        Dim rez(8) As Double
        Dim small As Double
        Dim big As Double
        Dim kmem As Double
        Dim ex As Double
        Dim buf As Double
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim n As Integer
        Dim flag As Integer
        Dim xp(30) As Double
        Dim yp(30) As Double
        Dim flagit As Boolean

        flagit = True


        ' xdata and ydata are read from index 1, so their element 0 is ignored.
        For i = 1 To samples
            xp(i) = xdata(i)
            yp(i) = ydata(i)
        Next

        n = samples

        '   係数行列を初期化する
        For k = 1 To nji + 1
            For j = 1 To nji + 1
                ' Entry (k, j) is the sum of x^(k+j-2); the (1,1) corner is the sum of x^0, which
                ' is simply n. Example for a line (nji = 1) through (1,1), (2,3), (3,5): the
                ' matrix is [[3, 6], [6, 14]].
                If (k = 1) And (j = 1) Then
                    ex = n
                Else
                    ex = 0
                    For i = 1 To n
                        ex = ex + xp(i) ^ (k + j - 2)
                    Next
                End If
                a(k, j) = ex
            Next
            ' Right-hand side k is the sum of x^(k-1)·y; for the same points it is [9, 22].
            ex = 0
            If (k = 1) Then
                For i = 1 To n
                    ex = ex + yp(i)
                Next
            Else
                For i = 1 To n
                    ex = ex + ((xp(i) ^ (k - 1)) * yp(i))
                Next
            End If
            det(k) = ex
        Next
        ' 
        '   対角化
        '   連立方程式を解く
        flag = 1
        small = 0.0000001
        ' For column i, the row at or below i with the largest absolute entry is swapped into row
        ' i, together with its right-hand side. If even that entry is under 1e-7, flag drops to 0
        ' and later columns are skipped. In the example the rows swap, giving 6c0 + 14c1 = 22 over
        ' 3c0 + 6c1 = 9.
        For i = 1 To nji + 1
            If (flag = 1) Then
                big = System.Math.Abs(a(i, i))
                k = i
                For j = i + 1 To nji + 1
                    If big < System.Math.Abs(a(j, i)) Then
                        big = System.Math.Abs(a(j, i))
                        k = j
                    End If
                Next
                If big < small Then  '係数行列の絶対値が最大の行がsmallより小さい場合は NG
                    flag = 0
                ElseIf k <> i Then
                    For j = i To nji + 1
                        kmem = a(i, j)
                        a(i, j) = a(k, j)
                        a(k, j) = kmem
                    Next
                    buf = det(i)
                    det(i) = det(k)
                    det(k) = buf
                End If
                ' Subtracts a multiple of row i from each lower row. Only columns right of i are
                ' updated, because entries below the diagonal are not read again, and k is reused
                ' as a column index once the swap is done. The example's second row becomes -c1 =
                ' -2.
                big = a(i, i)
                If flag = 1 Then
                    For j = i + 1 To nji + 1
                        kmem = a(j, i) / big
                        For k = i + 1 To nji + 1
                            a(j, k) = a(j, k) - (kmem * a(i, k))
                        Next
                        det(j) = det(j) - (kmem * det(i))
                    Next
                End If
            End If
        Next
        ' Back substitution from the last unknown upward gives rez(2) = 2 and then rez(1) = (22 -
        ' 14·2) / 6 = -1, i.e. y = 2x - 1.
        If flag = 1 Then
            rez(nji + 1) = det(nji + 1) / a(nji + 1, nji + 1)
            For i = nji To 1 Step -1
                ex = 0
                For j = i + 1 To nji + 1
                    ex = ex + (a(i, j) * rez(j))
                Next
                rez(i) = (det(i) - ex) / a(i, i)
            Next
            ' Reversed copy: rez(1), the constant term, lands in dResults(nji), and the
            ' highest-power coefficient lands in dResults(0). The example returns dResults(0) = 2
            ' and dResults(1) = -1; on failure dResults is left untouched.
            For i = 1 To nji + 1
                dResults(nji - i + 1) = rez(i)
            Next

        Else '連立方程式の係数行列が正則でない場合、解を求めることができない。
            flagit = False

        End If

        Gauss = flagit

    End Function

End Module
