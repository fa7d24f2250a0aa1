/*
 * Shows a borderless popup that asks the user to pick a translation direction, German to Thai or
 * Thai to German, and reports the choice through the ReturnValue event. The caller shows it with
 * Show or ShowDialog at a screen point, which is stored and reapplied each time the layout panel
 * paints. A timer raises the opacity from zero so the popup fades in. Choosing a button raises
 * ReturnValue with OK and closes the form, and losing focus raises it with Cancel and closes the
 * form.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;

namespace Forms
{
    public class frmMenu : Form
    {

        /// <summary>
        /// Owns the image list and the tooltip created in InitializeComponent, and Dispose releases
        /// them through it.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private ToolStripMenuItem deleteToolStripMenuItem;
        private ToolStripMenuItem editToolStripMenuItem;
        private ToolStrip tlsAll;
        private ToolStripButton tsbNew;
        private ToolStripButton tsbRegister;
        private ToolStripContainer tscAll;
        private TableLayoutPanel tblLayoutPanel;
        private Button btnClose;
        private Label lblTitle;
        private ImageList imgListLargeNew;
        private Button btnThaiGerman;
        private Button btnGermanThai;
        private ToolTip toolTip1;
        /// <summary>
        /// Looks up localized strings in the "Forms.Text" resources of this assembly. GetString
        /// returns null for a missing key.
        /// </summary>
        System.Resources.ResourceManager res = new System.Resources.ResourceManager("Forms.Text", System.Reflection.Assembly.GetExecutingAssembly());

        private Timer timer = new Timer();
        /// <summary>
        /// Compile-time constant; nothing in this class reads it.
        /// </summary>
        public const bool SHOW_NEW_ITEM = false;

        /// <summary>
        /// A value type, so the list keeps its own copy of each item added.
        /// </summary>
        public struct MenuItem
        {
            public string Title;
            public string Description;
            public int ImageIdx;
        }

        /// <summary>
        /// Value is 0 for German to Thai, 1 for Thai to German, and -999 with DialogResult.Cancel
        /// when the popup loses focus.
        /// </summary>
        public delegate void ReturnValueDelegate(int Value, DialogResult dialogResult);

        /// <summary>
        /// Raised directly without a null check, so a handler must be attached before the user can
        /// click a direction button or move focus away from the form.
        /// </summary>
        public event ReturnValueDelegate ReturnValue;


        private List<MenuItem> menuItems = new List<MenuItem>();

        /// <summary>
        /// Set by Show or ShowDialog before the form appears, and read by tblLayoutPanel_Paint.
        /// </summary>
        private Point location;

       
        /// <summary>
        /// The form starts fully transparent, and timer_Tick raises the opacity once it is shown.
        /// </summary>
        public frmMenu()
        {
            // The interval is in milliseconds and sets the fade speed in timer_Tick.
            timer.Interval = 10;
            timer.Tick += timer_Tick;
            Opacity = 0.0d;

            // Double buffering reduces flicker while the opacity changes on every tick.
            this.DoubleBuffered = true;
            timer.Start();
            InitializeComponent();
        }

        private void frmMenu_Load(System.Object sender, System.EventArgs e)
        {
            // If the key is missing, GetString returns null and the label shows no text.
            lblTitle.Text = res.GetString("menu_first_load_title");
            toolTip1.SetToolTip(btnGermanThai, res.GetString("menu_germanthai_title"));
            toolTip1.SetToolTip(btnThaiGerman, res.GetString("menu_thaigerman_title"));
            
        }

        /// <summary>
        /// Appends without checking for duplicates, so adding the same title twice gives two
        /// entries, and ItemsCount counts both.
        /// </summary>
        public void addMenuItem(string title, string description, int imageIdx)
        {
            MenuItem item = new MenuItem();
            item.Title = title;
            item.Description = description;
            item.ImageIdx = imageIdx;

            menuItems.Add(item);
        }

        /// <summary>
        /// Fixed value that does not change with the items added through addMenuItem.
        /// </summary>
        public int getTotalHeight()
        {
            return 300;            
        }

        public int getTotalWidth()
        {
            return 250;
        }        

        /// <summary>
        /// Fades the form in by 0.05 per tick. At the 10 ms interval that is 20 ticks, about 0.2 s,
        /// from 0 to 1. A tick while the form is hidden, or once it is fully opaque, stops the
        /// timer.
        /// </summary>
        private void timer_Tick(object sender, EventArgs e)
        {
            if (Visible && Opacity < 1.0d)
            {
                Opacity += 0.05;
                Application.DoEvents();
            }
            else
            {
                timer.Stop();
            }
        }

        /// <summary>
        /// Keeps the screen position for the paint handler, then blocks until the form closes.
        /// </summary>
        public void ShowDialog(IWin32Window owner, Point location)
        {
            this.location = location;
            base.ShowDialog(owner);
        }

        /// <summary>
        /// Unlike ShowDialog, this returns at once, and the choice arrives later through
        /// ReturnValue.
        /// </summary>
        public void Show(Point location)
        {
            this.location = location;
            base.Show();
        }

        /// <summary>
        /// The stored position is applied on every paint of the layout panel, so the form moves
        /// back to it whenever the panel redraws.
        /// </summary>
        private void tblLayoutPanel_Paint(object sender, PaintEventArgs e)
        {
            SetDesktopLocation(this.location.X, this.location.Y);
            base.OnPaint(e);
        }

        /// <summary>
        /// Height of the toolbar while it is visible, otherwise 0.
        /// </summary>
        public int TopMargin
        {
            get
            {
                return tlsAll.Visible ? tlsAll.Height : 0;
            }
        }

        public int ItemsCount
        {
            get
            {
                return menuItems.Count;
            }
        }

        /// <summary>
        /// Two 32-bit integers in the order X then Y, matching the Win32 point layout.
        /// </summary>
        private struct POINT
        {
            public int X;
            public int Y;

            public POINT(int x, int y)
            {
                X = x;
                Y = y;
            }
        }

        /// <summary>
        /// Takes the lower 16 bits. For 0x00020001 this gives 1, and HighWord gives 2.
        /// </summary>
        public static ushort LowWord(uint value)
        {
            return (ushort)(value & 0xFFFF);
        }

        public static ushort HighWord(uint value)
        {
            return (ushort)(value >> 16);
        }

        /// <summary>
        /// Losing focus counts as a cancel, so the owner gets -999 before the form closes.
        /// </summary>
        private void frmMenu_Deactivate(object sender, EventArgs e)
        {
            ReturnValue(-999, DialogResult.Cancel);
            this.Close();
        }

        private void listView1_SelectedIndexChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Character 27 is Escape. Closing here does not call ReturnValue itself.
        /// </summary>
        private void listView1_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar == (Char)27)
            {
                this.Close();
            }
        }

        /// <summary>
        /// Handles Escape when the form itself receives the key press, and closes the form the same
        /// way as listView1_KeyPress.
        /// </summary>
        private void frmMenu_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (e.KeyChar == (Char)27)
            {
                this.Close();
            }
        }

        private void frmMenu_FormClosing(object sender, FormClosingEventArgs e)
        {

        }

        /// <summary>
        /// btnClose has DialogResult set to Cancel and is the form's CancelButton, so Escape also
        /// clicks it. No ReturnValue is raised on this path.
        /// </summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void btnClose_MouseEnter(object sender, EventArgs e)
        {
            // Hand cursor while the pointer is over the close button, and btnClose_MouseLeave
            // restores the default.
            Cursor = System.Windows.Forms.Cursors.Hand;
        }

        private void btnClose_MouseLeave(object sender, EventArgs e)
        {
            Cursor = System.Windows.Forms.Cursors.Default;
        }

        private void btnGermanThai_Click(object sender, EventArgs e)
        {
            
            // The value is raised before Close, so the subscriber gets the choice while the form
            // is still open.
            ReturnValue(0, DialogResult.OK);
            Close();
        }

        private void btnThaiGerman_Click(object sender, EventArgs e)
        {
            ReturnValue(1, DialogResult.OK);
            Close();
        }

        /// <summary>
        /// Shared by both direction buttons for the hand cursor on hover.
        /// </summary>
        private void btnGermanThaiGerman_MouseEnter(object sender, EventArgs e)
        {
            Cursor = System.Windows.Forms.Cursors.Hand;
        }

        private void btnGermanThaiGerman_MouseLeave(object sender, EventArgs e)
        {
            Cursor = System.Windows.Forms.Cursors.Default;
        }

        /// <summary>
        /// Disposes the container's components only on an explicit dispose, not on finalization,
        /// then lets the base form release its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the control tree: the toolstrip container holds the table panel, which has the
        /// title in row 0 column 0, the close button in row 0 column 1, and each direction button
        /// spanning both columns in rows 1 and 2. It also wires the handlers and makes the form
        /// borderless and hidden from the taskbar. The top toolstrip panel starts hidden, so
        /// TopMargin is 0 unless it is shown later.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMenu));
            this.tscAll = new System.Windows.Forms.ToolStripContainer();
            this.tblLayoutPanel = new System.Windows.Forms.TableLayoutPanel();
            this.btnThaiGerman = new System.Windows.Forms.Button();
            this.imgListLargeNew = new System.Windows.Forms.ImageList(this.components);
            this.lblTitle = new System.Windows.Forms.Label();
            this.btnClose = new System.Windows.Forms.Button();
            this.btnGermanThai = new System.Windows.Forms.Button();
            this.tlsAll = new System.Windows.Forms.ToolStrip();
            this.tsbNew = new System.Windows.Forms.ToolStripButton();
            this.tsbRegister = new System.Windows.Forms.ToolStripButton();
            this.editToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.tscAll.ContentPanel.SuspendLayout();
            this.tscAll.TopToolStripPanel.SuspendLayout();
            this.tscAll.SuspendLayout();
            this.tblLayoutPanel.SuspendLayout();
            this.tlsAll.SuspendLayout();
            this.SuspendLayout();
            // 
            // tscAll
            // 
            this.tscAll.BottomToolStripPanelVisible = false;
            // 
            // tscAll.ContentPanel
            // 
            this.tscAll.ContentPanel.BackColor = System.Drawing.SystemColors.MenuHighlight;
            this.tscAll.ContentPanel.Controls.Add(this.tblLayoutPanel);
            resources.ApplyResources(this.tscAll.ContentPanel, "tscAll.ContentPanel");
            resources.ApplyResources(this.tscAll, "tscAll");
            this.tscAll.LeftToolStripPanelVisible = false;
            this.tscAll.Name = "tscAll";
            this.tscAll.RightToolStripPanelVisible = false;
            // 
            // tscAll.TopToolStripPanel
            // 
            this.tscAll.TopToolStripPanel.Controls.Add(this.tlsAll);
            this.tscAll.TopToolStripPanelVisible = false;
            // 
            // tblLayoutPanel
            // 
            this.tblLayoutPanel.BackColor = System.Drawing.SystemColors.Control;
            resources.ApplyResources(this.tblLayoutPanel, "tblLayoutPanel");
            this.tblLayoutPanel.Controls.Add(this.btnThaiGerman, 0, 2);
            this.tblLayoutPanel.Controls.Add(this.lblTitle, 0, 0);
            this.tblLayoutPanel.Controls.Add(this.btnClose, 1, 0);
            this.tblLayoutPanel.Controls.Add(this.btnGermanThai, 0, 1);
            this.tblLayoutPanel.Name = "tblLayoutPanel";
            this.tblLayoutPanel.Paint += new System.Windows.Forms.PaintEventHandler(this.tblLayoutPanel_Paint);
            // 
            // btnThaiGerman
            // 
            this.tblLayoutPanel.SetColumnSpan(this.btnThaiGerman, 2);
            resources.ApplyResources(this.btnThaiGerman, "btnThaiGerman");
            this.btnThaiGerman.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption;
            this.btnThaiGerman.ImageList = this.imgListLargeNew;
            this.btnThaiGerman.Name = "btnThaiGerman";
            this.btnThaiGerman.UseVisualStyleBackColor = true;
            this.btnThaiGerman.Click += new System.EventHandler(this.btnThaiGerman_Click);
            this.btnThaiGerman.MouseEnter += new System.EventHandler(this.btnGermanThaiGerman_MouseEnter);
            this.btnThaiGerman.MouseLeave += new System.EventHandler(this.btnGermanThaiGerman_MouseLeave);
            // 
            // imgListLargeNew
            // 
            this.imgListLargeNew.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imgListLargeNew.ImageStream")));
            this.imgListLargeNew.TransparentColor = System.Drawing.Color.Transparent;
            this.imgListLargeNew.Images.SetKeyName(0, "de_th_large.png");
            this.imgListLargeNew.Images.SetKeyName(1, "th_de_large.png");
            this.imgListLargeNew.Images.SetKeyName(2, "de_th_large.tif");
            this.imgListLargeNew.Images.SetKeyName(3, "th_de_large.tif");
            // 
            // lblTitle
            // 
            this.lblTitle.AutoEllipsis = true;
            resources.ApplyResources(this.lblTitle, "lblTitle");
            this.lblTitle.BackColor = System.Drawing.SystemColors.MenuHighlight;
            this.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.lblTitle.ForeColor = System.Drawing.SystemColors.ActiveCaptionText;
            this.lblTitle.Name = "lblTitle";
            // 
            // btnClose
            // 
            this.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            resources.ApplyResources(this.btnClose, "btnClose");
            this.btnClose.FlatAppearance.BorderSize = 0;
            this.btnClose.Name = "btnClose";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            this.btnClose.MouseEnter += new System.EventHandler(this.btnClose_MouseEnter);
            this.btnClose.MouseLeave += new System.EventHandler(this.btnClose_MouseLeave);
            // 
            // btnGermanThai
            // 
            this.tblLayoutPanel.SetColumnSpan(this.btnGermanThai, 2);
            resources.ApplyResources(this.btnGermanThai, "btnGermanThai");
            this.btnGermanThai.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption;
            this.btnGermanThai.ImageList = this.imgListLargeNew;
            this.btnGermanThai.Name = "btnGermanThai";
            this.btnGermanThai.UseVisualStyleBackColor = true;
            this.btnGermanThai.Click += new System.EventHandler(this.btnGermanThai_Click);
            this.btnGermanThai.MouseEnter += new System.EventHandler(this.btnGermanThaiGerman_MouseEnter);
            this.btnGermanThai.MouseLeave += new System.EventHandler(this.btnGermanThaiGerman_MouseLeave);
            // 
            // tlsAll
            // 
            this.tlsAll.AllowMerge = false;
            resources.ApplyResources(this.tlsAll, "tlsAll");
            this.tlsAll.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.tlsAll.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.tlsAll.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbNew,
            this.tsbRegister});
            this.tlsAll.Name = "tlsAll";
            // 
            // tsbNew
            // 
            this.tsbNew.Name = "tsbNew";
            resources.ApplyResources(this.tsbNew, "tsbNew");
            // 
            // tsbRegister
            // 
            this.tsbRegister.Name = "tsbRegister";
            resources.ApplyResources(this.tsbRegister, "tsbRegister");
            // 
            // editToolStripMenuItem
            // 
            this.editToolStripMenuItem.Name = "editToolStripMenuItem";
            resources.ApplyResources(this.editToolStripMenuItem, "editToolStripMenuItem");
            // 
            // deleteToolStripMenuItem
            // 
            this.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem";
            resources.ApplyResources(this.deleteToolStripMenuItem, "deleteToolStripMenuItem");
            // 
            // frmMenu
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnClose;
            this.Controls.Add(this.tscAll);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "frmMenu";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.Deactivate += new System.EventHandler(this.frmMenu_Deactivate);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMenu_FormClosing);
            this.Load += new System.EventHandler(this.frmMenu_Load);
            this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.frmMenu_KeyPress);
            this.tscAll.ContentPanel.ResumeLayout(false);
            this.tscAll.TopToolStripPanel.ResumeLayout(false);
            this.tscAll.TopToolStripPanel.PerformLayout();
            this.tscAll.ResumeLayout(false);
            this.tscAll.PerformLayout();
            this.tblLayoutPanel.ResumeLayout(false);
            this.tblLayoutPanel.PerformLayout();
            this.tlsAll.ResumeLayout(false);
            this.tlsAll.PerformLayout();
            this.ResumeLayout(false);

        }
    }
}
