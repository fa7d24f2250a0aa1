Imports System.Reflection
Imports System.Resources

' The MyTalleVo settings and frmStatus texts are shared, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Joins MyTalleVo, the two word lists and GeneratorCustom as dictionary.vb (runLoad, runLoad2)
''' does, on the shipped data.bin in a temp folder (Config.BinsPath). The own list lives in My
''' Documents\MyTalleVo.Tests: under Mono that is $HOME, which MyTalleVo.Tests.runsettings points
''' at a folder of the test host's own. Dialogs are answered by a timer.
''' </summary>
Public MustInherit Class MyTalleVoTest
    Implements IDisposable

    Protected Shared ReadOnly Res As New ResourceManager("Rtf.text", GetType(Rtf.MyTalleVo).Assembly)
    Protected ReadOnly TempDir As String = Path.Combine(Path.GetTempPath(), "mytallevotest-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly BinsDir As String = Path.Combine(TempDir, "bins")
    Protected Own As WordList
    Protected AllWords As WordList
    Protected Mtv As Rtf.MyTalleVo
    ''' <summary>Texts of the message boxes that were answered.</summary>
    Protected ReadOnly Messages As New List(Of String)
    Private host As Form

    Protected Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(TempDir, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(TempDir, "data"))
        Directory.CreateDirectory(BinsDir)
        For Each name As String In {"data.bin", "data.ser"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(BinsDir, name))
        Next
        Dim storage As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Application.ProductName)
        If Directory.Exists(storage) Then Directory.Delete(storage, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If host IsNot Nothing Then host.Dispose()
        If Mtv IsNot Nothing Then Directory.Delete(Mtv.StorageLocation, True)
        Directory.Delete(TempDir, True)
    End Sub

    Protected ReadOnly Property DataBin As String
        Get
            Return Path.Combine(BinsDir, "data.bin")
        End Get
    End Property

    ''' <summary>
    ''' A (re)start of the dictionary in German-Thai: the main list from data.bin, the own list
    ''' from dataM.bin, the settings dates of both files; returns the stored status (2 = NOTDONE
    ''' makes runLoad2 refresh).
    ''' </summary>
    Protected Function Start() As Integer
        If host IsNot Nothing Then host.Dispose()
        Own = New WordList()
        AllWords = New WordList()
        ' the own list sits on the My TalleVo tab page of the window
        host = New Form()
        host.Controls.Add(Own)
        host.Show()
        Mtv = New Rtf.MyTalleVo(Own, AllWords, DataBin)
        Dim g3 As New Rtf.GeneratorCustom(Mtv.StorageLocation, Nothing)
        Dim g As New Rtf.GeneratorCustom(BinsDir, Nothing)
        g.deserializeData("de-th", AllWords, False)
        Own.InitData()
        Assert.False(g3.deserializeData("de-th", Own, True))
        Mtv.setDataBinDate("de-th", File.GetLastWriteTime(DataBin))
        Return Mtv.Settings.de_th_Status
    End Function

    ''' <summary>Entries of a list as "text|comments|type".</summary>
    Protected Shared Function Entries(list As WordList) As String()
        Return list.Data.WordListSorted.Select(Function(w) w.TextOnly & "|" & w.Comments & "|" & w.type).ToArray()
    End Function

    Protected Shared Function Find(list As WordList, text As String) As Word
        Return list.Data.WordListSorted.FirstOrDefault(Function(w) w.TextOnly = text)
    End Function

    ''' <summary>
    ''' Runs run; the first word editor that opens gets editor (posted, so that its own message
    ''' boxes can be answered), every message box is recorded and answered with the button
    ''' answer (else its first button), and any other window is left to close itself.
    ''' </summary>
    Protected Sub WithDialogs(run As Action, editor As Action(Of Rtf.frmWordEditor), Optional answer As String = "OK")
        Dim handled As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If handled.Contains(f) OrElse Not f.Visible Then Continue For
                                       If TypeOf f Is Rtf.frmWordEditor Then
                                           handled.Add(f)
                                           Dim ed As Rtf.frmWordEditor = DirectCast(f, Rtf.frmWordEditor)
                                           ed.BeginInvoke(New Action(Sub()
                                                                         Try
                                                                             editor(ed)
                                                                         Catch ex As Exception
                                                                             failure = ex
                                                                             ed.Close()
                                                                         End Try
                                                                     End Sub))
                                       ElseIf f.GetType().Name = "MessageBoxForm" Then
                                           handled.Add(f)
                                           Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           Dim buttons As Button() = f.Controls.OfType(Of Button).ToArray()
                                           Dim b As Button = buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = answer)
                                           If b Is Nothing Then b = buttons(0)
                                           b.PerformClick()
                                       End If
                                   Next
                               End Sub
            t.Start()
            run()
        End Using
        If failure IsNot Nothing Then Throw New Exception("in the editor", failure)
    End Sub

    ' The editor's parts, reached as its own handlers reach them.
    Protected Shared Function Member(ed As Rtf.frmWordEditor, name As String) As Object
        Dim p As PropertyInfo = GetType(Rtf.frmWordEditor).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If p IsNot Nothing Then Return p.GetValue(ed)
        Return GetType(Rtf.frmWordEditor).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ed)
    End Function

    Protected Shared Function Table(ed As Rtf.frmWordEditor) As dsGermanThai.aDataTable
        Return DirectCast(Member(ed, "myDataset"), dsGermanThai).a
    End Function

    Protected Shared Function Binding(ed As Rtf.frmWordEditor) As BindingSource
        Return DirectCast(Member(ed, "myBindingSource"), BindingSource)
    End Function

    Protected Shared Sub Click(ed As Rtf.frmWordEditor, button As String)
        Dim b As Object = Member(ed, button)
        If TypeOf b Is ToolStripItem Then DirectCast(b, ToolStripItem).PerformClick() Else DirectCast(b, Button).PerformClick()
    End Sub

    ''' <summary>What the grid's cell validation runs on the current row.</summary>
    Protected Shared Sub Validate(ed As Rtf.frmWordEditor)
        GetType(Rtf.frmWordEditor).GetMethod("validateCurrentRow", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ed, Nothing)
    End Sub

    ''' <summary>Types a word into the editor's current row as the grid does, and validates it.</summary>
    Protected Shared Sub Enter(ed As Rtf.frmWordEditor, german As String, thai As String, phonetic As String)
        Dim row As DataRowView = DirectCast(Binding(ed).Current, DataRowView)
        row("g") = german
        row("t") = thai
        row("c") = phonetic
        Validate(ed)
    End Sub

    ''' <summary>New word in the editor (btnEditMyTalleVo / ctxMyTalleVoNew with no word selected), saved with OK.</summary>
    Protected Sub AddWords(ParamArray words()() As String)
        WithDialogs(Sub() Mtv.OpenEditDialog(-1),
                    Sub(ed)
                        For Each w As String() In words
                            If Not DirectCast(Binding(ed).Current, DataRowView).IsNew Then Click(ed, "btnNew")
                            Enter(ed, w(0), w(1), w(2))
                        Next
                        Click(ed, "btnSave")
                    End Sub)
    End Sub

End Class
