/*
 * A Word subclass that can also hold a dsGermanThai.aRow. Both constructors pass every word value
 * straight to Word's constructor, so display strings, sorting and equality come from Word. The row
 * is read back through DSDataRow.
 */
namespace TortaBex
{
	public class DSWord : Word
	{
		protected dsGermanThai.aRow wDataRow;
		protected DSWord wPhonetic;

		public DSWord (LANGUAGE language, string txt, string comment, string type, string linkedVal, string linkedValReference, string linkedValReferenceThai, string linkedValReferenceDescription, SOURCE_TYPES sourceTypeLoc, int dbSortIndex = -1) : base(language, txt, comment, type, linkedVal, linkedValReference, linkedValReferenceThai, linkedValReferenceDescription, sourceTypeLoc, dbSortIndex)
		{			
		}

		/// <summary>
		/// Only this constructor sets wDataRow; a DSWord built with the first constructor keeps the
		/// field's default.
		/// </summary>
		public DSWord(ref dsGermanThai.aRow dr, LANGUAGE language, string txt, string comment, string type, string linkedVal, string linkedValReference, string linkedValReferenceThai, string linkedValReferenceDescription, SOURCE_TYPES sourceTypeLoc, int dbSortIndex = -1) : base(language, txt, comment, type, linkedVal, linkedValReference, linkedValReferenceThai, linkedValReferenceDescription, sourceTypeLoc, dbSortIndex)
		{
			this.wDataRow = dr;            
        }


		public DSWord WordPhonetic { get { return wPhonetic; } }

        public dsGermanThai.aRow DSDataRow
		{
			get { return wDataRow; }
		}

	}
}
