/*
 * Keeps a list of Word objects plus a hashtable that maps one- to three-character text prefixes to
 * the index of the first word starting with them. getNewWordIndex uses that table through
 * getFirstWordIdx to pick a starting point, then scans linearly for the insertion position.
 * insertWordAt adds prefixes for a new word, and removal or replacement can rebuild the whole
 * table via RecalcWordFirstParts. The list can be written to a dsGermanThai data set.
 * prepareBeforeSerialize and prepareAfterDeserialize swap the list for the data set held in ds and
 * back, so they must be called in that order.
 */
using System;
using System.Collections;
using System.Collections.Generic;

namespace TortaBex
{
    [Serializable()]
    public class WordListData : IWordListData, IDisposable
    {
        /// <summary>
        /// Longest prefix length indexed in wordFirstParts; prefixes of 1 to LEVELS characters are
        /// stored.
        /// </summary>
        private const int LEVELS = 3;

        /// <summary>
        /// Backing list for WordListSorted; insertion scans it in order, and the prefix table
        /// stores positions within it.
        /// </summary>
        public List<Word> isWordListSorted;
        private bool showTranslations;
        /// <summary>
        /// Last data set built by MakeWordListDataSet or MakeWordListDataSetMyThai;
        /// prepareAfterDeserialize reads its first table and then sets it to null.
        /// </summary>
        private dsGermanThai ds = null;
        /// <summary>
        /// Held as object and cast to IWordList when read through RTBExt.
        /// </summary>
        private object rtbe;
        /// <summary>
        /// Keys are WordTextString prefixes; values are boxed ints read back with a cast or
        /// int.Parse.
        /// </summary>
        Hashtable wordFirstParts; //Hashtable with wtsTemp and Int32(Index to First Word of same kind)

        public WordListData()
        {
            this.isWordListSorted = new List<Word>();

            this.wordFirstParts = new Hashtable();
        }
        /// <summary>
        /// Returns a new list of the words whose SourceType is NOT_FROM_DB, in list order, leaving
        /// the underlying list unchanged.
        /// </summary>
        public List<Word> gjaltaDexMyTalleVo()
        {
            List<Word> list = new List<Word>();
            foreach (Word w in isWordListSorted)
            {
                if (w.SourceType == Word.SOURCE_TYPES.NOT_FROM_DB)
                    list.Add(w);
            }
            return list;
        }

        #region Properties

        /// <summary>
        /// List to access the sorted words by their word-text
        /// </summary>
        public List<Word> WordListSorted
        {
            get { return this.isWordListSorted; }
            set { this.isWordListSorted = value; }
        }



