/*
 * Holds one German or Thai dictionary entry with its comment, type tag, link references and
 * translation words. The constructor and setNewValues store the values and then call
 * calculateString, which caches the display strings and lengths; the showType and rtfLanguage
 * setters rerun it. When ShowTextWithTranslation is on, getText, Id and the length methods add
 * every translation below the entry, and getRowIndex maps an offset back to a translation.
 * CompareTo orders entries by sort index, then by script group, then by normalised text.
 */
using System;
using System.Xml.Serialization;

namespace TortaBex
{
    [Serializable()]
    [CLSCompliant(true)]
    public class Word : System.IComparable
    {
        /// <summary>
        /// DE and TH have the same values as GERMAN and THAI, so either name compares equal.
        /// </summary>
        public enum LANGUAGE { GERMAN, THAI, DE = GERMAN, TH = THAI };
        // Stored as 0 (dictionary word) or 1 (own word): the other names say where a word came from.
        public enum SOURCE_TYPES { FROM_DB, NOT_FROM_DB, DirectoryServer = FROM_DB, JaltaDex = FROM_DB, Undefined = FROM_DB,
            myTalleVo = NOT_FROM_DB, TalleVo = NOT_FROM_DB, editor = NOT_FROM_DB, EXTERNAL_NEW_WORD = NOT_FROM_DB };
        public const SOURCE_TYPES DATA_SOURCE_DB = SOURCE_TYPES.FROM_DB;
        public LANGUAGE lang;

        private string txt; // german word or thai word		
        private string idTxt = "";
        private SOURCE_TYPES sourceType;
        private string wType;       // german word type or phonetic

        //type for word
        public struct TYPES
        {
            public const string PL = "pl";
            public const string DE = "de";
            public const string Phonetic = "tt";
            public const string TH = "th";
            public string type;
        }

        /// <summary>
        /// -1 means no database order; CompareTo uses the index only when both words have one above
        /// -1.
        /// </summary>
        private int sortIndex = -1;        
        private string comments;
        private bool showTyp = true;

        //translations
        private bool isTranslated = false;
        private bool isTranslation = false;
        public string linkedVal = null;
        /// <summary>
        /// textLen is the cached display length: the text, type, comment and arrow parts plus one,
        /// corrected for Thai references. textOnlyLen is the bare text length.
        /// </summary>
        private int textLen;
        private int textOnlyLen;
        private string textLenString;
        private LANGUAGE rtfLang;
        private string stringAddOn = "";
        private string stringType = "";
        private string linkedValReferenceAddOn = "";
        private bool showTxtWithTranslation = false;

        public string linkedValReference = null;
        public string linkedValReferenceThai = null;

        public string linkedValReferenceDescription = null;
        private int textLenAddOn = 0;
        /// <summary>
        /// identify fo foreign keys is set
        /// </summary>
        private bool linkedValIsSet = false;
        private bool linkedValReferenceIsSet = false;

        /// <summary>
        /// Null until the first addTranslation; each call grows it by one slot.
        /// </summary>
        private Word[] wordTranslation;

        //text format
        public enum TEXTFORMAT_ENUM { NORMAL, GREY_BLUE_ITALIC, SINGLELINE};
        private TEXTFORMAT_ENUM textFormat;

        /// <summary>
        /// Sets nothing and skips calculateString, so txt stays null and the cached values keep
        /// their defaults until setNewValues runs. isPhoneticWord and CompareTo need txt set.
        /// </summary>
        public Word()
		{
		}

