/*
 * Shows a modal frmMessageDialog with a prompt and an optional caption, position, size, font size
 * and Yes/No buttons, and returns the clicked button. All state lives in static fields: the longer
 * Show overloads store their arguments and chain down to Show(Prompt, owner), which builds the
 * form in LoadForm, shows it modally and then resets the per-call fields. Meanwhile the form's
 * ReturnValue event writes the chosen DialogResult into OutputResponse. Because the fields are
 * shared, calls must not overlap; FontSize, unlike the per-call fields, is never reset.
 */
#region

using System;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Resources;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;

#endregion

namespace Utilities
{
    /// <summary>
    /// The default DialogResult is None, which stays if the dialog closes without raising
    /// ReturnValue.
    /// </summary>
    public class MessageBoxResult
    {
        public DialogResult ReturnCode = new DialogResult();      
    }

    public class MessageBox
    {
        #region Constants

        /// <summary>
        /// Win32 system command for Close and the flag that greys a menu item, used together to
        /// disable the title-bar close.
        /// </summary>
        private const int SC_CLOSE = 0xF060;
        private const int MF_GRAYED = 0x01;

        #endregion

        #region Static

        private static MessageBoxResult OutputResponse = new MessageBoxResult();

        private static string FormPrompt;
        private static string FormCaption;

        private static frmMessageDialog frm;

        private static float fontSize = 0.0f;

        private static MessageBoxButtons Buttons;
        private static MessageBoxDefaultButton DefaultButton;

        /// <summary>
        /// An x and y of -1 and a w of 0 mean no explicit position or size; Show restores these
        /// after each call.
        /// </summary>
        private static int x = -1, y = -1, w = 0, h = 0;

        /// <summary>
        /// Set only while the nine-argument Show runs, so that the seven-argument Show keeps the
        /// chosen buttons instead of resetting them to OK.
        /// </summary>
        private static bool buttonsAreSet = false;
        #endregion

        #region P/Invoke

        [DllImport("user32.dll")]
        private static extern IntPtr GetSystemMenu(IntPtr hWnd, bool bRevert);

        [DllImport("user32.dll")]
        private static extern int EnableMenuItem(IntPtr hMenu, int wIDEnableItem, int wEnable);

        #endregion

        /// <summary>
        /// Gets or sets the FontSize
        /// </summary>
        /// <value>
        /// The FontSize.
        /// </value>
        public static float FontSize
        {
            get { return fontSize; }
            set { fontSize = value; }
        }

        /// <summary>
        /// Displays a message box with specified text.
        /// </summary>
        /// <param name="Prompt">prompt</param>
        /// <returns>The result indicating the option on the message box the user selected.</returns>
        public static MessageBoxResult Show(string Prompt, Form owner)
        {
            FormPrompt = Prompt;
            // A fresh result object per call keeps results handed out earlier from being changed
            // by later dialogs.
            OutputResponse = new MessageBoxResult();

            try
            {
                LoadForm();

                frm.ShowDialog(owner);
            }
            finally
            {
                // Title, place, size and buttons hold for this call only
                FormCaption = null;
                x = y = -1;
                w = h = 0;
                Buttons = MessageBoxButtons.OK;
                DefaultButton = MessageBoxDefaultButton.Button1;
            }

            return OutputResponse;
        }

        /// <summary>
        /// Displays a message box with the specified text and title.
        /// </summary>
        /// <param name="Prompt">prompt</param>
        /// <param name="Title">title</param>
        /// <returns>The result indicating which button was clicked by the user to dismiss the message box.</returns>
        public static MessageBoxResult Show(string Prompt, string Title, Form owner)
        {
            FormCaption = Title;

            return Show(Prompt, owner);
        }

        /// <summary>
        /// Displays a message box with the specified text and title.
        /// </summary>
        /// <param name="Prompt">prompt</param>
        /// <param name="Title">title</param>
        /// <param name="XPos">initial x position</param>
        /// <param name="YPos">initial y position</param>
        /// <returns>
        /// 	The result indicating which button was clicked by the user to dismiss the message box.
        /// </returns>
        public static MessageBoxResult Show(string Prompt, string Title, int XPos, int YPos, int width, int height,
                                  Form owner)
        {
            // Called directly, this overload always shows a single OK button.
            if (!buttonsAreSet)
            {
                Buttons = MessageBoxButtons.OK;
                DefaultButton = MessageBoxDefaultButton.Button1;
            }
            w = width;
            h = height;
            x = XPos;
            y = YPos;
            return Show(Prompt, Title, owner);
        }

