''' <summary>
''' Every test starts from an empty registry, in its own working folder (where the program's
''' "C:\GALBEDEX\Data" lands), with BELVONIA_DEVICE naming a device file that the test may write.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Friend ReadOnly Ui As New Dialogs
    Protected ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "galbedex-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly DeviceFile As String = Path.Combine(Work, "belvonia.txt")

    Protected Const TWO_LOGS As String =
        "log=2024/05/01 10:00:00,5,10" & vbLf & "-3.2,21.5,45.0" & vbLf & "-4.1,21.6,45.2" & vbLf & "-12.5,21.6,45.1" & vbLf &
        "log=2024/05/02 09:30:00,10,5" & vbLf & "-1.0,19.8,50.3" & vbLf & "-2.4,19.9,50.1" & vbLf

    Protected Sub New()
        For Each key As String In {"GALBEDEX", "CS-DSP"}
            Try
                DeleteSetting(key)
            Catch ex As ArgumentException
            End Try
        Next
        Directory.CreateDirectory(Work)
        Directory.SetCurrentDirectory(Work)
        Environment.SetEnvironmentVariable("BELVONIA_DEVICE", DeviceFile)
    End Sub

    Protected Sub WriteDevice(Optional ByVal logs As String = TWO_LOGS, Optional ByVal logging As Integer = 0,
                              Optional ByVal pressure As String = "12.5")
        File.WriteAllText(DeviceFile, String.Join(vbLf, "version=1.04", "interval=5", "judge=10", "alarm=1",
                                                  "logging=" & logging, "clock=0", "pressure=" & pressure,
                                                  "zero=0", "coefs=", logs))
    End Sub

    ''' <summary>The value of a key=value line of the device file.</summary>
    Protected Function DeviceValue(ByVal key As String) As String
        Return File.ReadAllLines(DeviceFile).First(Function(l) l.StartsWith(key & "=")).Substring(key.Length + 1)
    End Function

    ''' <summary>Shows the main window as the program does; the file manager that the runner's own
    ''' arguments open at start is closed.</summary>
    Friend Function StartMain() As FrmMain
        Dim main As FrmMain = Global.GALBEDEX.My.MyProject.Forms.FrmMain
        main.Show()
        Return main
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Ui.Dispose()
        Global.GALBEDEX.My.MyProject.Forms.FrmMain = Nothing
        UsbModule.Usb_DeviceClose()
        Directory.Delete(Work, True)
    End Sub

End Class