        /// <summary>
        /// Stores every value and derives both link flags before calling calculateString, which
        /// reads those flags, the comment, the type and the Thai reference.
        /// </summary>
        public Word(LANGUAGE language, string txt, string comment, string type, string linkedVal, string linkedValReference, string linkedValReferenceThai, string linkedValReferenceDescription, SOURCE_TYPES sourceTypeLoc, int dbSortIndex = -1)
        {
            this.txt = txt;
            this.wType = type;
            this.comments = comment;
            this.wType = type;            
            this.sourceType = sourceTypeLoc;
            this.linkedVal = linkedVal;
            this.lang = language;
            this.linkedValReference = linkedValReference;
            this.linkedValReferenceThai = linkedValReferenceThai;
            this.linkedValReferenceDescription = linkedValReferenceDescription;
            this.SortIndex = dbSortIndex;

            linkedValIsSet = !string.IsNullOrEmpty(linkedVal);
            linkedValReferenceIsSet = !string.IsNullOrEmpty(linkedValReference);

            calculateString();
        }

        /// <summary>
        /// Works like the constructor but leaves the sort index, translations, display flags and
        /// text format untouched, then rebuilds the cached strings.
        /// </summary>
        public void setNewValues(LANGUAGE language, string txt, string comment, string type, string linkedVal, string linkedValReference, string linkedValReferenceThai, string linkedValReferenceDescription, SOURCE_TYPES sourceTypeLoc)
        {
            this.txt = txt;
            this.comments = comment;
            this.wType = type;
            this.sourceType = sourceTypeLoc;
            this.linkedVal = linkedVal;
            this.lang = language;
            this.linkedValReference = linkedValReference;
            this.linkedValReferenceThai = linkedValReferenceThai;
            this.linkedValReferenceDescription = linkedValReferenceDescription;

            linkedValIsSet = !string.IsNullOrEmpty(linkedVal);
            linkedValReferenceIsSet = !string.IsNullOrEmpty(linkedValReference);

            calculateString();
        }

        /// <summary>
        /// Copies only the constructor values: the result has sort index -1, no translations,
        /// showType on and ShowTextWithTranslation off.
        /// </summary>
        public Word cloneEmpty()
        {
            return new Word(this.lang, this.txt, this.comments, this.wType, this.linkedVal, this.linkedValReference, this.linkedValReferenceThai, this.linkedValReferenceDescription, this.SourceType);
        }

        public string TextOnly { get { return txt; } }
        public string Comments { get { return comments; } }
        
        public TEXTFORMAT_ENUM TextFormat
        {
            set
            {
                textFormat = value;
            }

            get
            {
                return textFormat;
            }
        }


        /// <summary>
        /// A leading asterisk marks a phonetic entry, the same test CompareTo uses; a null txt
        /// throws.
        /// </summary>
        public bool isPhoneticWord()
        {
            return this.txt.StartsWith("*");
        }

        public int SortIndex
		{
			set { sortIndex=value; }
			get { return sortIndex; }
		}

		public SOURCE_TYPES SourceType
		{
			set { sourceType=value; }
			get { return sourceType; }
		}

        /// <summary>
        /// Marks the added word as a translation but leaves this word's IsTranslated flag as it
        /// was. Array.Resize creates the array on the first call and grows it by one on each later
        /// call, so a second added word lands at index 1.
        /// </summary>
        public void addTranslation(Word w)
        {
            w.isTranslation = true;

            int count = 0;
            if (this.wordTranslation != null)
            {
                count = wordTranslation.Length;
            }
            System.Array.Resize(ref this.wordTranslation, count + 1);
            this.wordTranslation[count] = w;
        }

        public int TranslationsCount
        {
            get 
            {
                if (wordTranslation != null)
                {
                    return this.wordTranslation.Length;
                }
                else
                {
                    return 0;
                }
            }
        }

        public bool IsTranslated
        {
            get { return isTranslated; }
            set { isTranslated = value; }
        }

        public bool IsTranslation
        {
            get { return isTranslation; }
            set { isTranslation = value; }
        }

        /// <summary>
        /// There is no range check of its own: with no translations, or an index outside 0 to
        /// TranslationsCount - 1, the array access throws.
        /// </summary>
        public Word getTranslation(int idx)
        {
            return wordTranslation[idx];
        }

        public void removeTransations()
        {
            this.wordTranslation = null;
        }

