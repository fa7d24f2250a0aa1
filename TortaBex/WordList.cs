/*
 * A scrollable WinForms control that paints a list of Word entries held in an IWordListData, one
 * row per entry, drawing each row itself in OnPaint rather than hosting child controls. Painting
 * measures fonts to get row heights, draws only the rows visible from the current scroll offset,
 * and sets AutoScrollMinSize from the widest string and the entry count so the built-in scrollbars
 * fit the content. Mouse and arrow-key handlers turn pointer positions and keys into row indices
 * using the row pitch (rowHeight + rowSpacingTopBottom) that the last paint left behind. They
 * change selectedRow through SelectRow, which raises RowSelectionChanged, and left-button drags
 * start a copy drag-and-drop of the selected word. Hover, selection and a highlighted word prefix
 * live in fields and show up at the next paint after Invalidate.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Text.RegularExpressions;
using System.Drawing.Printing;
using System.Drawing.Drawing2D;
using Utilities;

namespace TortaBex {
    public partial class WordList : UserControl, IWordList {
        /// <summary>
        /// Raised by the Data setter just before the data object is replaced, so listeners still
        /// see the old data.
        /// </summary>
        public event DataChangingDelegate DataChanging;

        /// <summary>
        /// Horizontal pixel offset of row text from the left edge; painting and the row rectangles
        /// both use it.
        /// </summary>
        private const int TEXT_BORDER_LEFT = 5;
        // this is so that the rows don't go below horizontal scrollbar:
        int VerticalScrollBarWidth = SystemInformation.VerticalScrollBarWidth + 1;
        /// <summary>
        /// Added to the target row position when arrow-key scrolling decides whether the next row
        /// is hidden under the horizontal scrollbar.
        /// </summary>
        int HorizontalScrollBarHeight = SystemInformation.HorizontalScrollBarHeight + 1;
        // internal members
        private bool writeWordBold;
        /// <summary>
        /// Source of all rows; every paint, hit test and selection indexes into its WordListSorted
        /// list.
        /// </summary>
        private IWordListData data;
        /// <summary>
        /// When non-empty, this plain message is painted in place of the whole list.
        /// </summary>
        private string text;
        /// <summary>
        /// Updated by InsertWordAt with the inserted word's text.
        /// </summary>
        private string lastSearchedText = "";
        private bool checkSelectionChanged;
        /// <summary>
        /// Absolute index into WordListSorted of the selected row; -1 means nothing is selected.
        /// </summary>
        int selectedRow = -1;
        private int dragStartX;
        private int dragStartY;
        int selectedRowOld;
        /// <summary>
        /// Subtracted wherever the first visible row is computed, in OnPaint, GetRowIdxFromY and
        /// getRowIdxRelative, so all three stay consistent.
        /// </summary>
        private int rowsAddon = 0;
        /// <summary>
        /// Reset to 0 at the start of each list paint and grown by drawWordString; it sets the
        /// horizontal scroll extent.
        /// </summary>
        private int maxStringWidth;
        
        /// <summary>
        /// Switches painting to two-font mode: translation rows use the larger translation font and
        /// get their own row heights.
        /// </summary>
        private bool showTranslations;
        /// <summary>
        /// Prefix of the selected row's text drawn with a highlight; empty means no highlight.
        /// SelectRow and DeselectRow reset it.
        /// </summary>
        private string selectWordPart = "";

        // settings
        SolidBrush solidBrushNormal;
        SolidBrush solidBrushSelectedBackground = new SolidBrush(SystemColors.ActiveCaption);
        SolidBrush solidBrushSelectedForeground = new SolidBrush(SystemColors.ActiveCaptionText);
        SolidBrush solidBrushHoverBackground = new SolidBrush(SystemColors.InactiveCaption);
        SolidBrush solidBrushHoverForeground = new SolidBrush(SystemColors.InactiveCaptionText);
        SolidBrush solidBrushHighlightBackground = new SolidBrush(SystemColors.Highlight);
        SolidBrush solidBrushHighlightForeground = new SolidBrush(SystemColors.HighlightText);
        static SolidBrush solidBrushNormalFromDB = new SolidBrush(SystemColors.ControlText);
        /// <summary>
        /// Base color for words not from the DB; getForeColorNotFromDBWithContrast adjusts it when
        /// it would be too close to a background.
        /// </summary>
        public static SolidBrush solidBrushNormalNotFromDB = new SolidBrush(Color.Blue);
        Font fontTahomaBold = new Font(new FontFamily("Tahoma"), 10, FontStyle.Bold);
        Font fontTahomaNormal = new Font(new FontFamily("Tahoma"), 10, FontStyle.Regular);
        Font fontThaiTahomaNormal = new Font(new FontFamily("Tahoma"), 14, FontStyle.Regular);

        /// <summary>
        /// Overwritten from measured font heights during each paint; the 30 only matters for hit
        /// tests made before the first paint.
        /// </summary>
        private int rowHeight = 30;
        private const int TRANSLATION_BORDER_LEFT = 25;
        private int rowSpacingTopBottom;

        //Hover
        int rowIdxRelativeHover = -1;

        /// <summary>
        /// FullWord fills selection and hover only behind the word's drawn width; FullRow fills the
        /// whole control width.
        /// </summary>
        private WordSelectionModes wordSelectionMode = WordSelectionModes.FullWord;
        private enum WordSelectionModes
        {
            FullWord,
            FullRow
        };

        // events
        public event RowSelectionChangedDelegate RowSelectionChanged;

        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Enables double buffering and repaint on resize, then creates the data object through
        /// InitData.
        /// </summary>
        public WordList() {
            BackColor = SystemColors.Control;
            InitializeComponent();

            DoubleBuffered = true;
            ResizeRedraw = true;

            InitData();

            checkSelectionChanged = true;
        }

        /// <summary>
        /// Runs the parameterless constructor first, so the data object exists before the
        /// translation mode is set.
        /// </summary>
        public WordList(bool showTranslations)
            : this() {
            this.showTranslations = showTranslations;
        }

        #region " Getter & Setter "
        /// <summary>
        /// Setting a non-empty value makes OnPaint show only this text; the setter doesn't
        /// invalidate, so it appears at the next repaint.
        /// </summary>
        public string Text {
            get { return text; }
            set { text = value; }
        }

        public bool WriteWordBold
        {
            get
            {
                return writeWordBold;
            }
            set
            {
                writeWordBold = value;
            }
        }

        /// <summary>
        /// Font for translation rows; its height sets the row height in translation mode and can
        /// enlarge the word font in OnPaint.
        /// </summary>
        public Font FontThaiTahomaNormal {
            get { return fontThaiTahomaNormal; }
            set { fontThaiTahomaNormal = value; }
        }
        #endregion

        #region " Overrides "
        bool isDragging = false;
        bool lastSelectionMadeByUser = false;
        bool dragWordObject = false;
        bool autoWordSelection = false;
        bool readOnly2 = false;
        bool wordWrap = false;
        private int fontSize = 10;

        /// <summary>
        /// Paints either the plain text or the visible slice of the word list, and records the row
        /// metrics and scroll extent that the input handlers later use.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e) {
            solidBrushNormal = solidBrushNormalFromDB;

            // Fonts are rebuilt on every paint from fontSize; the normal font copies the bold
            // font's family and size with its own style. The replaced fonts are disposed.
            Font oldFontBold = fontTahomaBold, oldFontNormal = fontTahomaNormal;
            // Picks up changes to fontSize; the style comes from the previous bold font, so it
            // stays bold.
            fontTahomaBold = new Font(fontTahomaBold.FontFamily, fontSize, fontTahomaBold.Style);
            fontTahomaNormal = new Font(fontTahomaBold, fontTahomaNormal.Style);
            oldFontBold.Dispose(); oldFontNormal.Dispose();

            e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault;

            e.Graphics.Clear(BackColor);

            if (!String.IsNullOrEmpty(text))
            {
                e.Graphics.DrawString(text, fontTahomaNormal, solidBrushNormal, new Point(TEXT_BORDER_LEFT, 5));
            }
            else if (data != null && data.WordListSorted != null)
            {
                if (showTranslations)
                {
                    // The height of the sample string "gut" in the translation font stands in for
                    // the row height.
                    rowHeight = (int)getStringDrawSize("gut", e.Graphics, fontThaiTahomaNormal).Height;
                    rowSpacingTopBottom = 0;

                    // Makes the word font at least two thirds of the translation font's size. With
                    // the default size 14, 14/3*2 ≈ 9.33 is not above fontSize 10, so nothing
                    // changes; at size 18 the word fonts would be rebuilt at 12pt.
                    if (fontThaiTahomaNormal.Size / 3 * 2 > fontSize)
                    {
                        oldFontBold = fontTahomaBold; oldFontNormal = fontTahomaNormal;
                        fontTahomaBold = new Font(fontTahomaBold.FontFamily, fontThaiTahomaNormal.Size / 3 * 2, FontStyle.Bold);
                        fontTahomaNormal = new Font(fontTahomaBold, fontTahomaNormal.Style);
                        oldFontBold.Dispose(); oldFontNormal.Dispose();
                    }
                }
                else
                {
                    // If the measured height is above 20px, a fifth of it is added as spacing. For
                    // 24px, rowSpacingTopBottom = 4, rowHeight = 28, and the pitch rowHeight +
                    // rowSpacingTopBottom = 32.
                    rowHeight = (int)getStringDrawSize("gut", e.Graphics, fontTahomaBold).Height;
                    if (rowHeight > 20)
                    {
                        rowSpacingTopBottom = rowHeight / 5;
                        rowHeight += rowSpacingTopBottom;
                    }
                }

                // AutoScrollPosition.Y is zero or negative once scrolled down. With Y = -96 and a
                // pitch of 32, the first row drawn is 96 / 32 = 3, and it is drawn at relative row
                // 0.
                int top = AutoScrollPosition.Y, left;
                int rowsFirstVisible = (0 - top) / (rowHeight + rowSpacingTopBottom) - rowsAddon;
                int maxVisibleRowNr, rowIdxRelative;
                // One extra row so that a partly visible bottom row is still drawn.
                maxVisibleRowNr = Height / (rowHeight + rowSpacingTopBottom) + 1;

                maxStringWidth = 0;
                rowIdxRelative = -1;
                int addOnOffset = 0;

                // Starts at the first visible row and stops through the break at the end of the
                // loop once the visible rows are drawn.
                for (int i = rowsFirstVisible; i < data.WordListSorted.Count; i++)
                {
                    SolidBrush solidBrushForegroundSelected, solidBrushForegroundHover;
                    // DB words use the fixed system brushes; all other words get colors made to
                    // contrast with each background they can sit on.
                    if (data.WordListSorted[i].SourceType == Word.DATA_SOURCE_DB)
                    {
                        solidBrushNormal = solidBrushNormalFromDB;
                        solidBrushForegroundSelected = solidBrushSelectedForeground;
                        solidBrushForegroundHover = solidBrushHoverForeground;
                    }
                    else
                    {
                        solidBrushNormal = new SolidBrush(getForeColorNotFromDBWithContrast(BackColor));
                        solidBrushForegroundSelected = new SolidBrush(getForeColorNotFromDBWithContrast(solidBrushSelectedBackground.Color));
                        solidBrushForegroundHover = new SolidBrush(getForeColorNotFromDBWithContrast(solidBrushHoverBackground.Color));
                    }

                    Font fontValue = fontTahomaBold;
                    Font fontTranslation = fontThaiTahomaNormal;

                    // In translation mode the metrics are set per row. Translation rows get no
                    // spacing and are pushed down by a tenth of their height. Value rows take the
                    // word font's height and use the height difference as both spacing and offset.
                    // addOnOffset carries over between rows until it is set again.
                    if (showTranslations)
                    {
                        rowHeight = (int)getStringDrawSize("gut", e.Graphics, fontTranslation).Height;
                        if (data.WordListSorted[i].IsTranslation)
                        {
                            rowSpacingTopBottom = 0;
                            addOnOffset = rowHeight / 10;
                        }
                        else // is value
                        {
                            int rowHeightWords = (int)getStringDrawSize("gut", e.Graphics, fontValue).Height;
                            rowSpacingTopBottom = rowHeight - rowHeightWords;
                            rowHeight = rowHeightWords;
                            addOnOffset = rowSpacingTopBottom;
                        }
                    }
                    else
                    {
                        // Same height rule as before the loop, applied again to each row.
                        rowHeight = (int)getStringDrawSize("gut", e.Graphics, fontValue).Height;
                        if (rowHeight > 20)
                        {
                            rowSpacingTopBottom = rowHeight / 5;
                            rowHeight += rowSpacingTopBottom;
                        }
                    }

                    rowIdxRelative = i - rowsFirstVisible;
                    // Translation rows are indented by TRANSLATION_BORDER_LEFT. With no horizontal
                    // scroll, left is -25 and the text x is 5 - (-25) = 30; a plain word sits at x
                    // = 5. Scrolling 40px right makes left = 40, so a plain word moves to x = -35.
                    left = AutoScrollPosition.X * (-1) - (data.WordListSorted[i].IsTranslation ? TRANSLATION_BORDER_LEFT : 0);
                    // get data for selection rectangle
                    SizeF wordSize;
                    Point leftTop;
                    // Draws the row once to get its width, which also updates maxStringWidth; the
                    // branches below draw the text again on top of their background fill.
                    wordSize = drawWordString(data.WordListSorted[i], e.Graphics, new Point(TEXT_BORDER_LEFT - left, rowIdxRelative * (rowHeight + rowSpacingTopBottom) + addOnOffset), solidBrushForegroundSelected);
                    leftTop = new Point(TEXT_BORDER_LEFT - left, rowIdxRelative * (rowHeight + rowSpacingTopBottom) + addOnOffset); ;
                    Rectangle clientRect = new Rectangle(0, rowIdxRelative * (rowHeight + rowSpacingTopBottom) + addOnOffset, Width, rowHeight);
                    // Selection box for FullWord mode: it starts at the scrolled left edge and is
                    // 10px wider than the drawn text.
                    Rectangle wordRectangle = new Rectangle(0 - left, rowIdxRelative * (rowHeight + rowSpacingTopBottom) + addOnOffset, (int)wordSize.Width + 10, rowHeight);
                    Rectangle r = (wordSelectionMode == WordSelectionModes.FullWord) ? wordRectangle : clientRect;
                    // Only the selected row gets a solid fill in the selection color.
                    if (i == selectedRow)
                    {
                        using (LinearGradientBrush brush = new LinearGradientBrush(r, solidBrushSelectedBackground.Color, BackColor, LinearGradientMode.Horizontal))
                        {
                            e.Graphics.FillRectangle(new SolidBrush(solidBrushSelectedBackground.Color), r);
                        }

                        drawWordString(data.WordListSorted[i], e.Graphics, leftTop, solidBrushForegroundSelected);

                        // The highlight rectangle starts at x 0 and is 5px wider than the measured
                        // prefix. Its fill uses the highlight color at alpha 100, so the row stays
                        // visible through it. The prefix is then drawn over the text in the
                        // highlight foreground color.
                        if (!String.IsNullOrEmpty(selectWordPart))
                        {
                            SizeF sText;
                            sText = getStringDrawSize(selectWordPart, e.Graphics, fontValue);
                            Rectangle clientRectTextOnly = new Rectangle(0, rowIdxRelative * (rowHeight + rowSpacingTopBottom) + addOnOffset, (int)sText.Width + 5, rowHeight);
                            Brush solidBrush = new SolidBrush(Color.FromArgb(100, solidBrushHighlightBackground.Color.R, solidBrushHighlightBackground.Color.G, solidBrushHighlightBackground.Color.B));
                            try { e.Graphics.FillRectangle(solidBrush, clientRectTextOnly); }
                            finally { if (solidBrush != null) solidBrush.Dispose(); }

                            drawWordString(data.WordListSorted[i], e.Graphics, leftTop, solidBrushForegroundSelected);

                            e.Graphics.DrawString(selectWordPart, fontValue, solidBrushHighlightForeground, leftTop, StringFormat.GenericTypographic);
                        }
                    }
                    else if (i - rowsFirstVisible == rowIdxRelativeHover)
                    {
                        // The gradient spans one and a half times r's width but only r is filled,
                        // so the hover color fades just two thirds of the way toward the
                        // background by the right edge. rowIdxRelativeHover counts rows from the
                        // top of the view, not list indices.
                        using (LinearGradientBrush brush = new LinearGradientBrush(new Rectangle(r.X, r.Y, r.Width + r.Width / 2, r.Height), solidBrushHoverBackground.Color, BackColor, LinearGradientMode.Horizontal))
                        {
                            e.Graphics.FillRectangle(brush, r);
                        }
                        
                        drawWordString(data.WordListSorted[i], e.Graphics, leftTop, solidBrushForegroundHover);
                    }
                    else
                    {
                        drawWordString(data.WordListSorted[i], e.Graphics, leftTop, solidBrushNormal);
                    }

                    // Stops once the relative index passes maxVisibleRowNr, so only about one
                    // screen of rows is drawn per paint.
                    if (i - rowsFirstVisible > maxVisibleRowNr) break;
                }

                // Scroll extent uses the widest string drawn in this paint and the last row's
                // pitch for every row, plus one extra row and the scrollbar width in height.
                this.AutoScrollMinSize = new Size(maxStringWidth + TEXT_BORDER_LEFT, (data.WordListSorted.Count + 1) * (rowHeight + rowSpacingTopBottom) + VerticalScrollBarWidth);
            }
        }

        /// <summary>
        /// Shrinks Bounds by the pen width rounded up so the stroke stays inside, then builds four
        /// corner arcs of size CornerRadius, fills the path and outlines it with round caps.
        /// </summary>
        private void DrawRoundedRectangle(Graphics gfx, Rectangle Bounds, int CornerRadius, Pen DrawPen, Color FillColor)
        {
            int strokeOffset = Convert.ToInt32(Math.Ceiling(DrawPen.Width));
            Bounds = Rectangle.Inflate(Bounds, -strokeOffset, -strokeOffset);

            DrawPen.StartCap = DrawPen.EndCap = LineCap.Round;

            GraphicsPath gfxPath = new GraphicsPath();
            gfxPath.AddArc(Bounds.X, Bounds.Y, CornerRadius, CornerRadius, 180, 90);
            gfxPath.AddArc(Bounds.X + Bounds.Width - CornerRadius, Bounds.Y, CornerRadius, CornerRadius, 270, 90);
            gfxPath.AddArc(Bounds.X + Bounds.Width - CornerRadius, Bounds.Y + Bounds.Height - CornerRadius,
                           CornerRadius, CornerRadius, 0, 90);
            gfxPath.AddArc(Bounds.X, Bounds.Y + Bounds.Height - CornerRadius, CornerRadius, CornerRadius, 90, 90);
            gfxPath.CloseAllFigures();

            gfx.FillPath(new SolidBrush(FillColor), gfxPath);
            gfx.DrawPath(DrawPen, gfxPath);
        }

        /// <summary>
        /// Draws the word's text, then its comment and type suffix in the normal font right after
        /// it, and returns their combined width and the text's height. Every call can widen
        /// maxStringWidth.
        /// </summary>
        private SizeF drawWordString(Word w, Graphics g, Point p, Brush brush)
        {
            // Only translation rows in translation mode use the translation font; all other rows
            // use the bold word font.
            Font valueFont = showTranslations && w.IsTranslation ? fontThaiTahomaNormal : fontTahomaBold;
            SizeF valueSize = getStringDrawSize(w.TextOnly, g, valueFont);
            SizeF addOnSize = getStringDrawSize(getAddOnText(w), g, fontTahomaNormal);
            if (valueSize.Width + addOnSize.Width > maxStringWidth)
            {
                maxStringWidth = (int)(valueSize.Width + addOnSize.Width);
            }

            g.DrawString(w.TextOnly, valueFont, brush, p, StringFormat.GenericTypographic);
            // The suffix starts where the measured text ends, truncated to whole pixels.
            g.DrawString(getAddOnText(w), fontTahomaNormal, brush, new Point(p.X + (int)valueSize.Width, p.Y), StringFormat.GenericTypographic);

            return new SizeF(valueSize.Width + addOnSize.Width, valueSize.Height);
        }


        /// <summary>
        /// Measures the string as one character range inside a 1000x1000 layout box and returns the
        /// right edge of its bounds plus 1, truncated to int.
        /// </summary>
        public static int MeasureDisplayStringWidth(Graphics graphics, string text, Font font)
        {
            // A StringFormat created here is used for the measurement only.
            StringFormat format = new StringFormat();
            RectangleF rect = new RectangleF(0, 0, 1000, 1000);
            CharacterRange[] ranges = { new CharacterRange(0, text.Length) };
            format.SetMeasurableCharacterRanges(ranges);
            rect = graphics.MeasureCharacterRanges(text, font, rect, format)[0].GetBounds(graphics);
            return (int)(rect.Right + 1.0f);
        }

        /// <summary>
        /// Finds the width by drawing the text followed by "|" into a one-pixel-high white bitmap,
        /// then scanning from the right edge toward the left for the first non-white pixel.
        /// </summary>
        public static int MeasureDisplayStringWidth2(Graphics graphics, string text, Font font)
        {
            Bitmap bitmap = new Bitmap(3332, 1, graphics);
            SizeF sizeTextWithSpaces = graphics.MeasureString(text, font);

            Graphics g = Graphics.FromImage(bitmap);
            int x = (int)sizeTextWithSpaces.Width;
            if (g != null)
            {
                g.Clear(Color.White);
                // The text is placed so that its measured width ends at the bitmap's right edge,
                // and moved up by half the font height so the single pixel row cuts through the
                // glyphs.
                g.DrawString(text + "|", font, Brushes.Black, 3332 - x, 0 - font.Height / 2);
                // x starts at the measured width and drops by one for every column scanned,
                // including the first dark one, so the result is the measured width minus the
                // blank margin on the right, minus 1.
                for (int i = 3332 - 1; i >= 0; i--)
                {
                    x--;
                    if (bitmap.GetPixel(i, 0).R != 255)
                        break;
                }
            }

            return x;
        }

        /// <summary>
        /// A width limit this large in practice stops wrapping. GenericTypographic measures without
        /// the extra padding the default format adds, matching how drawWordString draws.
        /// </summary>
        private SizeF getStringDrawSize(string s, Graphics g, Font font) {
            int width = 1000000;
            return g.MeasureString(s, font, width, StringFormat.GenericTypographic);
        }
        

        private string getAddOnText(Word w)
        {
            // Comments go in parentheses and type in brackets, each with a leading space. For
            // Comments "coll." and type "n" this gives " (coll.) [n]"; when both are empty it
            // gives "".
            return ((!String.IsNullOrEmpty(w.Comments) ? " (" + w.Comments + ")" : "") + (!String.IsNullOrEmpty(w.type) ? " [" + w.type + "]" : "")).TrimEnd();
        }
        
        /// <summary>
        /// Arrow keys move the selection by one row and scroll to keep it in view. rowIdx is first
        /// clamped to [0, Count-1]; with an empty list it ends up at -1.
        /// </summary>
        protected override void OnPreviewKeyDown(PreviewKeyDownEventArgs e) {
            int rowIdx = selectedRow;
            if (rowIdx < 0) {
                rowIdx = 0;

            }
            if (rowIdx > data.WordListSorted.Count - 1) {
                rowIdx = data.WordListSorted.Count - 1;
            }

            if (e.KeyCode == Keys.Down) {
                // SelectRow ignores an index past the end, so Down on the last row only triggers
                // the scroll check.
                SelectRow(rowIdx + 1);
                // Scrolls when the new row's top would land within one row of the bottom edge
                // after allowing for the horizontal scrollbar. The new offset puts the bottom of
                // the view about two rows below the old selection. The X value is negated because
                // the AutoScrollPosition setter takes positive offsets while the getter returns
                // negative ones.
                if (getRowIdxRelative(rowIdx + 1) * (rowHeight + rowSpacingTopBottom) > Height - (rowHeight + rowSpacingTopBottom) - HorizontalScrollBarHeight) {
                    AutoScrollPosition = new Point(AutoScrollPosition.X * (-1), (rowIdx + 3) * (rowHeight + rowSpacingTopBottom) - Height + HorizontalScrollBarHeight);
                }
            } else if (e.KeyCode == Keys.Up) {
                if (rowIdx > 0) {
                    SelectRow(rowIdx - 1);
                    // A relative index below 1 means the new row is at or above the top edge;
                    // ScrollToCaret then puts the row above the selection at the top.
                    if (getRowIdxRelative(rowIdx - 1) < 1) {
                        ScrollToCaret();
                    }
                }
            }
        }
        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
        }

        /// <summary>
        /// Vertical offset at the last repaint triggered by OnScroll; -1 means none yet.
        /// </summary>
        int yScrollOld = -1;

        /// <summary>
        /// With the left button held it may start a drag; otherwise it records the hovered row and
        /// repaints.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e) {
            base.OnMouseMove(e);

             if (e.Button == MouseButtons.Left) {
                 bool enabledSave = Enabled;

                 // disable, otherwise an exception would be thrown in DoDragDrop ("because of the ModalMessageLoop event")
                 Enabled = false;
                 // A drag starts only while the button press began one, and only when both X and Y
                 // differ from the press point, so a move along one axis doesn't start a drag.
                 if (isDragging && dragStartX != e.X && dragStartY != e.Y) {
                    Word selectedWord = getSelectedWord();
                    
                    if (selectedWord != null)
                    {
                        object dragData;
                        // DragWordObject decides whether the drop target gets the Word itself or
                        // just its text.
                        if (dragWordObject)
                            dragData = selectedWord;
                        else
                            dragData = selectedWord.TextOnly;
                       

                        DoDragDrop(dragData, DragDropEffects.Copy);
                    }
                }

               // Restored whether or not a drag ran, so the control's Enabled state is the same
               // before and after.
               Enabled = enabledSave;
             }
             else {
                 // A view-relative row index; OnPaint compares it with i - rowsFirstVisible. It
                 // uses the pitch from the last paint.
                 rowIdxRelativeHover = e.Y / (rowHeight + rowSpacingTopBottom);
                 this.Invalidate();
             }
        }

        /**
         * Handle clicking on a row. Initiate drag operation.
         * 
         * @param e - MouseEventArgs
         */
        protected override void OnMouseDown(MouseEventArgs e) {
            bool enabledSave = Enabled;

            // disable, otherwise an exception would be thrown in DoDragDrop ("because of the ModalMessageLoop event")
            Enabled = false;
            // Selects the row under the pointer, passing the mouse args so RowSelectionChanged
            // handlers receive them.
            SelectRow(GetRowIdxFromY(e.Y), e);
            Enabled = enabledSave;
            // Only a single click arms dragging, and only with the left button; a right click
            // clears the flag. Double clicks leave it unchanged.
            if (e.Clicks == 1) {
                if (e.Button == MouseButtons.Left) {
                    isDragging = true;
                    dragStartX = e.X;
                    dragStartY = e.Y;
                }
                else {
                    isDragging = false;
                }
                this.Focus();

            }

            base.OnMouseDown(e);
        }

        protected override void OnMouseEnter(EventArgs e) {
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e) {
            // Clears the hover highlight when the pointer leaves the control.
            rowIdxRelativeHover = -1;
            this.Invalidate();
            base.OnMouseLeave(e);
        }

        protected override void OnMouseUp(MouseEventArgs e) {
            isDragging = false;

            // Every mouse release also resets the horizontal scroll to the left edge while keeping
            // the vertical position.
            ScrollLeft();
        }

        protected override void OnScroll(ScrollEventArgs se) {

            int yScrollNew = 0 - this.AutoScrollPosition.Y;

            // Repaints only after the view has moved at least half a row pitch since the last
            // repaint here; with a pitch of 32 that is 16px.
            if (Math.Abs(yScrollNew - yScrollOld) >= (rowHeight + rowSpacingTopBottom) / 2) {
                yScrollOld = yScrollNew;
                this.Invalidate();
            }
            base.OnScroll(se);
        }

        protected override void OnMouseWheel(MouseEventArgs e) {
            this.Invalidate();
            base.OnMouseWheel(e);
        }
        #endregion

        #region " Public Methods "

        /// <summary>
        /// Turns a client y coordinate into an absolute list index. With Y = -96, a pitch of 32 and
        /// y = 45, the result is 45/32 + 3 = 4. The result isn't bounded by the list; SelectRow
        /// checks it.
        /// </summary>
        private int GetRowIdxFromY(int y) {
            int top = AutoScrollPosition.Y;
            int rowsFirstVisible = (0 - top) / (rowHeight + rowSpacingTopBottom) - rowsAddon;

            return (y / (rowHeight + rowSpacingTopBottom)) + rowsFirstVisible;
        }

        /// <summary>
        /// Public selection with no mouse args, so RowSelectionChanged receives null for them.
        /// </summary>
        public void SelectRow(int wordIdx)
        {
            SelectRow(wordIdx, null);
        }

        /// <summary>
        /// Clears both the selected row and the highlighted prefix.
        /// </summary>
        public void DeselectRow()
        {
            selectedRow = -1;
            selectWordPart = "";
            this.Invalidate();
        }

        /// <summary>
        /// Clears the selection only if rowIdx is the selected row, and repaints either way.
        /// </summary>
        private void DeselectRow(int rowIdx)
        {
            if (selectedRow == rowIdx)
            {
                selectedRow = -1;
            }
            this.Invalidate();
        }

        private void SelectRow(int wordIdx, MouseEventArgs e, Graphics g = null)
        {
            // Does nothing when the index is already selected or outside the list; only a real
            // change clears the highlighted prefix and raises the event. The control repaints in
            // every case.
            if (selectedRow != wordIdx && wordIdx > -1 && wordIdx < data.WordListSorted.Count)
            {
                selectWordPart = "";
                selectedRow = wordIdx;

                OnRowSelectionChanged(e, data.WordListSorted[wordIdx]);
            }
            this.Invalidate();
        }

        /// <summary>
        /// True when nothing is selected or the selected entry isn't a translation.
        /// </summary>
        public bool MainIsSelected
        {
            get
            {
                bool value = true;

                Word w = getSelectedWord();
                if (w != null)
                {
                    value = !w.IsTranslation;
                }

                return value;
            }
        }

        /// <summary>
        /// True only when a selected entry exists and is a translation.
        /// </summary>
        public bool SingleTranslationIsSelected
        {
            get
            {
                bool value = false;

                Word w = getSelectedWord();
                if (w != null)
                {
                    value = w.IsTranslation;
                }

                return value;
            }
        }

        /// <summary>
        /// Empties the shared list and the selection. clear(bool) below keeps selectedRow instead.
        /// </summary>
        public void clear()
        {
            data.WordListSorted.Clear();
            selectedRow = -1;
            this.Invalidate();
        }

        /// <summary>
        /// Routed through the interface to the removal of the selected word and its translations.
        /// </summary>
        void IWordList.checkEndOfPage()
        {
            removeSelectedWord();
        }

        public void removeSelectedWord()
        {
            // Removes the selected entry and keeps the index that removeWord returns.
            int selectedWordIndex = data.removeWord(getSelectedWord(), false);

            // Each further call removes whatever getSelectedWord returns, which is the entry now
            // at selectedRow. The loop ends when the list runs out at that index or a
            // non-translation entry is found there.
            while (data.WordListSorted.Count > selectedWordIndex && data.WordListSorted[selectedWordIndex].IsTranslation)
            {
                data.removeWord(getSelectedWord(), false);
            }
        }

        /// <summary>
        /// Replaces the data with a fresh WordListData. If creation throws, the message is shown
        /// and the previous data stays; from the constructor that means null.
        /// </summary>
        public void InitData() {
			try				
			{
                    // Same creation as the explicit Data setter, but without raising DataChanging.
                    data = new WordListData();
			}
			catch (Exception exp)
			{
                    System.Windows.Forms.MessageBox.Show(exp.Message);
			}
        }

        public void ScrollUp(int rows)
        {
            // Scrolls up by whole rows, stopping at the top. From offset 100 with a pitch of 32,
            // ScrollUp(2) gives 100 - 64 = 36; ScrollUp(4) would give -28, so 0 is used.
            int value = AutoScrollPosition.Y * (-1) - rows * (rowHeight + rowSpacingTopBottom);
            AutoScrollPosition = new Point(AutoScrollPosition.X * (-1), value < 0 ? 0 : value);
        }

        void IWordList.scrollToTop() {
            scrollToTop();
        }

        public void scrollToTop() {
            AutoScrollPosition = new Point(0, 0);
            Invalidate();
        }

        public void scrollToBottom() {
            // Asks for an offset equal to the full content height; the horizontal offset is reset
            // to 0.
            AutoScrollPosition = new Point(0, AutoScrollMinSize.Height);
            Invalidate();
        }


        public void ScrollLeft()
        {
            // Keeps the vertical offset (negated back to a positive value) and sets the horizontal
            // offset to 0.
            AutoScrollPosition = new Point(0, AutoScrollPosition.Y * (-1));
        }

        #region " Getter & Setter "


        bool IWordList.DragWordObject {
            get { return DragWordObject; }
            set { DragWordObject = value; }
        }
        public bool DragWordObject {
            get { return dragWordObject; }
            set { dragWordObject = value; }
        }

        public bool AutoWordSelection {
            get { return autoWordSelection; }
            set { autoWordSelection = value; }
        }

        public bool ReadOnly2 {
            get { return readOnly2; }
            set { readOnly2 = value; }
        }

        public bool WordWrap {
            get { return wordWrap; }
            set { wordWrap = value; }
        }

        /// <summary>
        /// Sets the scroll offset to (x, y) and repaints; it doesn't change selectedRow.
        /// </summary>
        public void Select(int x, int y)
        {
            this.AutoScrollPosition = new Point(x, y);
            this.Invalidate();
        }

        /// <summary>
        /// Empties the list but leaves selectedRow as is; getSelectedWord later resets it to -1
        /// once it is out of range. Refresh repaints at once when reprint is true.
        /// </summary>
        public void clear(bool reprint) {
            data.WordListSorted.Clear();
            if (reprint) {
                Refresh();
            }
        }
        public bool CheckSelectionChanged {
            get { return checkSelectionChanged; }
            set { checkSelectionChanged = value; }
        }

        public int getRowIndex() {
            return selectedRow;
        }

        /// <summary>
        /// Saves the current selected row in selectedRowOld.
        /// </summary>
        public void calculateWordIndex() {
            selectedRowOld = getRowIndex();
        }

        /// <summary>
        /// Returns the selected entry, or null. As a side effect it clears a selection that now
        /// points past the end of the list, for example after the list has shrunk.
        /// </summary>
        public Word getSelectedWord()
        {
            Word w = null;

            if (selectedRow > -1)
            {
                if (data.WordListSorted.Count > selectedRow)
                {
                    w = data.WordListSorted[selectedRow];
                }
                else
                {
                    selectedRow = -1;
                }
            }

            return w;
        }

        public new void Focus() {
            base.Focus();
        }


        bool IWordList.IsDragging {
            get { return IsDragging; }
            set { IsDragging = value; }
        }
        /// <summary>
        /// Hides the base member so the interface and callers read and set this control's own drag
        /// flag.
        /// </summary>
        public new bool IsDragging {
            get { return isDragging; }
            set { isDragging = value; }
        }

        public bool LastSelectionMadeByUser {
            get { return lastSelectionMadeByUser; }
            set { lastSelectionMadeByUser = value; }
        }

        public string LastSearchedText {
            get { return lastSearchedText; }
            set { lastSearchedText = value; }
        }

        /// <summary>
        /// Listeners get DataChanging before the swap. selectedRow and scroll position are kept, so
        /// they may refer to rows of the old list until changed.
        /// </summary>
        public IWordListData Data {
            get { return data; }
            set {
                if (DataChanging != null) {
                    DataChanging();
                }

                if (data != null) {
                    data = null;
                }
                data = value;
            }
        }

        #endregion

        #endregion

        #region " Events "

        /// <summary>
        /// Puts the row above the selection at the top of the view, or row 0 if the first row is
        /// selected. Selected row 5 with a pitch of 32 gives a vertical offset of 4 * 32 = 128.
        /// </summary>
        public void ScrollToCaret()
        {
            if (selectedRow > -1)
            {
                ScrollToWord(selectedRow-1>-1?selectedRow-1:0);
            }
        }

        public void ScrollToWord(int idx)
        {
            if (idx > -1)
            {
                // Also resets the horizontal scroll to 0. The pitch comes from the last paint.
                AutoScrollPosition = new Point(0, idx * (rowHeight + rowSpacingTopBottom));
                this.Invalidate();
            }
        }

        System.Windows.Forms.Control IWordList.Parent {
            get { return Parent; }
        }

        #endregion

        #region " Copied From Data "

        /// <summary>
        /// Records the word's text as the last searched text and inserts it; it doesn't repaint.
        /// </summary>
        public void InsertWordAt(Word w, int idx)
        {
            lastSearchedText = w.TextOnly;
            data.WordListSorted.Insert(idx, w);
        }

        #endregion

        #region " JaltaDexPanel "

        public override void Refresh()
        {
            base.Refresh();
        }

        public void ReprintText()
        {
            this.Invalidate();
        }

        /// <summary>
        /// Selects the row and highlights the start of its text, as long as the matched length
        /// measured by the regex from getIgnoreStringRegex fits.
        /// </summary>
        public void SelectWordPart(int wordIdx, string str)
        {
            if (Data.WordListSorted.Count - 1 >= wordIdx)
            {
                SelectRow(wordIdx);
                string part;
                int start = 0, length = 0;

                // Only the first match counts, and only its trimmed length is used.
                MatchCollection matches = Utilities.WordTextString.getIgnoreStringRegex(str).Matches(Data.WordListSorted[wordIdx].TextOnly);
                if (matches.Count > 0)
                {
                    length = matches[0].Value.Trim().Length;
                }
                else
                {
                    length = 0;
                }
                // The highlighted part always starts at position 0. For the text "Haus" and a
                // first match "Ha" the part is "Ha"; with no match it is empty, so nothing is
                // highlighted.
                part = Data.WordListSorted[wordIdx].TextOnly.Substring(start, length);

                // Set after SelectRow, which clears the prefix when the row changes, so this value
                // takes effect at the next paint.
                selectWordPart = part;
            }
        }

        #endregion

        #region " JaltaDexHelpers "

		/// <summary>
		/// Converts an absolute list index to a row relative to the top of the view, using the same
		/// rule as OnPaint. Returns -1 for an index past the end.
		/// </summary>
		private int getRowIdxRelative(int wordIdx) {
            int rowIdxRelative = -1;

            if (wordIdx < data.WordListSorted.Count) {
                int rowsFirstVisible = (0 - AutoScrollPosition.Y) / (rowHeight + rowSpacingTopBottom) - rowsAddon;
                rowIdxRelative = wordIdx - rowsFirstVisible;
            }
            return rowIdxRelative;
        }

		/// <summary>
		/// Returns the base blue, or a shifted color if its brightness is within 100 of the
		/// background's.
		/// </summary>
		public static Color getForeColorNotFromDBWithContrast(Color backGround) {
            Color valueForeColor = solidBrushNormalNotFromDB.Color;

            // Blue (0,0,255) has brightness 66. On white (255) the gap is 189, so the blue is
            // kept.
            if (Math.Abs(Brightness(valueForeColor) - Brightness(backGround)) < 100) {
                if (Brightness(backGround) > 128) {
                    // On a light background the color is pushed away from it. On gray
                    // (150,150,150) the gap is 84, and blue is darker, so factor is -100: r and g
                    // clamp to 0, b becomes 155, giving (0,0,155).
                    int factor = (Brightness(valueForeColor) > Brightness(backGround) ? 100 : -100);
                    int r = solidBrushNormalNotFromDB.Color.R + factor;
                    int g = solidBrushNormalNotFromDB.Color.G + factor;
                    int b = solidBrushNormalNotFromDB.Color.B + factor;

                    if (r < 0) r = 0; if (g < 0) g = 0;
                    if (b > 255) b = 255;

                    valueForeColor = Color.FromArgb(r, g, b);
                }
                else {
                    // Dark backgrounds close in brightness get a fixed light blue instead.
                    valueForeColor = Color.FromArgb(100, 200, 255);
                }
            }

            return valueForeColor;
        }
        private static int Brightness(Color c) {
            // Weighted perceived brightness; the weights sum to 1, so the result runs from 0 for
            // black to 255 for white.
            return (int)Math.Sqrt(c.R * c.R * .241 + c.G * c.G * .691 + c.B * c.B *.068);
        }

        #endregion

        #region " JavaListPanel_EventHandlers "


        // raise the RowSelectionChanged event
        private void OnRowSelectionChanged(MouseEventArgs e, Word w) {
            // e is null when the selection came from code rather than a mouse click.
            if (RowSelectionChanged != null) {
                RowSelectionChanged(this, e, w);
            }
        }

        public void Save(string filePath, object fileType)
        {
        }

        public void Print(string title)
        {
        }

        public void UpdateWordAt(Word w, int idx)
        {
        }

        public void RecalcFromData()
        {
        }
        #endregion


        protected override void Dispose( bool disposing )
        {
            // Disposes the designer container only on explicit disposal, then lets the base class
            // release the window.
            if( disposing && (components != null) )
            {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region Component Designer generated code
        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();

            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        }

        #endregion
    }

}
