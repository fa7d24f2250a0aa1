Imports System.Reflection
Imports System.Resources

''' <summary>
''' Prints the selected words of the dictionary form through printTranslatedWords (dictionary.ReaderAndEvents.vb), which
''' btnPrint, ctxPrint and menuFilePrint call: the hidden RichTextBoxMSExt is filled and printed to the
''' default printer (stubs/printer/setup.sh: CUPS with a PDF queue).
''' </summary>
Public Class PrintingTests
    Implements IDisposable

    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "printtest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly form As Global.dictionary.dictionary
    Private Shared ReadOnly res As New ResourceManager("dictionary.text", GetType(Global.dictionary.dictionary).Assembly)

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(tempDir, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(tempDir, "data"))
        ' the shipped word list where the program looks for it, as the installer leaves it
        Dim binPath As String = DirectoryServerConnector.Config.getDataBinPath()
        Directory.CreateDirectory(Path.GetDirectoryName(binPath))
        For Each name As String In {"data.bin", "data.ser"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(Path.GetDirectoryName(binPath), name))
        Next
        form = New Global.dictionary.dictionary()
        ' Load builds the word lists and the hidden print box; it loads no data when not visible at startup.
        form.VisibleStartup = False
        form.Show()
        ' shown as the running program shows it: the hidden print box then gets a window of its own
        form.WindowState = FormWindowState.Normal
        form.Visible = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(tempDir, True)
    End Sub

    Private Function SelectedWords() As TortaBex.WordList
        Return CType(GetType(Global.dictionary.dictionary).GetProperty("rtbSelectedWords", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), TortaBex.WordList)
    End Function

    ''' <summary>
    ''' Runs printTranslatedWords and answers every window it opens with the button that press gives, by
    ''' default its OK button; returns their titles.
    ''' </summary>
    Private Function Print(Optional press As Func(Of Form, Button) = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Using answer As New Timer With {.Interval = 300}
            AddHandler answer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If f Is form Then Continue For
                                            Dim ok As Button = If(press Is Nothing, AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK"), press(f))
                                            ' (Mono's "Printing" status window has none: it closes itself)
                                            If ok Is Nothing Then Continue For
                                            shown.Add(f.Text)
                                            ok.PerformClick()
                                        Next
                                    End Sub
            answer.Start()
            GetType(Global.dictionary.dictionary).GetMethod("printTranslatedWords", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
        End Using
        Return shown
    End Function

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared ReadOnly PdfDir As String = "/var/spool/cups-pdf/" & Environment.UserName

    Private Shared Function Pdfs() As String()
        Return If(Directory.Exists(PdfDir), Directory.GetFiles(PdfDir, "*.pdf"), New String() {})
    End Function

    Private Shared Function PdfText(pdf As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    Private Sub Take(text As String, comment As String, translation As String)
        Dim w As New TortaBex.Word(TortaBex.Word.LANGUAGE.GERMAN, text, comment, "tt", "", "", "", "", TortaBex.Word.SOURCE_TYPES.DirectoryServer)
        w.addTranslation(New TortaBex.Word(TortaBex.Word.LANGUAGE.GERMAN, translation, "", "de", "", "", "", "", TortaBex.Word.SOURCE_TYPES.DirectoryServer) With {.IsTranslation = True})
        w.ShowTextWithTranslation = True
        SelectedWords().Data.addWordInclTranslations(w)
    End Sub

    <Fact>
    Public Sub SelectedWordsArePrintedToThePdfPrinter()
        ' two words with their translations, taken as takeWord (dictionary.InputAndSelectedWords.vb) takes them
        Take("*baan", "บ้าน", "Haus")
        Take("*duem", "ดื่ม", "trinken")
        Dim before As String() = Pdfs()

        Assert.Equal({"Print"}, Print())

        ' CUPS hands the job to the PDF printer in the background: wait for a new PDF that holds the words
        Dim words As String() = {"*baan", "Haus", "*duem", "trinken"}
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim pdf As String = Nothing
        While pdf Is Nothing AndAlso watch.Elapsed.TotalSeconds < 60
            Threading.Thread.Sleep(500)
            pdf = Pdfs().Except(before).FirstOrDefault(Function(f) words.All(AddressOf PdfText(f).Contains))
        End While
        Assert.NotNull(pdf)
        File.Delete(pdf)
    End Sub

    <Fact>
    Public Sub EmptyListIsNotPrinted()
        ' the message comes instead of the print dialog
        Assert.Equal({res.GetString("listNotPrintedCaption")}, Print())
    End Sub

    <Fact>
    Public Sub AFailedPrintTakesTheHiddenBoxOffTheForm()
        Take("*baan", "บ้าน", "Haus")

        ' "Print to file" in the print dialog, then Cancel for the file's name: printing fails
        Dim shown As List(Of String) = Print(Function(f)
                                                 If f.Text = "Print" Then AllControls(f).OfType(Of CheckBox).First(Function(c) c.Text.Replace("&", "") = "Print to file").Checked = True
                                                 Return AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text = If(f.Text = "Save As", "Cancel", "OK"))
                                             End Function)

        Assert.Equal({"Print", "Save As", ""}, shown)
        Dim hiddenBox As Control = CType(GetType(Global.dictionary.dictionary).GetProperty("rtbSelectedWordsNotVisible", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Control)
        Assert.False(form.Controls.Contains(hiddenBox))
        Assert.Equal(Cursors.Default, Cursor.Current)
    End Sub

End Class
