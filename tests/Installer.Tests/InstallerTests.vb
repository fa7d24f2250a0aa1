''' <summary>
''' The installer's actions as the Windows Installer calls them: main(action, program folder, model number).
''' </summary>
Public Class InstallerTests
    Inherits InstallerTest

    <Fact>
    Public Sub UninstallEndsTheDictionaryAndTheReaderAndRemovesTheShortcutAndTheUpgradeCache()
        ' uninstall ends every process named TalleVo (the dictionary) or thaish; only the test's own may run.
        Assert.Empty(Process.GetProcessesByName("TalleVo"))
        Assert.Empty(Process.GetProcessesByName("thaish"))
        Dim running As List(Of Process) = {"TalleVo", "thaish"}.Select(AddressOf StartProcessNamed).ToList()
        Try
            Directory.CreateDirectory(App & "upgrade-cache")
            File.WriteAllText(Path.Combine(App & "upgrade-cache", "data.bin"), "")
            File.WriteAllText(Path.Combine(Startup, "thaish.lnk"), "")

            Assert.Empty(RunMain("uninstall", App, "1"))

            Assert.All(running, Sub(p) Assert.True(p.WaitForExit(5000)))
            Assert.False(Directory.Exists(App & "upgrade-cache"))
            Assert.False(File.Exists(Path.Combine(Startup, "thaish.lnk")))
        Finally
            For Each p As Process In running
                If Not p.HasExited Then p.Kill()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' A process that Mono names name, as it names a process after its program file: a copy of sleep.
    ''' </summary>
    Private Function StartProcessNamed(name As String) As Process
        Dim program As String = Path.Combine(TempDir, name)
        File.Copy("/bin/sleep", program)
        Return Process.Start(program, "60")
    End Function

    <Fact>
    Public Sub CommitChangesNothing()
        Directory.CreateDirectory(App & "upgrade-cache")
        File.WriteAllText(Path.Combine(Startup, "thaish.lnk"), "")

        Assert.Empty(RunMain("commit", App, "1"))

        Assert.True(Directory.Exists(App & "upgrade-cache"))
        Assert.True(File.Exists(Path.Combine(Startup, "thaish.lnk")))
        Assert.False(Directory.Exists(Config.SettingsPath))
    End Sub

    <Fact>
    Public Sub TooFewArgumentsShowTheErrorBoxAndInstallNothing()
        Assert.StartsWith("Error:", Assert.Single(RunMain("install", App)))

        Assert.False(Directory.Exists(Config.SettingsPath))
    End Sub

End Class

''' <summary>
''' install copies files from the program folder (Application.StartupPath), which in the test host is
''' the test host's folder; so these tests run ThaiInstaller.exe itself, from the folder of the build.
''' </summary>
Public Class InstallTests
    Inherits InstallerTest

    Private ReadOnly display As New OwnDisplay()
    Private ReadOnly programFolder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Runs install for the program folder App, which holds the shipped word lists as an installed
    ''' program folder does (install sets their creation times); False if it did not end by itself.
    ''' </summary>
    Private Function Install() As Boolean
        For Each name As String In {"data.bin", "data.ser"}
            File.Copy(Path.Combine(programFolder, name), App & name)
        Next
        Using installer As Process = display.StartInstaller("install", App, "1")
            ' An "Error:" box would keep it running.
            If installer.WaitForExit(20000) Then Return True
            installer.Kill()
            Return False
        End Using
    End Function

    <Fact>
    Public Sub InstallCopiesTheSettingsAndTheWordListsWhereConfigSays()
        Assert.True(Install(), "no end: an Error box")

        Assert.Equal(File.ReadAllBytes(Path.Combine(programFolder, "settings.xml")), File.ReadAllBytes(Path.Combine(Config.SettingsPath, "settings.xml")))
        For Each name As String In {"data.bin", "data.ser", "datat.bin", "datat.ser"}
            Assert.Equal(File.ReadAllBytes(Path.Combine(programFolder, name)), File.ReadAllBytes(Path.Combine(Path.GetDirectoryName(Config.getDataBinPath()), name)))
        Next
    End Sub

    <Fact>
    Public Sub InstallKeepsAnExistingSettingsXml()
        Dim settingsFile As String = Path.Combine(Config.SettingsPath, "settings.xml")
        Directory.CreateDirectory(Config.SettingsPath)
        File.WriteAllText(settingsFile, "<Settings />")

        Assert.True(Install(), "no end: an Error box")

        Assert.Equal("<Settings />", File.ReadAllText(settingsFile))
    End Sub

    Public Overrides Sub Dispose()
        display.Dispose()
        MyBase.Dispose()
    End Sub

End Class
