Imports System.Reflection
Imports System.Runtime.InteropServices
Imports DirectoryServerConnector

' The form, Config and the reader's processes are shared state, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One temp folder for the run: Config's settings and data folders (XDG_CONFIG_HOME, XDG_DATA_HOME
''' under Mono) and the temp folder of the reader's programs (TMPDIR: salika's marker files) point
''' into it. ALSA's default sound device writes what is played into Played (there is no sound card).
''' The test host does not run from the program folder; Application.StartupPath (under Mono the folder
''' of the process's first argument), where the code finds the reader and test.txt, is pointed at the
''' program folder through Mono's mono_runtime_set_main_args, as when dictionary.exe runs.
''' </summary>
Public Class ReaderHome
    Implements IDisposable

    Public Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "readtest-" & Guid.NewGuid().ToString("N"))
    Public Shared ReadOnly Tmp As String = Path.Combine(Dir, "tmp")
    Public Shared ReadOnly Played As String = Path.Combine(Dir, "played.raw")
    Private ReadOnly args As String() = Environment.GetCommandLineArgs()

    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(argc As Integer, argv As String()) As Integer
    End Function

    Public Sub New()
        Directory.CreateDirectory(Tmp)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Dir, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Dir, "data"))
        Environment.SetEnvironmentVariable("TMPDIR", Tmp)
        Dim asound As String = Path.Combine(Dir, "asound.conf")
        File.WriteAllText(asound, "pcm.!default { type file slave.pcm ""null"" file """ & Played & """ format ""raw"" }" & vbLf & "pcm.null { type null }" & vbLf)
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", asound)
        mono_runtime_set_main_args(1, {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dictionary.exe")})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mono_runtime_set_main_args(args.Length, args)
        Directory.Delete(Dir, True)
        File.Delete(Path.Combine(Config.TempPath, "test.wav"))
    End Sub
End Class

<CollectionDefinition("reader")>
Public Class ReaderCollection
    Implements ICollectionFixture(Of ReaderHome)
End Class

''' <summary>
''' Starts the dictionary form as the program does (New, Show) in the German-Thai direction with
''' sound off, reaches its private members as its own handlers do, and closes it at the end, which
''' ends the reader (closeReadApplication runs exitsalika.exe).
''' </summary>
<Collection("reader")>
Public MustInherit Class ReaderTest
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    Private Shared ReadOnly FormType As Type = GetType(Global.dictionary.dictionary)
    Protected Shared ReadOnly Reader As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "read", "interface")
    Protected Shared ReadOnly InputFile As String = Path.Combine(Config.TempPath, "read_input.txt")
    Protected Shared ReadOnly WavFile As String = Path.Combine(Config.TempPath, "read_output.wav")
    Protected form As Global.dictionary.dictionary

    Protected Sub New(home As ReaderHome)
        File.Delete(Path.Combine(Config.SettingsPath, "settings.xml"))
        Config.readSettings()
        Config.SettingText(Config.settingStrings.inputLanguage) = "de-th"
        Config.saveSettings()
        Config.SalikaStatus = TalleVoSettings.StatusEnum.on
        form = New Global.dictionary.dictionary()
        form.Show()
        Application.DoEvents()
        Forget()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetMember("readApplicationSubFolder", "read\interface")
        form.Close()
        form.Dispose()
        Assert.Empty(ReaderRuns())
    End Sub

    ''' <summary>A field of the form; a WithEvents field is a property.</summary>
    Protected Function Member(Of T)(name As String) As T
        Dim p As PropertyInfo = FormType.GetProperty(name, Flags)
        If p IsNot Nothing Then Return CType(p.GetValue(form), T)
        Return CType(FormType.GetField(name, Flags).GetValue(form), T)
    End Function

    Protected Sub SetMember(name As String, value As Object)
        FormType.GetField(name, Flags).SetValue(form, value)
    End Sub

    Protected Function Run(name As String, ParamArray args() As Object) As Object
        Return FormType.GetMethods(Flags).Single(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(form, args)
    End Function

    Protected Function List(name As String) As TortaBex.WordList
        Return Member(Of TortaBex.WordList)(name)
    End Function

    ''' <summary>Takes the German word Katze as btnSelect does; its Thai translation แมว is then selected.</summary>
    Protected Sub TakeKatze()
        Run("takeWord", List("rtbAllWords"), List("rtbAllWords").Data.WordListSorted.First(Function(w) w.TextOnly = "Katze"))
        Assert.Equal("แมว", List("rtbSelectedWords").getSelectedWord().TextOnly)
    End Sub

    ''' <summary>A double-click on the word list of the selected words.</summary>
    Protected Sub DoubleClickSelectedWords()
        Run("wordList_MouseDown", List("rtbSelectedWords"), New MouseEventArgs(MouseButtons.Left, 2, 10, 10, 0))
    End Sub

    ''' <summary>Switches sound on with Tools > Sound and waits until the reader has started.</summary>
    Protected Sub SoundOn()
        Member(Of ToolStripMenuItem)("menuToolsSound").PerformClick()
        WaitFor(Function() Member(Of Boolean)("readApplIsRunning"))
        Assert.True(Member(Of Boolean)("readApplIsRunning"))
    End Sub

    ''' <summary>Ends the reader's process from outside, as if it had gone.</summary>
    Protected Shared Sub EndReaderFromOutside()
        Process.Start(Path.Combine(Reader, "exitsalika.exe")).WaitForExit()
    End Sub

    ''' <summary>The marker files of the running salika.exe stand-ins.</summary>
    Protected Shared Function ReaderRuns() As String()
        Return Directory.GetFiles(ReaderHome.Tmp, "salika.*.run")
    End Function

    Protected Shared Sub Forget()
        File.Delete(InputFile)
        File.Delete(WavFile)
        File.Delete(ReaderHome.Played)
    End Sub

    ''' <summary>
    ''' The word was handed to the reader, its speech (as espeak-ng speaks it) is in the WAV and the
    ''' WAV's sound data went to the sound device.
    ''' </summary>
    Protected Shared Sub AssertReadAndPlayed(word As String)
        Assert.Equal(word, File.ReadAllText(InputFile))
        Dim wav As Byte() = File.ReadAllBytes(WavFile)
        Assert.Equal(Speech(word), wav)
        WaitFor(Function() File.Exists(ReaderHome.Played) AndAlso New FileInfo(ReaderHome.Played).Length > 0)
        Dim played As Byte() = File.ReadAllBytes(ReaderHome.Played)
        Dim n As Integer = Math.Min(played.Length, wav.Length - 44)
        Assert.True(n > 0, "nothing played")
        Assert.Equal(wav.Skip(44).Take(n), played.Take(n))
        Forget()
    End Sub

    Private Shared Function Speech(word As String) As Byte()
        Dim text As String = Path.Combine(ReaderHome.Dir, "word.txt")
        Dim wav As String = Path.Combine(ReaderHome.Dir, "word.wav")
        File.WriteAllText(text, word)
        Process.Start(New ProcessStartInfo("espeak-ng", "-v th -w """ & wav & """ -f """ & text & """") With {.UseShellExecute = False}).WaitForExit()
        Return File.ReadAllBytes(wav)
    End Function

    Protected Shared Sub AssertNothingRead()
        Assert.False(File.Exists(WavFile), "a WAV was made")
        Assert.False(File.Exists(ReaderHome.Played), "something was played")
    End Sub

    ''' <summary>
    ''' Runs action while a timer answers every dialog that opens with answer; returns the dialogs
    ''' seen, each as its type name and the texts of its fields and controls.
    ''' </summary>
    Protected Function WithDialogs(answer As Func(Of Form, DialogResult), action As Action) As List(Of String)
        Dim seen As New List(Of Form)
        Dim texts As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f IsNot form AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                           seen.Add(f)
                                           texts.Add(Describe(f))
                                           f.DialogResult = answer(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    Private Shared Function Describe(f As Form) As String
        Dim fields = f.GetType().GetFields(Flags).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
        Dim controls = AllControls(f).Select(Function(c) c.Text)
        Return f.GetType().Name & ": " & String.Join(" | ", fields.Concat(controls).Where(Function(s) Not String.IsNullOrEmpty(s)))
    End Function

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Pumps messages until done gives True, at most 20 seconds or the given time.</summary>
    Protected Shared Sub WaitFor(done As Func(Of Boolean), Optional milliseconds As Integer = 20000)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not done() AndAlso watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

End Class
