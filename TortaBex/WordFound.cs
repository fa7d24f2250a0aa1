/*
 * A Word that also records how a search matched it. The constructor lets Word build the display
 * strings first, then stores the match kind in the public foundType field.
 */
namespace TortaBex
{
    public class WordFound : Word
    {
        /// <summary>
        /// The names in the second row are aliases, so startsWithOriginal equals fullMatch.
        /// </summary>
        public enum wordFoundType { noMatch, fullMatch, wholeWordMatch, wildcardMatch,
            none = noMatch, startsWithOriginal = fullMatch, containsOriginalByWord = wholeWordMatch, containsOriginal = wildcardMatch };
        public wordFoundType foundType;

        public WordFound(LANGUAGE language, string txt, string comment, string type, string linkedVal, string linkedValReference, string linkedValReferenceThai, string linkedValReferenceDescription, SOURCE_TYPES sourceTypeLoc, wordFoundType foundType, int dbSortIndex = -1) : base(language, txt, comment, type, linkedVal, linkedValReference, linkedValReferenceThai, linkedValReferenceDescription, sourceTypeLoc, dbSortIndex)
        {
            this.foundType = foundType;
        }

        
    }
}
