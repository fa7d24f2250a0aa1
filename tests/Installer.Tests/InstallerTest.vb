Imports System.Reflection
Imports System.Security.Principal

' frmStart.main works on process-wide state (the user's folders, the working directory), so the
' tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test folders of its own: the user's config and data folders (Config.SettingsPath and
''' the folder of Config.getDataBinPath under Mono), the program folder that the installer is handed
''' (App, ending in a separator as the installer's folder argument does) and the working directory,
''' which is the Startup folder here: Mono has no Startup folder, and "" joins to the working directory.
''' </summary>
Public MustInherit Class InstallerTest
    Implements IDisposable

    Protected ReadOnly TempDir As String = Path.Combine(Path.GetTempPath(), "installertest-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly App As String = Path.Combine(TempDir, "app") & Path.DirectorySeparatorChar
    Protected ReadOnly Startup As String = Path.Combine(TempDir, "startup")
    Private ReadOnly oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly oldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Private ReadOnly oldDirectory As String = Environment.CurrentDirectory

    Protected Sub New()
        ' Not as administrator, main starts itself (here: the test host) again instead of working.
        Assert.True(New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator), "run the installer tests as root")
        Directory.CreateDirectory(App)
        Directory.CreateDirectory(Startup)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(TempDir, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(TempDir, "data"))
        Environment.CurrentDirectory = Startup
    End Sub

    ''' <summary>
    ''' Runs frmStart.main with args on the test's thread. A timer ticking inside a message box's
    ''' modal loop closes each box the code shows; the texts of the boxes are returned.
    ''' </summary>
    Protected Function RunMain(ParamArray args As String()) As List(Of String)
        Dim boxes As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                        boxes.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            frmStart.main(args)
        End Using
        Return boxes
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = oldDirectory
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", oldData)
        Directory.Delete(TempDir, True)
    End Sub

End Class
