/*
 * Delegate types for IWordList's DataChanging and RowSelectionChanged events.
 */
using System.Windows.Forms;

namespace TortaBex
{
    public delegate void DataChangingDelegate();
    public delegate void RowSelectionChangedDelegate(IWordList sender, MouseEventArgs e, Word w);
}