        /// <summary>
        /// can get the first index of the word-list for fast word-searching
        /// </summary>
        /// <param name="txt"></param>
        /// <returns></returns>
        public int getFirstWordIdx(string txt, bool ignoreSpace = false)
        {
            int wordIdx = -1;
            int level = 0;
            string prefix = null;
            string txt2 = txt;

            if (ignoreSpace)
                txt2 = txt2.Replace(" ", "");

            // Prefixes of up to three characters are tried, or up to two when the text starts with
            // '*'; the limit is taken from txt, not from the space-stripped txt2.
            int maxLevel = (txt.StartsWith("*") ? 2 : 3);

            // Tries the longest prefix first and shortens it by one each round: for "HAUS" the
            // keys "HAU", "HA" and "H" are looked up in turn, stopping at the first hit.
            for (level = 0; level <= (maxLevel - 1); level++)
            {
                try
                {
                    object obj = null;
                    // Text shorter than the prefix makes Substring throw; the catch swallows it
                    // and the loop moves to a shorter prefix, so "A" is found only through "A" and
                    // empty text yields -1.
                    prefix = txt2.Substring(0, maxLevel - level);
                    obj = this.wordFirstParts[new Utilities.WordTextString(prefix)];


                    if (obj != null)
                    {
                        if (level > txt2.Length - maxLevel)
                            txt2 = prefix;

                        // The stored value is the index of the first word with this prefix.
                        wordIdx = (int)obj;
                    }
                }
                catch (Exception)
                { 
                    //nicht gefunden
                }
                if (wordIdx != (-1))
                    break;
            }
            // A null txt throws at StartsWith, which is outside the try.
            return wordIdx;
        }
        public int getFirstWordOfTypeIdx(string type)
        {
            // Starting at Count means an empty table returns the list length.
            int idx = this.isWordListSorted.Count;

            foreach (DictionaryEntry entry in this.wordFirstParts)
            {
                // "th" gives the lowest index among keys that isThaiWord accepts, and "ls" the
                // lowest among keys starting with '*'. Any other type returns 0 on the first table
                // entry. For "th" with Thai keys stored at 12 and 9, the result is 9.
                if (type.Equals("th"))
                {
                    if (Utilities.UnicodeStrings.isThaiWord(entry.Key.ToString()) && int.Parse(entry.Value.ToString()) < idx)
                        idx = int.Parse(entry.Value.ToString());
                }
                else if (type.Equals("ls"))
                {
                    if (entry.Key.ToString().StartsWith("*") && int.Parse(entry.Value.ToString()) < idx)
                        idx = int.Parse(entry.Value.ToString());
                }
                else
                {
                    //Fehler oder keine Wörter
                    idx = 0;
                    break;
                }
            }


            return idx;
        }
        /// <summary>
        /// addWord - the most basic word-importing function
        /// </summary>
        /// <param name="w"></param>
        /// <param name="addOnlyIfNotExists"></param>
        /// <returns></returns>
        public int addWord(Word w, bool addOnlyIfNotExists)
        {
            // Stays -1 for a null word or a skipped duplicate.
            int idx = -1;
            if (w != null)
            {
                // Contains and IndexOf use Word's equality, so with addOnlyIfNotExists false an
                // equal word is still appended, but IndexOf reports the earlier entry's position.
                if (
                    (addOnlyIfNotExists && !this.isWordListSorted.Contains(w)) ||
                    !addOnlyIfNotExists)
                {
                    this.isWordListSorted.Add(w);
                    idx = this.isWordListSorted.IndexOf(w);
                }
            }
            return idx;
        }
        public int addWordInclTranslations(Word w)
        {
            // Translations are appended only when the word itself was newly added.
            int idx = this.addWord(w, true);

            if (idx > -1)
            {
                int idx2 = -1;

                for (int ti = 0; ti < w.TranslationsCount; ti++)
                {
                    Word trans = w.getTranslation(ti);
                    //forget FlexLinks, Comments and References
                    trans.type = "";
                    // Each translation is appended without a duplicate check.
                    idx2 = addWord(trans, false);
                    // The result becomes the first translation's index: a word appended at 4 with
                    // two translations returns 5. Without translations it stays the word's own
                    // index.
                    if (ti == 0)
                        idx = idx2;
                }
            }
            else
            {
                // For an already present word, the result is the position just after it (6 for a
                // word found at 5), or -1 if it is not found.
                idx = this.isWordListSorted.IndexOf(w);
                if (idx != (-1))
                    idx++;
            }

            return idx;
        }


        /// <summary>
        /// Should translations be shown next to the word
        /// </summary>
        public bool ShowTranslations
        {
            get { return this.showTranslations; }
            set
            {
                this.showTranslations = value;
            }
        }
        /// <summary>
        /// returns if all words have a translation of adjective word.
        /// </summary>
        public bool allWordsTranslated
        {
            get
            {
                // Stays true for a null or empty list; only a word that is neither a translation
                // nor translated makes it false.
                bool ret = true;
                if (this.isWordListSorted != null)
                {
                    foreach (Word w in this.isWordListSorted)
                    {
                        if (!w.IsTranslation && !w.IsTranslated)
                        {
                            ret = false;
                            break;
                        }
                    }
                }
                return ret;
            }
        }
        #endregion Properties

