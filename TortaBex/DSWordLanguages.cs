using System;
using System.Data;

namespace TortaBex
{
    /// <summary>
    /// The words of one row of the own word list ("a" table of dsGermanThai): the German word g
    /// (comment c, type y), its Thai translation t (type "th") and, where there is a comment, the
    /// phonetic entry "*" + c with comment g (type "tt").
    /// </summary>
    internal static class DSRow
    {
        internal static string text(DataRow row, string column, DataRowVersion version)
        {
            return Convert.ToString(row[column, version]);
        }

        internal static string type(DataRow row, DataRowVersion version)
        {
            string y = text(row, "y", version);
            return y == "" ? Word.TYPES.DE : y;
        }
    }

    public class DSWordGerman : DSWord
    {
        public DSWordGerman(DataRow row)
            : base(Word.LANGUAGE.GERMAN, DSRow.text(row, "g", DataRowVersion.Current), DSRow.text(row, "c", DataRowVersion.Current), DSRow.type(row, DataRowVersion.Current), "", "", "", "", Word.SOURCE_TYPES.myTalleVo)
        {
            wDataRow = (dsGermanThai.aRow)row;
            if (Comments != "")
                wPhonetic = new DSWordPhonetic(row, "*" + Comments, TextOnly);
        }
    }

    public class DSWordThai : DSWord
    {
        public DSWordThai(DataRow row)
            : base(Word.LANGUAGE.THAI, DSRow.text(row, "t", DataRowVersion.Current), DSRow.text(row, "c", DataRowVersion.Current), Word.TYPES.TH, "", "", "", "", Word.SOURCE_TYPES.myTalleVo)
        {
            wDataRow = (dsGermanThai.aRow)row;
        }
    }

    internal class DSWordPhonetic : DSWord
    {
        internal DSWordPhonetic(DataRow row, string text, string comment)
            : base(Word.LANGUAGE.THAI, text, comment, Word.TYPES.Phonetic, "", "", "", "", Word.SOURCE_TYPES.myTalleVo)
        {
            wDataRow = (dsGermanThai.aRow)row;
        }
    }

    public class DSWordDeletedGerman : DSWordDeleted
    {
        public DSWordDeletedGerman(DataRow row)
            : base(Word.LANGUAGE.GERMAN, DSRow.text(row, "g", DataRowVersion.Original), DSRow.text(row, "c", DataRowVersion.Original), DSRow.type(row, DataRowVersion.Original), "", "", "", "", Word.SOURCE_TYPES.myTalleVo)
        {
            if (Comments != "")
                wPhonetic = new DSWordDeleted(Word.LANGUAGE.THAI, "*" + Comments, TextOnly, Word.TYPES.Phonetic, "", "", "", "", Word.SOURCE_TYPES.myTalleVo);
        }
    }

    public class DSWordDeletedThai : DSWordDeleted
    {
        public DSWordDeletedThai(DataRow row)
            : base(Word.LANGUAGE.THAI, DSRow.text(row, "t", DataRowVersion.Original), DSRow.text(row, "c", DataRowVersion.Original), Word.TYPES.TH, "", "", "", "", Word.SOURCE_TYPES.myTalleVo)
        {
        }
    }
}
