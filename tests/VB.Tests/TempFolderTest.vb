' Static state (Connection, Translater, Config) is shared, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a fresh temp folder and points the user's config and data folders
''' (Environment.SpecialFolder.ApplicationData / LocalApplicationData under Mono) into it.
''' </summary>
Public MustInherit Class TempFolderTest
    Implements IDisposable

    Protected ReadOnly TempDir As String = Path.Combine(Path.GetTempPath(), "vbtest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly oldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    Protected Sub New()
        Directory.CreateDirectory(TempDir)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(TempDir, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(TempDir, "data"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", oldData)
        Directory.Delete(TempDir, True)
    End Sub

End Class
