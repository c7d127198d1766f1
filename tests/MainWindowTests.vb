''' <summary>Start, version and exit of the main window.</summary>
Public Class MainWindowTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartOnEmptyRegistryMakesItWithDefaults()
        ' The program's own start (My.Application.Run) shows the default FrmMain as its main window.
        Dim main As FrmMain = Global.GALBEDEX.My.MyProject.Forms.FrmMain
        Dim interval As String = "", judge As Decimal, alarm As Boolean
        ' After(0) defers the reads and the close to the message loop, after Shown returns; the
        ' Yes answers the exit confirmation.
        AddHandler main.Shown, Sub() Ui.After(0, Sub()
                                                     interval = main.CboLogInterval.Text
                                                     judge = main.UdJudge.Value
                                                     alarm = main.ChkAlarmSw.Checked
                                                     Ui.Replies.Enqueue(DialogResult.Yes)
                                                     main.Close()
                                                 End Sub)

        ' As the compiler's Sub Main does, with the process's own arguments.
        Global.GALBEDEX.My.MyProject.Application.Run(Environment.GetCommandLineArgs().Skip(1).ToArray())

        ' Only the first line of each of the first two messages is compared: the registry was
        ' missing, then it was created with defaults.
        Assert.Equal({"レジストリがありません。", "レジストリを既定値で作成しました。"},
                     Ui.Messages.Take(2).Select(Function(m) m.Split(ChrW(13))(0)))
        Assert.Equal("0.01", GetSetting("GALBEDEX", "SYSTEM", "Version"))
        Assert.Equal("5", GetSetting("GALBEDEX", "SYSTEM", "LogInterval"))
        Assert.Equal("BELVONIA-DSP", main.Text)
        Assert.Equal("5", interval)
        ' The judge default is -1 and the alarm default is on.
        Assert.Equal(-1D, judge)
        Assert.True(alarm)
    End Sub

    <Fact>
    Public Sub StartWithStoredIntervalShowsNoMessage()
        ' With Version and LogInterval already stored, start-up must not raise the registry
        ' messages.
        SaveSetting("GALBEDEX", "SYSTEM", "Version", "0.01")
        SaveSetting("GALBEDEX", "SYSTEM", "LogInterval", "60")
        Dim opened As Form = Nothing
        Ui.OnDialog = Sub(f)
                          opened = f
                          f.Close()
                      End Sub

        Dim main As FrmMain = StartMain()

        Assert.Empty(Ui.Messages)
        ' The runner gives the process arguments, and with an argument the file manager opens at start.
        Assert.IsType(Of FrmFilemanage)(opened)
        ' The interval box is filled from the stored registry value.
        Assert.Equal("60", main.CboLogInterval.Text)
    End Sub

    <Fact>
    Public Sub VersionButtonOpensAbout()
        Dim main As FrmMain = StartMain()
        Dim about As FrmAbout = Nothing
        Dim version As String = "", product As String = ""
        ' The About form is read and then closed so that BtnVersion's click returns.
        Ui.OnDialog = Sub(f)
                          about = TryCast(f, FrmAbout)
                          version = about.lblVersion.Text
                          product = about.lblProductName.Text
                          f.Close()
                      End Sub

        main.BtnVersion.PerformClick()

        Assert.NotNull(about)
        Assert.Equal("Version 1.00", version)
        Assert.Equal("BELVONIA-DSP", product)
    End Sub

    <Fact>
    Public Sub ExitAsksAndNoKeepsTheWindow()
        Dim main As FrmMain = StartMain()
        Ui.Messages.Clear()

        ' No keeps the window open, and the confirmation is the only message box.
        Ui.Replies.Enqueue(DialogResult.No)
        main.BtnExit.PerformClick()
        Assert.True(main.Visible)
        Assert.StartsWith("アプリケーションを終了します。", Ui.Messages.Single())

        Ui.Replies.Enqueue(DialogResult.Yes)
        main.BtnExit.PerformClick()
        ' Either a disposed or a hidden window is accepted as closed.
        Assert.True(main.IsDisposed OrElse Not main.Visible)
    End Sub

End Class
