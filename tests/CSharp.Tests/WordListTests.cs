using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows.Forms;
using TortaBex;
using Xunit;

public class WordListTests
{
    static Word W(string text, string comment = "", string type = "", Word.SOURCE_TYPES source = Word.SOURCE_TYPES.FROM_DB)
    {
        var lang = Utilities.UnicodeStrings.isThaiWord(text) ? Word.LANGUAGE.THAI : Word.LANGUAGE.GERMAN;
        return new Word(lang, text, comment, type, "", "", "", "", source);
    }

    static WordListData Data(params Word[] words)
    {
        var data = new WordListData();
        foreach (var w in words) data.insertWord(w, true, false);
        data.RecalcWordFirstParts();
        return data;
    }

    [Fact]
    public void WordsComeBackInCompareToOrderAndPrefixFindsTheFirst()
    {
        var data = Data(W("บ้าน", "", "th"), W("*baan", "Haus", "tt"), W("Haus", "baan", "de"),
                        W("Äpfel"), W("Apfelbaum"), W("Apfel"), W("haben"));

        Assert.Equal(new[] { "Apfel", "Äpfel", "Apfelbaum", "haben", "Haus", "*baan", "บ้าน" },
                     data.WordListSorted.Select(w => w.TextOnly));
        Assert.Equal(0, data.getFirstWordIdx("äpf"));
        Assert.Equal(3, data.getFirstWordIdx("HAB"));
        Assert.Equal(6, data.getFirstWordIdx("บ้"));
    }

    [Fact]
    public void APrefixThatMatchesNothingGivesMinusOne()
    {
        Assert.Equal(-1, Data(W("Haus"), W("Apfel")).getFirstWordIdx("xyz"));
    }

    [Fact]
    public void FoldingAndThaiDetectionDriveTheOrder()
    {
        Assert.Equal("UBER CAFE", Utilities.UnicodeStrings.LatinToAscii("ÜBER CAFÉ"));
        Assert.Equal("100000", Utilities.UnicodeStrings.ignoreSpecialsFromUpper("100.000"));
        Assert.True(Utilities.UnicodeStrings.isThaiWord("บ้าน"));
        Assert.False(Utilities.UnicodeStrings.isThaiWord("Haus"));
        Assert.True(W("Ubel").CompareTo(W("Übel")) < 0);
        Assert.True(W("บ้าน").CompareTo(W("*baan")) > 0);
    }

    [Fact]
    public void RtfEscapingKeepsThaiOnlyWhereAsked()
    {
        Assert.Equal(@"\{\\\'e4\}", Utilities.UnicodeStrings.AnsiTextToRtf(@"{\ä}"));
        Assert.Equal(@"\u3610 ", Utilities.UnicodeStrings.AnsiOrThaiTextToRtf("บ"));
        Assert.Equal("?", Utilities.UnicodeStrings.AnsiTextToRtf("บ"));
    }

    [Fact]
    public void SerializedListReadsBackWithTheSameWordsAndSources()
    {
        var data = Data(W("Haus", "baan", "de"), W("Apfel", "", "de", Word.SOURCE_TYPES.myTalleVo));
        data.prepareBeforeSerialize(true);
        var stream = new MemoryStream();
        new BinaryFormatter().Serialize(stream, data);
        stream.Position = 0;
        var back = (WordListData)new BinaryFormatter().Deserialize(stream);
        back.prepareAfterDeserialize(true);

        Assert.Equal(new[] { "Apfel", "Haus" }, back.WordListSorted.Select(w => w.TextOnly));
        Assert.Equal("baan", back.WordListSorted[1].Comments);
        Assert.Equal(Word.SOURCE_TYPES.NOT_FROM_DB, back.WordListSorted[0].SourceType);
        Assert.Equal(Word.SOURCE_TYPES.FROM_DB, back.WordListSorted[1].SourceType);
    }