        /// <summary>
        /// Überprüft, ob Wort in der Liste vorhanden ist. Wenn nicht, wird es an die korrekte Stelle eingfügt.
        /// </summary>
        /// <param name="w"></param>
        /// <param name="checkForExistingWord"></param>
        /// <param name="isAlreadyInList"></param>
        /// <returns></returns>
        public int insertWord(Word w, bool checkForExistingWord, bool isAlreadyInList)
        {
            int wordIdx = -1;

            // Without checkForExistingWord, the lookup is skipped and the word is always inserted
            // as new.
            if (checkForExistingWord)
                wordIdx = this.isWordListSorted.IndexOf(w);

            // A new word goes where getNewWordIndex points; checkForExistingWord also decides
            // whether insertWordAt adds its prefixes to the table.
            if (wordIdx == (-1))  //Wort nicht in Liste vorhanden
            {
                //////////////////////
                //zuerst Suchstelle bestimmen
                wordIdx = getNewWordIndex(w);
                //eigentliche Einfügung in Liste
                insertWordAt(w, wordIdx, checkForExistingWord);
            }
            else
            {
                isAlreadyInList = true;

                // An existing equal word is replaced at its position, and the whole prefix table
                // is rebuilt.
                this.isWordListSorted[wordIdx] = w;
                this.RecalcWordFirstParts(); 
            }
            return wordIdx;
        }

        public int getNewWordIndex(Word w)
        {
            // The uppercased text only picks the scan's start through the prefix table; the order
            // itself comes from Word.CompareTo.
            string word = w.TextOnly.ToUpper();
            int i = 0, wordIdx = -1;

            wordIdx = getFirstWordIdx(word);
            // With no matching prefix, the scan starts at the beginning of the list.
            if (wordIdx == (-1))
                wordIdx = 0;

            // Stops at the first entry whose CompareTo(w) is positive; if none is, i ends at Count
            // and the word is appended. If the entry at 2 is the first positive one, the result is
            // 2.
            for (i = wordIdx; i <= this.isWordListSorted.Count - 1; i++)
            {
                if (this.isWordListSorted[i].CompareTo(w) > 0)
                {
                    break;
                }
            }
            wordIdx = i;

            return wordIdx;
        }
        /// <summary>
        /// mostly for internal use. Inserts a word at the exact position
        /// </summary>
        /// <param name="w"></param>
        /// <param name="wordIdx"></param>
        /// <param name="recalc"></param>
        public void insertWordAt(Word w, int wordIdx, bool recalc)
        {
            // An index past the end is clamped to Count so the word is appended; a negative index
            // is not clamped, and List.Insert throws for it.
            if (wordIdx > this.isWordListSorted.Count)
                wordIdx = this.isWordListSorted.Count;

            // Only EXTERNAL_NEW_WORD words get their SortIndex set to the insertion position.
            if (w.SourceType == Word.SOURCE_TYPES.EXTERNAL_NEW_WORD)
                w.SortIndex = wordIdx;

            this.isWordListSorted.Insert(wordIdx, w);

            // With recalc, prefixes of the word's getText("") are added pointing at wordIdx, but
            // only where the key is absent; keys already present keep their stored index.
            if (recalc)
            {
                int level = 0;
                Utilities.WordTextString[] wts = new Utilities.WordTextString[LEVELS];

                for (level = 0; level <= LEVELS - 1; level++)
                {
                    //es genügen ja WÖRTER, nicht die ganze List1
                    if (w.getText("").Length > level)
                    {
                        // The length check limits a two-character word to its one- and
                        // two-character prefixes, keeping Substring within the text.
                        wts[level] = new Utilities.WordTextString((w.getText("")).Substring(0, level + 1));
                        if (!this.wordFirstParts.Contains(wts[level]))
                            this.wordFirstParts.Add(wts[level], wordIdx);
                    }
                }
            }

        }
        /// <summary>
        /// removeWord
        /// </summary>
        /// <param name="w"></param>
        /// <param name="recalc"></param>
        /// <returns></returns>
        public int removeWord(Word w, bool recalc)
        {
            if (w != null)
            {
                int idx = 0;
                // An absent word gives -1, which removeWordAt rejects, so the method then returns
                // -1.
                idx = this.isWordListSorted.IndexOf(w);
                if (removeWordAt(idx, recalc))
                    return idx;
            }
            return -1;
        }


