/*
 * A Word subclass with no behaviour of its own: its constructor forwards every value to Word's
 * constructor, so display text, lengths, sorting and equality all come from Word.
 */
namespace TortaBex
{
    public class DSWordDeleted : Word
    {
        protected DSWordDeleted wPhonetic;

        public DSWordDeleted(LANGUAGE language, string txt, string comment, string type, string linkedVal, string linkedValReference, string linkedValReferenceThai, string linkedValReferenceDescription, SOURCE_TYPES sourceTypeLoc, int dbSortIndex = -1) : base(language, txt, comment, type, linkedVal, linkedValReference, linkedValReferenceThai, linkedValReferenceDescription, sourceTypeLoc, dbSortIndex)
        {
        }

        public DSWordDeleted WordPhonetic { get { return wPhonetic; } }
    }
}
