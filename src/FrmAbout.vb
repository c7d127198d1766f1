Public Class FrmAbout

    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' フォーム ウィンドウのタイトル バーのテキストを設定します。
        Me.Text = "バージョン情報"

        Dim exeName As String
        If My.Application.Info.Title <> "" Then
            exeName = My.Application.Info.Title
        Else
            ' 製品名が設定されていない場合、実行可能
            ' ファイル名を表示します。
            exeName = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' バージョン情報で提供される製品名を表示します。
        lblProductName.Text = My.Application.Info.ProductName

        ' バージョン情報で提供されるバージョン番号を表示します。
        Dim major As Integer = My.Application.Info.Version.Major
        Dim minor As Integer = My.Application.Info.Version.Minor
        Dim build As Integer = My.Application.Info.Version.Build
        Dim v As String

        ' Build is shown as the third part only when it is not zero, and minor is padded to two
        ' digits: 1.2.0 -> "1.02", 1.2.3 -> "1.02.3". Revision is never shown.
        If build = 0 Then
            v = major.ToString() & "." & minor.ToString("00")
        Else
            v = major.ToString() & "." & minor.ToString("00") & "." & build.ToString()
        End If
        lblVersion.Text = "Version " & v

        ' バージョン情報で提供される著作権情報を表示します。
        lblCopyright.Text = My.Application.Info.Copyright

        ' バージョン情報で提供される会社名を表示します。
        lblCompanyName.Text = My.Application.Info.CompanyName
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