        public LANGUAGE rtfLanguage
        {
            set 
            {             
                rtfLang = value;
                calculateString();
            }
            get 
            {
                return rtfLang;
            }
        }

        public string LinkTo { get { return linkedValReference; } }

        /// <summary>
        /// The setter rebuilds the cached strings so the " [type]" suffix appears in or disappears
        /// from textLenString and textLen.
        /// </summary>
        public bool showType
        {
            get { return showTyp; }
            set 
            { 
                showTyp = value;                
                calculateString();
            }
        }

        /// <summary>
        /// Can only be switched on while at least one translation exists; otherwise it is forced to
        /// false, since the multi-line branches below index the translation array.
        /// </summary>
        public bool ShowTextWithTranslation
        {
            get { return showTxtWithTranslation; }
            set 
            {
                if (wordTranslation != null)
                {
                    showTxtWithTranslation = value;
                }
                else
                {
                    showTxtWithTranslation = false;
                }
            }
        }

        /// <summary>
        /// In multi-line mode, returns the word's own text plus addOn, then each translation's
        /// getText indented by six spaces, with every line ending in a newline. Otherwise addOn is
        /// ignored, and a non-empty Thai reference is returned instead of txt.
        /// </summary>
        public string getText(string addOn = "")
        {

            if (showTxtWithTranslation)
            {
                string tmpTxt = null;
                tmpTxt = txt + addOn + Environment.NewLine;
                for (int i = 0; i <= wordTranslation.Length - 1; i++)
                {
                    tmpTxt += txtTab() + wordTranslation[i].getText() + Environment.NewLine;
                }
                return tmpTxt;
            }
            else
            {
                if(!string.IsNullOrEmpty(linkedValReferenceThai))
                {
                    return linkedValReferenceThai;
                }
                return txt;
            }
        }

        public string type
		{
			set { wType=value; }
			get { return wType; }
		}

        /// <summary>
        /// Same layout as getText, but built from the cached idTxt of this word and of each
        /// translation.
        /// </summary>
        public string Id
        {
            get 
            {
                if (showTxtWithTranslation)
                {
                    string tmpTxt = null;
                    tmpTxt = idTxt + Environment.NewLine;
                    for (int i = 0; i <= wordTranslation.Length - 1; i++)
                    {
                        tmpTxt += txtTab() + wordTranslation[i].Id + Environment.NewLine;
                    }
                    return tmpTxt;
                }
                else
                {
                    return idTxt;
                }
            }
        }

        private String txtTab()
        {
            return "      ";
        }

        /// <summary>
        /// Adds each translation's length, computed the same way, to textLen only when both the
        /// caller's flag and ShowTextWithTranslation are on. An own length of 10 with translations
        /// of 5 and 7 gives 22.
        /// </summary>
        public int getTextLength(bool controlShowWithTranslationsEnabled)
        {
            if (controlShowWithTranslationsEnabled && showTxtWithTranslation)
            {
                int tmpLen = textLen;                
                for (int i = 0; i <= wordTranslation.Length - 1;i++)
                {
                    tmpLen += wordTranslation[i].getTextLength(controlShowWithTranslationsEnabled);
                }
                return tmpLen;
            }
            else
	        {
                return textLen;
	        } 
        }

        public int textOnlyLength
        {
            get
            {
                return textOnlyLen;
            }
        }

        /// <summary>
        /// Puts a newline in front of each translation's string, so unlike getText there is no
        /// trailing newline.
        /// </summary>
        public string getTextLengthString(bool controlShowWithTranslationsEnabled)        
        {
            if (controlShowWithTranslationsEnabled && showTxtWithTranslation)
            {
                string tmpTextLen = textLenString;
                for (int i = 0; i <= wordTranslation.Length - 1; i++)
                {
                    tmpTextLen += Environment.NewLine + wordTranslation[i].getTextLengthString(controlShowWithTranslationsEnabled);
                }
                return tmpTextLen;
            }
            else
            {
                return textLenString;
            }
        }

