using System.Drawing;
using System.Windows.Forms;

namespace Utilities
{
    public delegate void ReturnValueHandler(DialogResult dialogResult);

    /// <summary>
    /// The dialog behind Utilities.MessageBox: a prompt and one (OK) or two (Yes / No) buttons.
    /// </summary>
    public class frmMessageDialog : Form
    {
        public event ReturnValueHandler ReturnValue;

        internal Label lblPrompt = new Label();
        internal Button btnOK = new Button();
        internal Button btn2 = new Button();
        internal TableLayoutPanel tblLayoutPanelButtons = new TableLayoutPanel();
        // The strip below the prompt that holds the buttons, however the buttons' panel is docked in it.
        private Panel pnlButtons = new Panel();

        public frmMessageDialog(string prompt, string caption)
        {
            Text = caption;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MinimizeBox = false;
            MaximizeBox = false;
            ShowInTaskbar = false;
            ClientSize = new Size(360, 140);

            lblPrompt.Text = prompt;
            lblPrompt.Dock = DockStyle.Fill;
            lblPrompt.Padding = new Padding(10);

            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;
            btnOK.Anchor = AnchorStyles.None;
            btnOK.Click += button_Click;
            btn2.Click += button_Click;

            tblLayoutPanelButtons.ColumnCount = 1;
            tblLayoutPanelButtons.RowCount = 1;
            tblLayoutPanelButtons.Height = 40;
            tblLayoutPanelButtons.Dock = DockStyle.Bottom;
            tblLayoutPanelButtons.Controls.Add(btnOK, 0, 0);

            pnlButtons.Height = 40;
            pnlButtons.Dock = DockStyle.Bottom;
            pnlButtons.Controls.Add(tblLayoutPanelButtons);

            Controls.Add(lblPrompt);
            Controls.Add(pnlButtons);
            AcceptButton = btnOK;
        }

        private void button_Click(object sender, System.EventArgs e)
        {
            DialogResult result = ((Button)sender).DialogResult;
            if (ReturnValue != null) ReturnValue(result);
            DialogResult = result;
            Close();
        }
    }
}
