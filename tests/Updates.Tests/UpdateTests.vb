Imports System.Configuration
Imports System.Reflection

' Each test changes the process's folders and uses one server port, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The dictionary's update code (dictionary.MenusAndUpdates.vb: checkUpdates, upgAuto_ResponseGot, runUpdate, the
''' menu, balloon, tray item and status-bar handlers) with the devX stand-in, against a python3
''' http.server serving a temp folder on the port of devX.UpdateServer (App.config); Config.BinsPath lies in a
''' temp folder.
''' Message boxes are answered by a timer and recorded as "caption|text".
''' </summary>
Public Class UpdateTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private Const Served As String = "readme.txt"
    Private Shared ReadOnly ManifestDate As New DateTime(2026, 12, 1, 10, 0, 0, DateTimeKind.Utc)
    Private Shared ReadOnly Res As New Resources.ResourceManager("dictionary.text", GetType(dictionary.dictionary).Assembly)

    Private ReadOnly temp As String = Path.Combine(Path.GetTempPath(), "updtest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly oldConfig As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly oldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Private ReadOnly bins As String
    Private ReadOnly form As dictionary.dictionary
    Private ReadOnly closer As New Timer With {.Interval = 100}
    Private ReadOnly shown As New List(Of String)
    Private answer As DialogResult = DialogResult.OK
    Private closed As Boolean
    Private server As Process

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(temp, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(temp, "data"))
        bins = DirectoryServerConnector.Config.BinsPath
        Directory.CreateDirectory(bins)
        form = New dictionary.dictionary()
        ' shown, so that it is the program's open main form, without its Load (data and the start's own check)
        GetType(Form).GetEvent("Load").RemoveEventHandler(form, [Delegate].CreateDelegate(GetType(EventHandler), form, "dictionary_Load"))
        form.Show()
        ' as dictionary_Load does
        TrayItem().Visible = False
        AddHandler form.FormClosed, Sub() closed = True
        AddHandler closer.Tick, AddressOf AnswerDialogs
        closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot form).ToList()
            f.Close()
        Next
        form.Dispose()
        If server IsNot Nothing Then
            server.Kill()
            server.WaitForExit()
        End If
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", oldData)
        Directory.Delete(temp, True)
    End Sub

    ''' <summary>Serves manifest and readme.txt in the folder of the address the code builds.</summary>
    Private Sub Serve(manifest As String)
        Dim folder As String = Path.Combine(temp, "server", "dotNETupgrade", "dictionary1.0")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "manifest.xml"), manifest)
        File.WriteAllText(Path.Combine(folder, Served), "update test")
        Dim port As Integer = New Uri(ConfigurationManager.AppSettings("devX.UpdateServer")).Port
        server = Process.Start(New ProcessStartInfo("python3", "-u -m http.server " & port & " --bind 127.0.0.1 --directory """ & Path.Combine(temp, "server") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        server.BeginErrorReadLine()
        ' its first line ("Serving HTTP on ...") says it listens
        Assert.StartsWith("Serving", server.StandardOutput.ReadLine())
    End Sub

    Private Sub ServeNewerFile()
        Serve("<manifest><file name=""" & Served & """ date=""2026-12-01T10:00:00Z""/></manifest>")
    End Sub

    Private Function Member(name As String) As Object
        Dim p As PropertyInfo = GetType(dictionary.dictionary).GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(form)
        Return GetType(dictionary.dictionary).GetField(name, Flags).GetValue(form)
    End Function

    Private Sub CallForm(name As String, ParamArray args() As Object)
        GetType(dictionary.dictionary).GetMethod(name, Flags).Invoke(form, args)
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
            shown.Add(f.Text & "|" & If(text Is Nothing, "", CStr(text.GetValue(f))))
            f.DialogResult = answer
        Next
    End Sub

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(15)
        While Not condition() AndAlso DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(condition())
    End Sub

    ''' <summary>The check at the end of the start: checkUpdates(True) on a pool thread, as dictionary.vb starts it, answered through ResponseGot.</summary>
    Private Sub CheckAtStart()
        Threading.ThreadPool.QueueUserWorkItem(Sub() CallForm("checkUpdates", True))
    End Sub

    ''' <summary>The balloon of the NotifyIcon (a window with its text), if shown.</summary>
    Private Function Balloon() As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = DirectCast(Member("NotifyIcon"), NotifyIcon).BalloonTipText)
    End Function

    ''' <summary>The balloon is shown on the window's thread: one made on another thread is never painted and takes no clicks.</summary>
    Private Function BalloonShown() As Boolean
        Return Balloon() IsNot Nothing AndAlso Not Balloon().InvokeRequired
    End Function

    Private Function TrayItem() As ToolStripItem
        Return DirectCast(Member("NotifyIconContextMenu_Update"), ToolStripItem)
    End Function

    Private Function TrayHasUpdateMenu() As Boolean
        Return DirectCast(Member("NotifyIcon"), NotifyIcon).ContextMenuStrip Is Member("NotifyIconUpdateContextMenuStrip") AndAlso TrayItem().Available
    End Function

    Private Function Downloaded() As Boolean
        Dim local As String = Path.Combine(bins, Served)
        Return File.Exists(local) AndAlso File.ReadAllText(local) = "update test" AndAlso File.GetLastWriteTimeUtc(local) = ManifestDate
    End Function

    <Fact>
    Public Sub StartCheckShowsBalloonAndTrayItemWhenServerHasNewerFile()
        ServeNewerFile()
        CheckAtStart()
        WaitFor(Function() BalloonShown() AndAlso TrayHasUpdateMenu())
        Assert.False(File.Exists(Path.Combine(bins, Served)))
    End Sub

    <Fact>
    Public Sub BalloonClickDownloadsNewerFileIntoBinsPathAndClosesWindow()
        ServeNewerFile()
        CheckAtStart()
        WaitFor(AddressOf BalloonShown)
        GetType(Control).GetMethod("OnMouseDown", Flags).Invoke(Balloon(), {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
        WaitFor(Function() closed)
        Assert.True(Downloaded())
        Assert.DoesNotContain(shown, Function(s) s.StartsWith(Res.GetString("updateCaption") & "|"))
    End Sub

    <Fact>
    Public Sub TrayItemAsksFirstAndDownloadsOnlyOnYes()
        ServeNewerFile()
        CheckAtStart()
        WaitFor(AddressOf TrayHasUpdateMenu)
        Dim question As String = Res.GetString("updateCaption") & "|" & String.Format(Res.GetString("updateDownloadQuestion"), "dictionary")

        answer = DialogResult.No
        TrayItem().PerformClick()
        Assert.Equal({question}, shown)
        Assert.False(File.Exists(Path.Combine(bins, Served)))
        Assert.False(closed)

        answer = DialogResult.Yes
        TrayItem().PerformClick()
        WaitFor(Function() closed)
        Assert.Equal(question, shown(1))
        Assert.True(Downloaded())
    End Sub

    <Fact>
    Public Sub MenuSaysNoNewFilesWhenFileDatesAreEqual()
        ServeNewerFile()
        Dim local As String = Path.Combine(bins, Served)
        File.WriteAllText(local, "old")
        File.SetLastWriteTimeUtc(local, ManifestDate)

        DirectCast(Member("menuHelpUpgrade"), ToolStripItem).PerformClick()
        Assert.Equal({Res.GetString("updateCaption") & "|" & Res.GetString("updateNoNewFilesText")}, shown)
        Assert.Equal("old", File.ReadAllText(local))
        Assert.False(closed)
    End Sub

    <Fact>
    Public Sub MenuSaysNoInternetWhenServerIsDown()
        ' no server on the port of devX.UpdateServer
        DirectCast(Member("menuHelpUpgrade"), ToolStripItem).PerformClick()
        Assert.Equal({Res.GetString("noInternetConnectionCaption") & "|" & Res.GetString("noInternetConnectionText")}, shown)
        Assert.False(closed)
    End Sub

    <Fact>
    Public Sub StatusBarDoubleClickShowsComparedDates()
        ServeNewerFile()
        Dim dataBin As String = DirectoryServerConnector.Config.getDataBinPath()
        File.WriteAllText(dataBin, "")
        File.SetLastWriteTime(dataBin, New DateTime(2026, 11, 2, 8, 30, 0))
        ' set by Load
        GetType(dictionary.dictionary).GetField("dataBinPath", Flags).SetValue(Nothing, dataBin)
        CheckAtStart()
        WaitFor(AddressOf TrayHasUpdateMenu)

        GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(Member("stbMain"), {EventArgs.Empty})
        Assert.Equal({"|" & CStr(New DateTime(2026, 11, 2, 8, 30, 0)) & Environment.NewLine &
                      Served & ": " & CStr(DateTime.MinValue) & " (manifest: " & CStr(ManifestDate.ToLocalTime()) & ")"}, shown)
    End Sub

    <Fact>
    Public Sub StartCheckShowsNothingWhenManifestCannotBeRead()
        Serve("<manifest><file name=")
        CheckAtStart()
        WaitFor(Function() Member("upgAuto") Is Nothing)
        Application.DoEvents()
        Assert.False(TrayHasUpdateMenu())
        Assert.Null(Balloon())
    End Sub

End Class