        public int getIdLength()
        {
            return idTxt.Length+1;
        }

        /// <summary>
        /// Finds which translation row holds offset idx, counting only the translations and not
        /// this word's own row. Each row's length is its ID length when onlyID is set, otherwise
        /// its full text length, and the first row whose running total exceeds idx is returned.
        /// With useWordIndex, idx itself is returned when that row exists. Lengths 4 and 6 with idx
        /// 5 return 1, with wordStartIdx 4 and wordLen 6; the result is -1 outside multi-line mode,
        /// for a negative idx, or past the last row.
        /// </summary>
        public int getRowIndex(int idx, bool onlyID, ref int wordStartIdx, ref int wordLen, bool useWordIndex = false)
        {            
            if (showTxtWithTranslation)
            {
                if (idx < 0)
                {
                    return -1;
                }

                int subWordLen = 0;
                int indexLocalTotal = 0;
                                
                for (int i = 0; i <= wordTranslation.Length - 1; i++)
                {                    
                    if (onlyID)
                    {
                        wordLen = wordTranslation[i].getIdLength();
                    }
                    else
                    {
                        wordLen = wordTranslation[i].getTextLength(true);
                    }
                    subWordLen += wordLen;


                    indexLocalTotal = i;

                    if (useWordIndex)
                    {
                        if (indexLocalTotal >= idx)
                        {
                            return indexLocalTotal;
                        }
                    }
                    else
                    {
                        if (subWordLen > idx)
                        {
                            return indexLocalTotal;
                        }
                    }
                   

                    // wordStartIdx is only written after a row that did not match, so a match on
                    // the first row leaves the caller's value unchanged.
                    wordStartIdx = subWordLen;
                }
            }
            return -1;
        }

        /// <summary>
        /// Rebuilds every cached string and length from the current fields. For txt abc with no
        /// comment or link and type th shown, the suffix is " [th]", so textLen is 3 + 5 + 1 = 9
        /// and textOnlyLen is 3.
        /// </summary>
        private void calculateString()
        {
            // Clearing first matters because the method reruns after construction; a removed
            // comment or hidden type would otherwise leave its old suffix behind.
            stringAddOn = linkedValReferenceAddOn = stringType = "";
            textLenAddOn = 0;

            if (!string.IsNullOrEmpty(comments))
            {
                stringAddOn = " (" + comments + ")";                
            }

            // The arrow to the reference description is added only when there is a reference but
            // no linkedVal, and never for Thai words.
            if (!linkedValIsSet && linkedValReferenceIsSet && lang != LANGUAGE.THAI)
            {
                linkedValReferenceAddOn = " -> " + linkedValReferenceDescription;
            }

            if (showType)
            {
                stringType = " [" + wType + "]";
            }

            textLen = TextOnly.Length + stringType.Length + stringAddOn.Length + linkedValReferenceAddOn.Length + 1;
            textOnlyLen = TextOnly.Length;

            textLenString = TextOnly  + stringAddOn + stringType + linkedValReferenceAddOn;
            // Uses getText, so a non-empty Thai reference replaces the text here too.
            idTxt = this.getText() + stringAddOn + linkedValReferenceAddOn;
            // getText shows linkedValReferenceThai instead of txt, so textLen is corrected by the
            // length difference, which needs linkedValReferenceThai to be non-null. A 3-letter
            // text with a 5-letter Thai reference adds 2.
            if (linkedValReferenceIsSet && lang == LANGUAGE.THAI)
            {// thai
                textLenAddOn = linkedValReferenceThai.Length - TextOnly.Length;
            }
            textLen = textLen + textLenAddOn;
        }

        /// <summary>
        /// Equal when text, comment, linkedVal and source type all match, with null and empty
        /// treated alike. The unchecked cast throws for a non-Word argument, and a null argument
        /// throws when its fields are read.
        /// </summary>
        public override bool Equals(object obj)
        {
            var w =  (Word)obj;
            return ((w.TextOnly ?? "") == (TextOnly ?? "") && (w.Comments ?? "") == (comments ?? "") && (w.linkedVal ?? "") == (linkedVal ?? "") && w.SourceType == SourceType);
        }

