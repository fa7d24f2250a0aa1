/*
 * Declares the contract between a word-list display and its word data. IWordList covers events,
 * text, scrolling, selection and printing, and IWordListData covers the list of Word objects,
 * adding, inserting, removing and prefix lookup, and conversion to and from a dsGermanThai data
 * set. Each side reaches the other: the display through Data, the data through RTBExt.
 */
using System.Collections.Generic;
using System.Windows.Forms;

namespace TortaBex
{
    /// <summary>
    /// A display of a word list; besides its own members it exposes Focus, Refresh and Parent from
    /// Control so callers can use it through the interface alone.
    /// </summary>
    public interface IWordList
    {
        event RowSelectionChangedDelegate RowSelectionChanged;
        event DataChangingDelegate DataChanging;

        string Text { get; set; }
        bool WriteWordBold { get; set; }
        bool AutoWordSelection { get; set; }
        bool ReadOnly2 { get; set; }
        bool WordWrap { get; set; }
        bool IsDragging { get; set; }
        bool DragWordObject { get; set; }
        bool LastSelectionMadeByUser { get; set; }

        string LastSearchedText { get; set; }
        IWordListData Data { get; set; }
        Control Parent { get; }

        void Save(string filePath, object fileType);
        void Print(string title);
        void clear();
        void removeSelectedWord();
        void InitData();

        void ScrollLeft();
        void ScrollToCaret();
        void ScrollToWord(int idx);
        void scrollToTop();
        void scrollToBottom();
        void ScrollUp(int rows);

        void Select(int x, int y);
        void SelectWordPart(int wordIdx, string str);
        bool CheckSelectionChanged { get; set; }
        void SelectRow(int wordIdx);
        void DeselectRow();

        bool MainIsSelected { get; }
        bool SingleTranslationIsSelected { get; }
        int getRowIndex();
        void calculateWordIndex();
        Word getSelectedWord();


        /// <summary>
        /// interface methods that come from being a control
        /// </summary>
        void Focus();  //from class Control, but needed in interface too
        void Refresh(); //from class Control, but needed in interface too
        /// <summary>
        /// end of interface methods that come from being a control
        /// </summary>

        void checkEndOfPage();
        void UpdateWordAt(Word w, int idx);
        void InsertWordAt(Word w, int idx);
        void RecalcFromData();
        void ReprintText();
    }

    public interface IWordListData
    {
        /// <summary>
        /// WordListData returns its public isWordListSorted field here, so reads and writes through
        /// either name share one list object.
        /// </summary>
        List<Word> WordListSorted { get; set; } // isWordListSorted;

        List<Word> gjaltaDexMyTalleVo();
        IWordList RTBExt { get; set; }

        /// <summary>
        /// In WordListData, the result is the added word's index, or -1 when w is null or already
        /// present while addOnlyIfNotExists is set.
        /// </summary>
        int addWord(Word w, bool addOnlyIfNotExists);
        int addWordInclTranslations(Word w);

        int insertWord(Word w, bool checkForExistingWord, bool isAlreadyInList);
        void insertWordAt(Word w, int wordIdx, bool recalc);

        


        bool ShowTranslations { get; set; }
        bool allWordsTranslated { get; }

        int removeWord(Word w, bool recalc);
        bool removeWordAt(int rowIdx, bool recalc);

        /// <summary>
        /// In WordListData, prepareBeforeSerialize sets the word list to null, so
        /// prepareAfterDeserialize must run before the list is used again.
        /// </summary>
        void prepareBeforeSerialize(bool inclTranslations = false);
        void prepareAfterDeserialize(bool inclTranslations);


        void RecalcWordIndexList(int wordIdx = -1);
        void RecalcWordFirstParts();
        Word getWord(int idx);
        int getFirstWordIdx(string txt, bool ignoreSpace = false);
        int getFirstWordOfTypeIdx(string type);
        dsGermanThai MakeWordListDataSet(bool inclTranslation = false, bool withoutPhonetics = false);
        dsGermanThai MakeWordListDataSetMyThai(string dict, bool inclTranslation = false, bool withoutPhonetics = false);
    }
}