        /// <summary>
        /// String representation of the object list for serialization
        /// </summary>
        /// <param name="inclTranslations"></param>
        public void prepareBeforeSerialize(bool inclTranslations = false)
        {
            // The data set must be built before the list is nulled, because MakeWordListDataSet
            // reads isWordListSorted.
            this.MakeWordListDataSet(inclTranslations);

            // From here, WordListSorted returns null until prepareAfterDeserialize assigns a new
            // list.
            this.isWordListSorted = null;
            this.ds.Tables.RemoveAt(0);
        }
        public dsGermanThai MakeWordListDataSet(bool inclTranslation = false, bool withoutPhonetics = false)
        {
            // Each call replaces ds, so the set returned here is also what prepareAfterDeserialize
            // later reads.
            this.ds = new dsGermanThai();
            string translation = "";
            foreach (Word w in this.isWordListSorted)
            {
                Word firstTransl = null;
                if (w.TranslationsCount > 0)
                {
                    firstTransl = w.getTranslation(0);
                }
                // Without withoutPhonetics every word is written; with it, words whose TextOnly is
                // null or starts with '*' are skipped.
                if (!withoutPhonetics | (withoutPhonetics && ((w.TextOnly != null && !w.TextOnly.StartsWith("*"))))) 
                {
                    // translation is reassigned only when inclTranslation is set; otherwise it
                    // stays "" for every row.
                    if (inclTranslation)
                    {
                        try
                        { 
                            if(firstTransl!=null)
                                translation = firstTransl.TextOnly;
                            else
                                translation = "";
                        }
                        catch (Exception)
                        {
                            translation = "";
                        }                                                                  
                    }
                    // SourceType is converted to its underlying integer type and written as that
                    // number's text, and SortIndex as text; prepareAfterDeserialize parses both
                    // back.
                    this.ds.a.AddaRow("", w.Comments, "", w.TextOnly, w.linkedValReference, w.linkedValReferenceDescription, w.linkedVal, translation, w.linkedValReferenceThai, w.type, 1, Convert.ChangeType(w.SourceType, w.SourceType.GetTypeCode()).ToString(), w.SortIndex.ToString());
                }
            }
            return this.ds;
        }



        #region not needed but implemented interface methods
        /// <summary>
        /// recreates the Words and the indexes for Words and FirstParts
        /// </summary>
        public void prepareAfterDeserialize(bool inclTranslations)
        {
            Word w = null;
            this.isWordListSorted = new List<Word>();
            int source_type;
            Word.SOURCE_TYPES sourceType;
            // Builds a fresh list from the first table of ds, so ds must hold a data set when this
            // runs.
            foreach (dsGermanThai.aRow row in this.ds.Tables[0].Rows)
            {
                // A numeric value of 0 maps to SOURCE_TYPES value 0 and any other number to value
                // 1; non-numeric text gives NOT_FROM_DB.
                if (int.TryParse(row.d, out source_type))
                    sourceType = (Word.SOURCE_TYPES)(source_type == 0 ? 0 : 1);
                else
                    sourceType = Word.SOURCE_TYPES.NOT_FROM_DB;

                // Each row becomes a GERMAN word; int.Parse throws when row.s is not numeric text.
                w = new Word(Word.LANGUAGE.GERMAN, row.g, row.c, row.y, row.gw, row.gl, row.tl, row.gld, sourceType, int.Parse(row.s));
                if (inclTranslations)
                {
                    // A non-empty row.t is added as a THAI translation carrying the row's source
                    // type.
                    if (row.t != null && !row.t.Equals(""))
                        w.addTranslation(new Word(Word.LANGUAGE.THAI, row.t, "", "", "", "", "", "", sourceType, -1));
                }
                this.isWordListSorted.Add(w);
            }
            // The prefix table is left untouched here, so getFirstWordIdx reflects the new list
            // only after RecalcWordFirstParts runs.
            this.ds = null;
        }
        #endregion not needed but implemented interface methods

        /// <summary>
        /// Funktion zum Zugriff auf eine der Listen
        /// </summary>
        /// <param name="wordIdx"></param>
        /// <returns></returns>
        public Word getWord(int wordIdx)
        {
            // Indices that are negative or at least Count give null instead of throwing.
            if (wordIdx > -1 & wordIdx < this.isWordListSorted.Count)
            {
                return this.isWordListSorted[wordIdx];
            }
            else
                return null;
        }