        /// <summary>
        /// String concatenation turns null fields into empty text, so words that Equals treats as
        /// equal get the same hash.
        /// </summary>
        public override int GetHashCode()
        {
            return (TextOnly + "_" + Comments + "_" + linkedVal + "_" + SourceType).GetHashCode();
        }

        /// <summary>
        /// When both words have a sort index above -1, that index alone decides, so equal indices
        /// return 0 even for different text. Otherwise entries without an asterisk or Thai text
        /// come first, then phonetic entries starting with an asterisk, then Thai; for example,
        /// Haus sorts before *baan. Words in the same group go on to the text comparison below.
        /// </summary>
        public virtual int CompareTo(object obj)
        {
            var w = (Word)obj;

            if (this.SortIndex > -1 && w.SortIndex > -1)
            {
                if (this.SortIndex == w.SortIndex)
                {
                    return 0;
                }
                else if (this.SortIndex < w.SortIndex)
                {
                    return -1;
                }
                else if (this.SortIndex > w.SortIndex)
                {
                    return 1;
                }
            }

            bool thisIsThai = Utilities.UnicodeStrings.isThaiWord(txt);
            bool otherIsThai = Utilities.UnicodeStrings.isThaiWord(w.txt);

            if (txt.StartsWith("*"))
            {
                //phonetic      
                if (w.txt.StartsWith("*"))
                {
                    //all the same
                }
                else
                {
                    if (otherIsThai)
                    {
                        return -1;
                    }
                    return 1;
                }
            }
            else if (thisIsThai)
            {                                
                if (w.txt.StartsWith("*") || !otherIsThai)
                {
                    return 1;
                }                
            }
            else
            {
                if (w.txt.StartsWith("*") || otherIsThai)
                {                    
                    return -1;
                }
            }

            // Compare the two entries			
            string wordToComparePre = (w.TextOnly).ToUpper();
            string thisPre = TextOnly.ToUpper(); // But we want to sort on this.                        
            wordToComparePre = Utilities.UnicodeStrings.LatinToAscii(wordToComparePre);
            string thisPreToASCII = Utilities.UnicodeStrings.LatinToAscii(thisPre);             
            wordToComparePre = Utilities.UnicodeStrings.ignoreSpecialsFromUpper(wordToComparePre);
            string thisPreToASCIIRemovedChars = Utilities.UnicodeStrings.ignoreSpecialsFromUpper(thisPreToASCII); 
            // Each later stage runs only when the previous one found the texts equal;
            // string.CompareTo applies the current culture's rules.
            int ret = 0;            
            ret = thisPreToASCIIRemovedChars.CompareTo(wordToComparePre);            
            

            //100000 = 100.000
            if (ret == 0)
            {
                wordToComparePre = (w.TextOnly).ToUpper();
                string thisPre2 = TextOnly.ToUpper(); // But we want to sort on this.                        
                wordToComparePre = Utilities.UnicodeStrings.ignoreSpecialsFromUpper(wordToComparePre);
                string thisPre2RemovedChars = Utilities.UnicodeStrings.ignoreSpecialsFromUpper(thisPre2);
                ret = thisPre2RemovedChars.CompareTo(wordToComparePre);
            }

            //ü sorted before u, invert sorting
            if (ret == 0)
            {
                wordToComparePre = (w.TextOnly).ToUpper();
                string thisPre3 = TextOnly.ToUpper(); // But we want to sort on this.                        
                wordToComparePre = Utilities.UnicodeStrings.makeSpecialsFromUpper(wordToComparePre);
                string thisPre3Specials = Utilities.UnicodeStrings.makeSpecialsFromUpper(thisPre3);
                ret = thisPre3Specials.CompareTo(wordToComparePre);
            }



            return ret;
        }

    }
}