    static int InkRight(WordList list)
    {
        list.Size = new Size(400, 60);
        using (var bmp = new Bitmap(400, 60))
        {
            list.DrawToBitmap(bmp, new Rectangle(0, 0, 400, 60));
            Color bg = bmp.GetPixel(399, 59);
            for (int x = 399; x >= 0; x--)
                for (int y = 0; y < 60; y++)
                    if (bmp.GetPixel(x, y) != bg) return x;
        }
        return -1;
    }

    [Fact]
    public void WordListShowsItsRowsAndRaisesSelection()
    {
        var plain = new WordList { Data = Data(W("Haus")) };
        var full = new WordList { Data = Data(W("Haus", "baan", "de"), W("Apfel")) };
        Assert.True(InkRight(plain) > 0);
        Assert.True(InkRight(full) > InkRight(plain) + 20);

        Word selected = null;
        full.RowSelectionChanged += (sender, e, w) => selected = w;
        full.SelectRow(1);
        Assert.Equal("Haus", selected.TextOnly);
        Assert.Same(selected, full.getSelectedWord());
    }
}

public class WordTests
{
    static Word W(string text, string comment = "", string type = "")
    {
        var lang = Utilities.UnicodeStrings.isThaiWord(text) ? Word.LANGUAGE.THAI : Word.LANGUAGE.GERMAN;
        return new Word(lang, text, comment, type, "", "", "", "", Word.SOURCE_TYPES.FROM_DB);
    }

    [Fact]
    public void ShownTranslationsJoinTheTextAndFindTheirRow()
    {
        var w = W("Haus", "", "de");
        w.addTranslation(W("บ้าน"));
        w.addTranslation(W("เรือน"));
        w.ShowTextWithTranslation = true;

        Assert.Contains("เรือน", w.getText());
        int start = 0, len = 0, first = w.getTranslation(0).getTextLength(true);
        Assert.Equal(1, w.getRowIndex(first, false, ref start, ref len));
        Assert.Equal(first, start);
    }

    [Fact]
    public void NewValuesAndHiddenTypeDropTheOldDecorations()
    {
        var w = W("Haus", "baan", "de");
        w.setNewValues(Word.LANGUAGE.GERMAN, "Haus", "", "de", "", "", "", "", Word.SOURCE_TYPES.FROM_DB);
        Assert.Equal("Haus", w.Id);
        Assert.Equal(W("Haus", "", "de").getTextLength(false), w.getTextLength(false));

        w.showType = false;
        Assert.Equal("Haus".Length + 1, w.getTextLength(false));
    }

    [Fact]
    public void AnUntranslatedWordIsExportedWithoutTheTranslationBeforeIt()
    {
        var data = new WordListData();
        data.addWord(W("Apfel", "", "de"), false);
        data.addWord(W("Birne", "", "de"), false);
        data.WordListSorted[0].addTranslation(W("แอปเปิ้ล"));

        var rows = data.MakeWordListDataSetMyThai("de-th").Tables["a"].Rows;
        Assert.Equal("แอปเปิ้ล", rows[0]["t"]);
        Assert.Equal("", rows[1]["t"]);
    }

    class PressedList : WordList
    {
        public void Press(MouseButtons button) { OnMouseDown(new MouseEventArgs(button, 1, 5, 5, 0)); }
    }

    [Fact]
    public void APressFocusesTheListAndRaisesMouseDownOnce()
    {
        using (var form = new Form())
        {
            var other = new TextBox();
            var list = new PressedList { Data = new WordListData(), Top = 40 };
            form.Controls.Add(other);
            form.Controls.Add(list);
            form.Show();
            int downs = 0;
            list.MouseDown += (s, e) => downs++;

            foreach (var button in new[] { MouseButtons.Right, MouseButtons.Left })
            {
                other.Focus();
                list.Press(button);
                Assert.True(list.Focused, button + " press leaves the focus elsewhere");
            }
            Assert.Equal(2, downs);
        }
    }
}
