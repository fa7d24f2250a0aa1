using System.Windows.Forms;

namespace ET_Learning
{
    /// <summary>
    /// The dictionary's menu button. Its Click handler in the dictionary opens Forms.frmMenu
    /// below it.
    /// </summary>
    public class MenuButton : Button
    {
    }
}