        public static MessageBoxResult Show(string Prompt, string Title, int XPos, int YPos, int width, int height,
                                  MessageBoxButtons buttons, MessageBoxDefaultButton defaultButton, Form owner)
        {
            Buttons = buttons;
            DefaultButton = defaultButton;
            buttonsAreSet = true;
            MessageBoxResult result = Show(Prompt, Title, XPos, YPos, width, height, owner);
            buttonsAreSet = false;
            return result;
        }

        public static void LoadForm()
        {
            //Set the current culture to the culture the current Thread. so we have dynamic translate message
            Thread.CurrentThread.CurrentUICulture = CultureInfo.CurrentCulture;
            var resources = new ResourceManager("Utilities.Text", Assembly.GetExecutingAssembly());
            Rectangle workingArea = Screen.PrimaryScreen.WorkingArea;

            frm = new frmMessageDialog(FormPrompt, FormCaption);


            // Reading frm.Handle creates the window; greying SC_CLOSE in its system menu disables
            // the close box, so the user must answer with a button.
            EnableMenuItem(GetSystemMenu(frm.Handle, false), SC_CLOSE, MF_GRAYED);

            // Size is applied only when the width is positive, and the height is then taken as
            // given.
            if (w > 0)
            {
                frm.Width = w;
                frm.Height = h;
            }

            frm.ReturnValue += frm_ReturnValue;

            // A position is used only if it lies inside the primary working area with 100 pixels
            // to spare: on a 1920x1040 area, x = 1850 fails against the limit of 1820, so the
            // dialog is centred on its owner instead.
            if (x >= 0 && x < workingArea.Width - 100 && y >= 0 && y < workingArea.Height - 100)
            {
                frm.StartPosition = FormStartPosition.Manual;
                frm.Location = new Point(x, y);
            }
            else
            {
                frm.StartPosition = FormStartPosition.CenterParent;
            }

            // Zero keeps the designer font; otherwise the prompt and both buttons get this size in
            // the prompt's font family.
            if (fontSize != 0)
            {
                var FontPrompt = new Font(frm.lblPrompt.Font.FontFamily, fontSize);
                frm.lblPrompt.Font = FontPrompt;
                frm.btnOK.Font = FontPrompt;
                frm.btn2.Font = FontPrompt;
            }

            // get buttons
            if (Buttons != 0)
                switch (Buttons)
                {
                    // OK is 0 and skips the switch, leaving the designer's layout. YesNo splits
                    // the panel into two equal columns, makes btnOK the Yes button anchored right
                    // and btn2 the No button in column 1 anchored left, with texts from the
                    // Utilities.Text resources.
                    case MessageBoxButtons.YesNo:
                        frm.tblLayoutPanelButtons.ColumnCount = 2;
                        frm.tblLayoutPanelButtons.ColumnStyles.Clear();
                        frm.tblLayoutPanelButtons.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
                        frm.tblLayoutPanelButtons.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
                        frm.btnOK.DialogResult = DialogResult.Yes;
                        frm.btnOK.Anchor = AnchorStyles.Right;
                        frm.btnOK.Text = resources.GetString("yes");
                        frm.btnOK.TabIndex = 2;
                        frm.btn2.DialogResult = DialogResult.No;
                        frm.btn2.Text = resources.GetString("no");
                        // btn2 gets the lower TabIndex, so tabbing starts at No.
                        frm.btn2.TabIndex = 0;
                        frm.btn2.Anchor = AnchorStyles.Left;
                        frm.tblLayoutPanelButtons.Controls.Add(frm.btn2, 1, 0);
                        frm.tblLayoutPanelButtons.Dock = DockStyle.Fill;

                        // Only Button2 changes the accept button; with any other default,
                        // AcceptButton is left unchanged.
                        if (DefaultButton == MessageBoxDefaultButton.Button2)
                        {
                            frm.AcceptButton = frm.btn2;
                        }
                        break;
                    // Every other button set throws before the dialog appears, and Show's finally
                    // block still resets the per-call fields.
                    default:
                        throw new Exception("This MessageBoxButtons is not implemented.");
                }
        }

        /// <summary>
        /// Handler for the form's ReturnValue event, subscribed in LoadForm; it records the clicked
        /// button in the result that Show returns.
        /// </summary>
        private static void frm_ReturnValue(DialogResult dialogResult)
        {
            OutputResponse.ReturnCode = dialogResult;
        }
    }
}
