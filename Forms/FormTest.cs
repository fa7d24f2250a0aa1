using System;
using System.Drawing;
using System.Windows.Forms;

namespace Forms
{
    /// <summary>
    /// Base form that shrinks to its minimized size while inactive (FRC_autoResize) and keeps
    /// itself at the top right of the working area (FRC_autoPlace). The two Stopped flags pause
    /// this while dialogs or drags run.
    /// </summary>
    public class FormTest : Form
    {
        protected int FRC_BORDER_TOP;
        protected int FRC_BORDER_RIGHT;
        protected int FRC_MINIMIZED_SIZE_HEIGHT;
        protected int FRC_MINIMIZED_SIZE_WIDTH;
        protected int FRC_MINIMUM_SIZE_WIDTH;
        protected int FRC_MINIMUM_SIZE_HEIGHT;
        protected bool FRC_autoResize;
        protected bool FRC_autoPlace;
        protected bool FRC_autoresizeStopped;
        protected bool FRC_autoplaceStopped;

        /// <summary>
        /// Normal size, followed while the form is not in its minimized size.
        /// </summary>
        protected int w;
        protected int h;

        private bool isMinimizedSize;
        private Size lastSize;

        private bool visibleStartup = true;

        /// <summary>
        /// False when the program starts without showing the form (the subclass hides it). Set
        /// True again when the hidden form is to be shown: that resumes the layout the hidden
        /// Load left suspended.
        /// </summary>
        public bool VisibleStartup
        {
            get { return visibleStartup; }
            set
            {
                if (value && !visibleStartup)
                {
                    ResumeLayout();
                }
                visibleStartup = value;
            }
        }

        public bool DoRestartAutomatically { get; set; }

        /// <summary>
        /// Moves the form to the top right of the primary working area, FRC_BORDER_TOP and
        /// FRC_BORDER_RIGHT away from its edges. With onlyIfAutoPlace it does so only while
        /// FRC_autoPlace is on and not stopped.
        /// </summary>
        public void FRC_placeFormTopRight(bool onlyIfAutoPlace)
        {
            if (onlyIfAutoPlace && (!FRC_autoPlace || FRC_autoplaceStopped))
            {
                return;
            }
            Rectangle area = Screen.PrimaryScreen.WorkingArea;
            Location = new Point(area.Right - Width - FRC_BORDER_RIGHT, area.Top + FRC_BORDER_TOP);
        }

        protected void setMinimumSize()
        {
            MinimumSize = new Size(FRC_MINIMUM_SIZE_WIDTH, FRC_MINIMUM_SIZE_HEIGHT);
        }

        protected virtual void FRC_normalSize()
        {
            Size = new Size(w, h);
            isMinimizedSize = false;
            FRC_placeFormTopRight(true);
        }

        protected virtual void FRC_minimizedSize()
        {
            isMinimizedSize = true;
            Size = new Size(FRC_MINIMIZED_SIZE_WIDTH, FRC_MINIMIZED_SIZE_HEIGHT);
            FRC_placeFormTopRight(true);
        }

        protected virtual void saveSettings()
        {
        }

        /// <summary>
        /// w and h each follow only their own side, so setting Width and then Height from w and h
        /// (as the dictionary's readSettings does) keeps both.
        /// </summary>
        protected override void OnSizeChanged(EventArgs e)
        {
            if (!isMinimizedSize && WindowState == FormWindowState.Normal)
            {
                if (Width != lastSize.Width) w = Width;
                if (Height != lastSize.Height) h = Height;
            }
            lastSize = Size;
            base.OnSizeChanged(e);
        }

        /// <summary>
        /// A form started hidden (VisibleStartup False) is made TopLevel False without a parent and
        /// then shown. Windows still creates it, hidden, and raises Load; Mono creates nothing, so
        /// this does, and hides it again, as Mono marks a form visible once its Load has run.
        /// </summary>
        protected override void SetVisibleCore(bool value)
        {
            base.SetVisibleCore(value);
            if (value && !VisibleStartup && !TopLevel && Parent == null && !IsHandleCreated)
            {
                CreateControl();
                Visible = false;
            }
        }

        protected override void OnActivated(EventArgs e)
        {
            base.OnActivated(e);
            if (isMinimizedSize && FRC_autoResize && !FRC_autoresizeStopped)
            {
                FRC_normalSize();
            }
            FRC_placeFormTopRight(true);
        }

        protected override void OnDeactivate(EventArgs e)
        {
            base.OnDeactivate(e);
            if (!isMinimizedSize && FRC_autoResize && !FRC_autoresizeStopped)
            {
                FRC_minimizedSize();
            }
            FRC_placeFormTopRight(true);
        }
    }
}
