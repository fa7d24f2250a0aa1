using System.Windows.Forms;

namespace TextFieldExt
{
    /// <summary>
    /// Text box of the dictionary's search field.
    /// </summary>
    public class txtExt : TextBox
    {
        /// <summary>
        /// Raised with the control's own HelpRequested (F1 or the help cursor).
        /// </summary>
        public event HelpEventHandler HelpRequested2;

        public void SelectText(int start, int length)
        {
            Select(start, length);
        }

        protected override void OnHelpRequested(HelpEventArgs hevent)
        {
            if (HelpRequested2 != null) HelpRequested2(this, hevent);
            base.OnHelpRequested(hevent);
        }
    }
}
