/*
 * Two identically shaped holders for an input dialog's DialogResult and the text entered.
 */
using System.Windows.Forms;

namespace Utilities
{
    public class InputBoxResult
    {
        public DialogResult ReturnCode;
        public string Text;
    }

    public class InputBoxResult_old
    {
        public DialogResult ReturnCode;
        public string Text;
    }
}
