' The form and Config keep static state, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One temp folder for the whole run: Config's settings and data folders (XDG_CONFIG_HOME,
''' XDG_DATA_HOME under Mono) and the temp folder of the programs the form starts (TMPDIR) point
''' into it, and it is deleted at the end.
''' </summary>
Public Class TempHome
    Implements IDisposable

    Public Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "dicttest-" & Guid.NewGuid().ToString("N"))
    ' My TalleVo's folder in My Documents (MyTalleVo.StorageLocation): under the test host
    ' Application.ProductName is the product of Rtf, the assembly that asks for it
    Friend Shared ReadOnly OwnListDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), GetType(Rtf.MyTalleVo).Assembly.GetCustomAttribute(Of AssemblyProductAttribute)().Product)
    Private ReadOnly ownListDirWasThere As Boolean = Directory.Exists(OwnListDir)

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "tmp"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Dir, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Dir, "data"))
        Environment.SetEnvironmentVariable("TMPDIR", Path.Combine(Dir, "tmp"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
        If Not ownListDirWasThere AndAlso Directory.Exists(OwnListDir) AndAlso Not Directory.EnumerateFileSystemEntries(OwnListDir).Any() Then Directory.Delete(OwnListDir)
    End Sub
End Class

<CollectionDefinition("form")>
Public Class FormCollection
    Implements ICollectionFixture(Of TempHome)
End Class

''' <summary>
''' Starts the dictionary form as the program does (New, Show: Load, runLoad, runLoad2) with the
''' default settings, and reaches its private members the way its own handlers do.
''' </summary>
<Collection("form")>
Public MustInherit Class DictionaryFormTest
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    Private Shared ReadOnly FormType As Type = GetType(Global.dictionary.dictionary)
    Protected form As Global.dictionary.dictionary
    Private ReadOnly guard As New Timer With {.Interval = 500}
    Private ReadOnly unexpected As New List(Of String)
    Private answering As Boolean

    Protected Shared ReadOnly Property SettingsFile As String
        Get
            Return Path.Combine(Config.SettingsPath, "settings.xml")
        End Get
    End Property

    ''' <summary>
    ''' Starts from the default settings. The data files lie in Config's data folder already: under
    ''' the test host Application.StartupPath is the host's folder, so the form's first-start copy
    ''' from there cannot run. A guard closes any dialog that a test did not expect, so none hangs.
    ''' </summary>
    Protected Sub New(home As TempHome)
        File.Delete(SettingsFile)
        Config.WasReset = False
        Dim dataDir As String = Path.GetDirectoryName(Config.getDataBinPath())
        Directory.CreateDirectory(dataDir)
        For Each name As String In {"data.bin", "data.ser", "datat.bin", "datat.ser"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(dataDir, name), True)
        Next
        AddHandler guard.Tick, Sub()
                                   If answering Then Return
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f IsNot form AndAlso f.Visible Then
                                           unexpected.Add(DialogText(f))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        guard.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        guard.Dispose()
        If form IsNot Nothing Then form.Dispose()
        Assert.True(unexpected.Count = 0, "Unexpected dialogs: " & String.Join(" | ", unexpected))
    End Sub

    ''' <summary>Writes the direction into settings.xml, as closing the form does.</summary>
    Protected Shared Sub SetDirection(dict As String)
        Config.readSettings()
        Config.SettingText(Config.settingStrings.inputLanguage) = dict
        Config.saveSettings()
    End Sub

    Protected Function Start() As Global.dictionary.dictionary
        form = New Global.dictionary.dictionary()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Protected Function Member(Of T)(name As String) As T
        Dim p As PropertyInfo = FormType.GetProperty(name, Flags)
        If p IsNot Nothing Then Return CType(p.GetValue(form), T)
        Return CType(FormType.GetField(name, Flags).GetValue(form), T)
    End Function

    Protected Function Run(name As String, ParamArray args() As Object) As Object
        Return FormType.GetMethod(name, Flags).Invoke(form, args)
    End Function

    ''' <summary>Runs an event handler of the form as a click does.</summary>
    Protected Sub Click(handler As String)
        Run(handler, form, EventArgs.Empty)
    End Sub

    Protected Property Input As String
        Get
            Return Member(Of Control)("ddInput").Text
        End Get
        Set(value As String)
            Member(Of Control)("ddInput").Text = value
        End Set
    End Property

    Protected Function List(name As String) As TortaBex.WordList
        Return Member(Of TortaBex.WordList)(name)
    End Function

    Protected Shared Function Texts(list As TortaBex.WordList) As String()
        Return list.Data.WordListSorted.Select(Function(w) w.TextOnly).ToArray()
    End Function

    ''' <summary>
    ''' Runs action while a timer hands every other window that opens (a modal dialog) to answer;
    ''' returns those windows.
    ''' </summary>
    Protected Function WithDialogs(answer As Action(Of Form), action As Action) As List(Of Form)
        Dim seen As New List(Of Form)
        answering = True
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f IsNot form AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                           seen.Add(f)
                                           answer(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        answering = False
        Return seen
    End Function

    ''' <summary>The caption and texts of a dialog, with the message of Mono's message box, which draws it itself.</summary>
    Protected Shared Function DialogText(f As Form) As String
        Dim message As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return f.Text & ": " & If(message Is Nothing, "", message.GetValue(f) & " ") & String.Join(" ", AllControls(f).Select(Function(c) c.Text))
    End Function

    Protected Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Pumps messages until done gives True, at most ten seconds.</summary>
    Protected Shared Sub WaitFor(done As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not done() AndAlso watch.ElapsedMilliseconds < 10000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

End Class
