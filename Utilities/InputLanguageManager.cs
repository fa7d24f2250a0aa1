using System.Windows.Forms;

namespace Utilities
{
    /// <summary>
    /// Switches the keyboard input language of the application among the installed ones.
    /// </summary>
    public class InputLanguageManager
    {
        public const int THAI_LCID = 1054;

        public static void setInputLanguageThai()
        {
            setInputLanguageFromLCID(THAI_LCID);
        }

        /// <summary>Returns true when an installed input language with this LCID was switched to.</summary>
        public static bool setInputLanguageFromLCID(int lcid)
        {
            foreach (InputLanguage il in InputLanguage.InstalledInputLanguages)
            {
                if (il.Culture.LCID == lcid)
                {
                    InputLanguage.CurrentInputLanguage = il;
                    return true;
                }
            }
            return false;
        }
    }
}