        /// <summary>
        /// How it says on the tin. Index of row has to be provided.
        /// </summary>
        /// <param name="idx"></param>
        public bool removeWordAt(int idx, bool recalc)
        {
            // Only negative indices are rejected; an index at or beyond Count makes List.RemoveAt
            // throw.
            if (idx > (-1))
            {
                this.isWordListSorted.RemoveAt(idx);
                // Without recalc, the prefix table keeps the indices from before the removal.
                if (recalc)
                    RecalcWordFirstParts();
                return true;
            }
            return false;
        }

        public IWordList RTBExt { get { return (IWordList)rtbe; } set { this.rtbe = value; } }

        public void RecalcWordIndexList(int wordIdx = -1)
        {
            // Throws on every call.
            throw new Exception("Is no longer used.");
        }

        /// <summary>
        /// Creates dictionary with indices for faster search on new letters typed in text box.
        /// </summary>
        public void RecalcWordFirstParts()
        {
            Utilities.WordTextString[] wts = new Utilities.WordTextString[LEVELS];
            Utilities.WordTextString[] wtsTemp = new Utilities.WordTextString[LEVELS];

            // A null table is recreated; otherwise it is emptied before all entries are recomputed
            // from the current list.
            if (this.wordFirstParts == null)
                this.wordFirstParts = new Hashtable();
            else
                this.wordFirstParts.Clear();

            int wordIdx = 0;
            Word w = null;

            // The list is walked from the start and existing keys are never overwritten, so each
            // prefix maps to the lowest index of a word starting with it.
            for (wordIdx = 0; wordIdx <= this.isWordListSorted.Count - 1; wordIdx++)
            {
                int level = 0;
                for (level = 0; level <= (LEVELS - 1); level++)
                {
                    try //to make sure unicode splitting goes OK even for short strings etc.
                    {
                        w = this.isWordListSorted[wordIdx];
                        // Padding with three spaces gives every word all three prefixes: "Ab"
                        // yields "A", "Ab" and "Ab ", and a null TextOnly becomes three spaces.
                        wts[level] = new Utilities.WordTextString((w.TextOnly + "   ").Substring(0, level + 1));
                        // wtsTemp holds the previous word's prefix at this level, so runs of words
                        // sharing it skip the table. For Haus at 0 and Hund at 1, "H", "Ha" and
                        // "Hau" map to 0, and "Hu" and "Hun" map to 1.
                        if (!wts[level].Equals(wtsTemp[level]))
                        {
                            if (!this.wordFirstParts.Contains(wts[level]))
                                this.wordFirstParts.Add(wts[level], wordIdx);
                            wtsTemp[level] = wts[level];
                        }
                    }
                    catch (Exception)
                    {
                    }
                };
            }

        }

        /// <summary>
        /// import from excel only
        /// </summary>
        /// <param name="inclTranslation"></param>
        /// <param name="withoutPhonetics"></param>
        /// <returns></returns>
        public dsGermanThai MakeWordListDataSetMyThai(string dict, bool inclTranslation = false, bool withoutPhonetics = false)
        {
            this.ds = new dsGermanThai();
            string translation = "";
            string comment = "";
            string refNo = "";
            foreach (Word w in this.isWordListSorted)
            {
                // Only words whose type equals Word.TYPES.DE are written, each with its first
                // translation's TextOnly, or "" when it has none.
                if (w.type == Word.TYPES.DE) //german first
                {
                    if (w.TranslationsCount > 0)
                    {
                        translation = w.getTranslation(0).TextOnly;
                    }
                    else
                    {
                        translation = "";
                    }
                    //ref. No. Thai
                    comment = w.Comments;
                    refNo = w.type; //me: reference numbers to thai dictioniary

                    // Words with null or empty TextOnly produce no row.
                    if (!string.IsNullOrEmpty(w.TextOnly))
                    {
                        this.ds.a.AddaRow("", comment, "", w.TextOnly, w.linkedValReference, w.linkedValReferenceDescription, w.linkedVal, translation, w.linkedValReferenceThai, refNo, 1, Convert.ChangeType(w.SourceType, w.SourceType.GetTypeCode()).ToString(), w.SortIndex.ToString());
                    }
                }

            }


            return this.ds;
        }

        #region IDisposable Members

        /// <summary>
        /// The class holds no resources, so there is nothing to release.
        /// </summary>
        public void Dispose()
        {
        }

        #endregion
    }
}
