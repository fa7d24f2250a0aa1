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

    Protected Shared ReadOnly DataDir As String = AppDomain.CurrentDomain.BaseDirectory

    Protected Shared Function Texts(words As IEnumerable) As String()
        Return words.Cast(Of Word).Select(Function(w) w.TextOnly).ToArray()
    End Function

    ''' <summary>
    ''' A MyTalleVo on the shipped de-th data whose own list is empty.
    ''' </summary>
    Protected Shared Function EmptyMyTalleVo() As Rtf.MyTalleVo
        Dim own As New WordList()
        Dim myTalleVo As New Rtf.MyTalleVo(own, New WordList(), Path.Combine(DataDir, "data.bin"))
        own.InitData()
        ' MyTalleVo makes its (here empty) own-list folder in the home folder, which tests cannot move
        Directory.Delete(myTalleVo.StorageLocation)
        Return myTalleVo
    End Function

End Class
