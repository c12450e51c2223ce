''' <summary>
''' The update check in the settings against the stand-in update server (stubs/UpdateServer),
''' which tests/run starts on 127.0.0.1:8765 with a newer version than the program's.
''' </summary>
Public Class UpdateTests

    Private Const Server As String = "http://127.0.0.1:8765/"

    Public Sub New()
        EnsureStarted()
        ' The program's events come back on its own thread, as under Application.Run.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    ''' <summary>The settings form, made anew so that it reads the addresses from the settings.</summary>
    Private Shared Function SettingsAt(versionUrl As String, Optional installUrl As String = Server & "Screen_Report_Setup.msi") As FormSetting
        Global.ScreenReport.My.MySettings.Default.VersionURL = versionUrl
        Global.ScreenReport.My.MySettings.Default.InstallAppURL = installUrl
        Forms.FormSetting = Nothing
        Forms.FormSetting.Show()
        Return Forms.FormSetting
    End Function

    <Fact>
    Public Sub NewerVersion_IsDownloaded_ProgramClosesAndExplorerStartsInstaller()
        Dim f = SettingsAt(Server & "AppReportVersion.txt")
        ' The toolbar would close a second after the installer starts; the test keeps it open.
        Dim interval = Main.TimerSlowClose.Interval
        Main.TimerSlowClose.Interval = 60000
        Dim texts = Answering(Sub()
                                  Click(f, "ButtonGetUpdate_Click")
                                  Pump(10000, Function() Main.TimerSlowClose.Enabled)
                              End Sub, DialogResult.OK, DialogResult.OK, DialogResult.OK)
        Dim closing = Main.TimerSlowClose.Enabled
        Main.TimerSlowClose.Enabled = False
        Main.TimerSlowClose.Interval = interval
        Main.CloseProgram = False
        Assert.StartsWith(ScreenReport.My.Resources.MyStrings.ThereLaterVersion & "9.9.9.9", texts(0))
        Assert.Contains(ScreenReport.My.Resources.MyStrings.ProgramWillBeClosed, texts)
        Assert.True(closing)
        Assert.Equal(100, f.ProgressBar1.Value)
        Pump(2000, Function() File.Exists(Environment.GetEnvironmentVariable("EXPLORER_LOG")) AndAlso File.ReadAllText(Environment.GetEnvironmentVariable("EXPLORER_LOG")).Contains(".msi"))
        Assert.Contains("Screen_Report_Setup.msi: exists", File.ReadAllText(Environment.GetEnvironmentVariable("EXPLORER_LOG")))
    End Sub

    <Fact>
    Public Sub SameVersion_SaysAlreadyTheLatest()
        Dim versionFile = Path.Combine(Environment.CurrentDirectory, "SameVersion.txt")
        File.WriteAllText(versionFile, Global.ScreenReport.My.MyProject.Application.Info.Version.ToString())
        Dim f = SettingsAt(New Uri(versionFile).AbsoluteUri)
        Dim texts = Answering(Sub() Click(f, "ButtonGetUpdate_Click"), DialogResult.OK)
        Assert.Equal({ScreenReport.My.Resources.MyStrings.AlredyHaveLastVersion}, texts)
        Assert.False(f.PanelSave.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub ServerNotAnswering_GivesErrorAndClosesPanel()
        Dim f = SettingsAt("http://127.0.0.1:9/AppReportVersion.txt")
        Dim texts = Answering(Sub() Click(f, "ButtonGetUpdate_Click"), DialogResult.OK)
        Assert.Single(texts)
        Assert.False(f.PanelSave.Visible)
        f.Close()

        ' A newer version is announced, but the installer's server does not answer.
        f = SettingsAt(Server & "AppReportVersion.txt", "http://127.0.0.1:9/Screen_Report_Setup.msi")
        texts = Answering(Sub()
                              Click(f, "ButtonGetUpdate_Click")
                              Pump(5000, Function() Not f.PanelSave.Visible)
                          End Sub, DialogResult.OK, DialogResult.OK)
        Assert.Equal(2, texts.Count)
        Assert.False(f.PanelSave.Visible)
        f.Close()
    End Sub

End Class
