/*
 * Draws its own caption and border on a frameless WinForms form and handles moving, sizing and the
 * caption buttons through its mouse events. applyborder works out the border thickness from the
 * style and the Skin DPI factors, pads the client area and shifts the controls to match.
 * getcaptionbuttons and hittestedges serve both painting and mouse handling, so what is drawn is
 * what responds to clicks. OnMouseDown sets the drag state, OnMouseMove uses it and OnMouseUp
 * clears it. Under Mono, OnLayout and OnLoad walk the control tree to move anchored controls from
 * recorded sizes, and a nested tip window shows text and an optional clickable image.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace telmevia
{
    /// <summary>
    /// The skinned form every screen derives from. It has no system frame: afterinitialize moves
    /// the designed client area inside a drawn caption and border, and the form is moved, sized,
    /// minimized, maximized and closed from that caption. FormStyle.NONE keeps the system frame
    /// and draws nothing.
    /// </summary>
    public class fSkin : Form
    {
        /// <summary>
        /// NONE and Capture draw no border (applyborder gives both zero thickness), SingleThin
        /// draws a one pixel side and cannot be sized, and the other styles get a sizable border.
        /// </summary>
        public enum FormStyle { NONE, SingleThin, Sizable, Full, ActiveInvisible, Capture, Fullscreen }
        /// <summary>
        /// Stored as an int in formloadstatus: Loading while base.OnLoad runs, Loaded after it,
        /// Closed once the form has closed.
        /// </summary>
        public enum FormStates { Closed, Loading, Loaded }

        public delegate void ShownEventHandler(fSkin sender);
        /// <summary>
        /// Raised after Form.Shown, with the form itself as the only argument.
        /// </summary>
        public new event ShownEventHandler Shown;

        /// <summary>
        /// The system frame (Size less ClientSize of a NONE form), which the designed MinimumSize
        /// includes; the program measures it at start.
        /// </summary>
        public static Size bordercompensation;

        /// <summary>
        /// Pixel sizes at a DPI factor of 1; applyborder multiplies them by the Skin factors, so a
        /// factor of 1.5 gives a 42 pixel caption and a 6 pixel border.
        /// </summary>
        private const int CAPTIONHEIGHT = 28;
        private const int SIZABLEBORDER = 4;
        /// <summary>
        /// Indices into the array from getcaptionbuttons, and the values held in hoverbutton and
        /// pressedbutton, where -1 means no button.
        /// </summary>
        private const int CLOSEBUTTON = 0, MAXIMIZEBUTTON = 1, MINIMIZEBUTTON = 2;

        /// <summary>
        /// The thickness currently drawn; applyborder moves the layout by the difference from
        /// these, and a top border of zero means no caption, which also turns off caption mouse
        /// handling.
        /// </summary>
        protected int drawskintopborder, drawskinbottomborder, drawskinsideborder;
        /// <summary>
        /// formshownstatus is 1 while Shown runs and 2 after it; formclosingstatus is 1 once
        /// closing starts and goes back to 0 if the close is cancelled.
        /// </summary>
        protected int formloadstatus, formshownstatus, formclosingstatus;

        private FormStyle formstyleproperty = FormStyle.SingleThin;
        private string skintextproperty = "";
        private string skintextcenterproperty = "";
        private Image skiniconproperty;
        /// <summary>
        /// Set by afterinitialize; until then MinimumSize drops the system frame and
        /// UpdateBorderStyle only records the style.
        /// </summary>
        private bool skinapplied;
        private int hoverbutton = -1, pressedbutton = -1;
        /// <summary>
        /// ismaximized is the form's own maximized state, kept apart from WindowState; edgecursor
        /// records that a sizing cursor was set, so the default cursor is restored only once.
        /// </summary>
        private bool dragging, edgecursor, ismaximized;
        private AnchorStyles dragedges;
        private Point dragstart;
        /// <summary>
        /// dragbounds holds the bounds at the press that started a drag, and restorebounds the
        /// bounds before togglemaximize maximized the form.
        /// </summary>
        private Rectangle dragbounds, restorebounds;
        private SkinToolTip tooltip;

        public fSkin()
        {
            // Frameless so the skin can draw its own caption; UpdateBorderStyle gives the system
            // frame back to NONE.
            FormBorderStyle = FormBorderStyle.None;
            // the text colour of the skin's controls, which the labels of a screen take from it
            ForeColor = Color.FromArgb(227, 227, 227);
            // ResizeRedraw repaints the whole border on every resize, not just the newly exposed
            // strip; double buffering keeps the repaint from flickering.
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }

        public FormStyle FormBorderStyle2
        {
            get { return formstyleproperty; }
            // Goes through UpdateBorderStyle, so a change after afterinitialize resizes the form
            // at once.
            set { UpdateBorderStyle(value); }
        }

        /// <summary>
        /// The caption text; empty shows Text and "-" shows none.
        /// </summary>
        public string SkinText
        {
            get { return skintextproperty; }
            // Null is stored as empty, so the paint code can compare with "" and "-".
            set { skintextproperty = value ?? ""; Invalidate(); }
        }

        public string SkinTextCenter
        {
            get { return skintextcenterproperty; }
            // Drawn centred over the whole caption width in the dimmer text brush, on top of the
            // left aligned caption text.
            set { skintextcenterproperty = value ?? ""; Invalidate(); }
        }

        public Image SkinIcon
        {
            get { return skiniconproperty; }
            set { skiniconproperty = value; Invalidate(); }
        }

        /// <summary>
        /// A DPI aware form scales itself; any other is scaled by the DPI factors in
        /// afterinitialize.
        /// </summary>
        public bool IsDPIAware { get; set; }

        /// <summary>
        /// A minimum size the designer sets includes the system frame; it is taken without it, so
        /// that it does not stretch the frameless form, and afterinitialize adds the drawn border.
        /// </summary>
        public override Size MinimumSize
        {
            get { return base.MinimumSize; }
            set
            {
                if (!skinapplied && formstyleproperty != FormStyle.NONE && !value.IsEmpty)
                {
                    // Example: a designed 300 by 200 with a frame of 16 by 39 is kept as 284 by
                    // 161, never below zero; once skinapplied is set, values pass through
                    // unchanged.
                    value = new Size(Math.Max(0, value.Width - bordercompensation.Width), Math.Max(0, value.Height - bordercompensation.Height));
                }
                base.MinimumSize = value;
            }
        }

        /// <summary>
        /// Called by each form after InitializeComponent, when all its controls exist.
        /// </summary>
        public void afterinitialize()
        {
            if (!IsDPIAware && (Skin.monitordpixfactor != 1f || Skin.monitordpiyfactor != 1f))
            {
                // Scaling comes before applyborder, so the drawn border is added to the scaled
                // layout and is not itself scaled again.
                Scale(new SizeF(Skin.monitordpixfactor, Skin.monitordpiyfactor));
            }
            skinapplied = true;
            applyborder();
        }

        /// <summary>
        /// Before afterinitialize the style is only recorded. After it the drawn border changes at
        /// once: the client area and the controls move by the difference and the form grows or
        /// shrinks by it, so the client area keeps its size.
        /// </summary>
        public void UpdateBorderStyle(FormStyle style)
        {
            formstyleproperty = style;
            // NONE gives back a sizable system frame, while every other style stays frameless.
            FormBorderStyle = style == FormStyle.NONE ? FormBorderStyle.Sizable : FormBorderStyle.None;
            if (skinapplied)
            {
                applyborder();
            }
        }

        public void ShowToolTip(int id, Point location, int flag, string header, string subheader, string content, Image image, Action action)
        {
            // One tip window per form, made on first use and made again if it has been disposed.
            if (tooltip == null || tooltip.IsDisposed)
            {
                tooltip = new SkinToolTip();
            }
            tooltip.Open(this, location, header, subheader, content, image, action);
        }

        private bool issizable
        {
            // A maximized form cannot be sized from its edges; maximize stays usable through
            // getcaptionbuttons, which also checks ismaximized.
            get { return formstyleproperty != FormStyle.SingleThin && !ismaximized; }
        }

        private void applyborder()
        {
            int top = 0, side = 0;
            // Caption height and side are scaled separately, by the vertical and horizontal
            // factors.
            if (formstyleproperty != FormStyle.NONE && formstyleproperty != FormStyle.Capture)
            {
                top = (int)Math.Round(CAPTIONHEIGHT * Skin.monitordpiyfactor);
                // SingleThin keeps a one pixel side at any DPI.
                side = formstyleproperty == FormStyle.SingleThin ? 1 : (int)Math.Round(SIZABLEBORDER * Skin.monitordpixfactor);
            }
            // Example: the first call for Sizable at factor 1 gives top 28 and side 4 against
            // zeros, so dx 4, dy 28 and db 4, and the client area grows by 8 in width and 32 in
            // height.
            int dx = side - drawskinsideborder, dy = top - drawskintopborder, db = side - drawskinbottomborder;
            drawskintopborder = top;
            drawskinsideborder = side;
            drawskinbottomborder = side;
            if (dx != 0 || dy != 0 || db != 0)
            {
                // Docked controls follow the padding; the others keep their bounds, moved inside the
                // border after the form has grown, so anchored ones keep their distances.
                SuspendLayout();
                // Children and their bounds are saved first, because growing the client area moves
                // anchored controls; the saved bounds plus the offset undo that move.
                var children = new Control[Controls.Count];
                Controls.CopyTo(children, 0);
                var bounds = Array.ConvertAll(children, c => c.Bounds);
                var minimum = MinimumSize;
                // Cleared so that a thinner border can shrink the form below the old minimum;
                // skinapplied is already set, so the setter subtracts no frame here.
                MinimumSize = Size.Empty;
                Padding = new Padding(side, top, side, side);
                // Width changes by both sides and height by the top and bottom borders.
                ClientSize = new Size(ClientSize.Width + 2 * dx, ClientSize.Height + dy + db);
                for (int i = 0; i < children.Length; i++)
                {
                    if (children[i].Dock == DockStyle.None)
                    {
                        bounds[i].Offset(dx, dy);
                        children[i].Bounds = bounds[i];
                    }
                }
                if (!minimum.IsEmpty)
                {
                    // The old minimum grows by the same amounts as the form, clamped at zero.
                    MinimumSize = new Size(Math.Max(0, minimum.Width + 2 * dx), Math.Max(0, minimum.Height + dy + db));
                }
                ResumeLayout();
            }
            Invalidate();
        }

        /// <summary>
        /// The caption buttons from the right: close, maximize (sizable forms only) and minimize;
        /// an absent one is empty.
        /// </summary>
        private Rectangle[] getcaptionbuttons()
        {
            // Hidden buttons stay as empty rectangles, which Contains never matches and the
            // painter skips.
            var buttons = new Rectangle[3];
            if (drawskintopborder == 0 || !ControlBox)
            {
                return buttons;
            }
            // Each button is 40 pixels wide, scaled, and they are laid out from the right edge
            // inside the side border.
            int width = (int)Math.Round(40 * Skin.monitordpixfactor);
            int right = Width - drawskinsideborder;
            // Example: width 800, side 4 and factor 1 give close at 756, maximize at 716 and
            // minimize at 676; if maximize is hidden, minimize moves to 716.
            bool[] shown = { true, MaximizeBox && (issizable || ismaximized), MinimizeBox };
            for (int i = 0; i < 3; i++)
            {
                if (shown[i])
                {
                    right -= width;
                    // Starting at y 1 leaves the outer outline line of the border uncovered.
                    buttons[i] = new Rectangle(right, 1, width, drawskintopborder - 1);
                }
            }
            return buttons;
        }

        private int hittestbutton(Point location)
        {
            var buttons = getcaptionbuttons();
            for (int i = 0; i < buttons.Length; i++)
            {
                if (buttons[i].Contains(location))
                {
                    return i;
                }
            }
            return -1;
        }

        private AnchorStyles hittestedges(Point location)
        {
            var edges = AnchorStyles.None;
            if (drawskintopborder == 0 || !issizable)
            {
                return edges;
            }
            // The grip is at least 6 scaled pixels, wider than the 4 pixel border, and a corner
            // sets two flags at once.
            int grip = Math.Max(drawskinsideborder, (int)Math.Round(6 * Skin.monitordpixfactor));
            if (location.X < grip) edges |= AnchorStyles.Left;
            if (location.X >= Width - grip) edges |= AnchorStyles.Right;
            if (location.Y < grip) edges |= AnchorStyles.Top;
            if (location.Y >= Height - grip) edges |= AnchorStyles.Bottom;
            return edges;
        }

        private void togglemaximize()
        {
            if (ismaximized)
            {
                // Restoring puts back the bounds saved when the form was maximized.
                ismaximized = false;
                Bounds = restorebounds;
                return;
            }
            // The monitor under the form's centre, or the screen's working area.
            restorebounds = Bounds;
            var centre = new Point(Left + Width / 2, Top + Height / 2);
            var area = Screen.FromPoint(centre).WorkingArea;
            // Any rectangle in Skin.monitorrectangles that holds the centre replaces the working
            // area; if several hold it, the last one wins.
            foreach (var monitor in Skin.monitorrectangles)
            {
                if (monitor.Contains(centre))
                {
                    area = monitor;
                }
            }
            ismaximized = true;
            Bounds = area;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            // Only the left button acts, and only on forms with a drawn caption.
            if (e.Button != MouseButtons.Left || drawskintopborder == 0)
            {
                return;
            }
            // Caption buttons come before edges and caption dragging, so a press on a button never
            // starts a drag.
            pressedbutton = hittestbutton(e.Location);
            if (pressedbutton > -1)
            {
                Invalidate();
                return;
            }
            dragedges = hittestedges(e.Location);
            // A maximized form can be neither dragged by its caption nor sized, since hittestedges
            // finds no edge while it is maximized.
            if (dragedges != AnchorStyles.None || (e.Y < drawskintopborder && !ismaximized))
            {
                dragging = true;
                // Screen coordinates are used so that the delta does not change as the form moves
                // under the cursor.
                dragstart = MousePosition;
                dragbounds = Bounds;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (dragging)
            {
                int dx = MousePosition.X - dragstart.X, dy = MousePosition.Y - dragstart.Y;
                if (dragedges == AnchorStyles.None)
                {
                    // A caption drag moves the form by the full cursor delta from the press.
                    Location = new Point(dragbounds.X + dx, dragbounds.Y + dy);
                    return;
                }
                // Sizing stops at the minimum size, at least the border and caption.
                var bounds = dragbounds;
                int minwidth = Math.Max(MinimumSize.Width, 2 * drawskinsideborder + 1);
                int minheight = Math.Max(MinimumSize.Height, drawskintopborder + drawskinbottomborder + 1);
                // Left and top edges size by the negated delta and then move the position so the
                // opposite edge stays put: X 100 and width 400 with dx 50 give width 350 at X 150,
                // and with a minimum of 380 they give width 380 at X 120.
                if ((dragedges & AnchorStyles.Left) != 0) bounds.Width = Math.Max(minwidth, dragbounds.Width - dx);
                if ((dragedges & AnchorStyles.Right) != 0) bounds.Width = Math.Max(minwidth, dragbounds.Width + dx);
                if ((dragedges & AnchorStyles.Top) != 0) bounds.Height = Math.Max(minheight, dragbounds.Height - dy);
                if ((dragedges & AnchorStyles.Bottom) != 0) bounds.Height = Math.Max(minheight, dragbounds.Height + dy);
                if ((dragedges & AnchorStyles.Left) != 0) bounds.X = dragbounds.Right - bounds.Width;
                if ((dragedges & AnchorStyles.Top) != 0) bounds.Y = dragbounds.Bottom - bounds.Height;
                Bounds = bounds;
                return;
            }
            if (drawskintopborder == 0)
            {
                return;
            }
            // Hover tracking runs only while no drag is in progress.
            int button = hittestbutton(e.Location);
            // Repaints only when the hovered button changes, not on every move.
            if (button != hoverbutton)
            {
                hoverbutton = button;
                Invalidate();
            }
            var edges = hittestedges(e.Location);
            if (edges != AnchorStyles.None)
            {
                bool horizontal = (edges & (AnchorStyles.Left | AnchorStyles.Right)) != 0, vertical = (edges & (AnchorStyles.Top | AnchorStyles.Bottom)) != 0;
                if (horizontal && vertical)
                {
                    // Top left and bottom right take the diagonal cursor that falls to the right;
                    // the other two corners take the rising one.
                    bool falling = edges == (AnchorStyles.Left | AnchorStyles.Top) || edges == (AnchorStyles.Right | AnchorStyles.Bottom);
                    Cursor = falling ? Cursors.SizeNWSE : Cursors.SizeNESW;
                }
                else
                {
                    Cursor = horizontal ? Cursors.SizeWE : Cursors.SizeNS;
                }
                edgecursor = true;
            }
            else if (edgecursor)
            {
                // The default cursor comes back once after the mouse leaves an edge, without
                // overriding cursors set elsewhere on later moves.
                Cursor = Cursors.Default;
                edgecursor = false;
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            // Any release ends a drag, including one that started from an edge.
            dragging = false;
            if (pressedbutton == -1)
            {
                return;
            }
            // A button acts only when released over itself.
            int button = pressedbutton;
            pressedbutton = -1;
            Invalidate();
            // Releasing away from the pressed button cancels it, after clearing the pressed look.
            if (hittestbutton(e.Location) != button)
            {
                return;
            }
            switch (button)
            {
                case CLOSEBUTTON:
                    Close();
                    break;
                case MAXIMIZEBUTTON:
                    togglemaximize();
                    break;
                case MINIMIZEBUTTON:
                    // Minimize uses the system window state, while maximize sets the form's own
                    // bounds through togglemaximize.
                    WindowState = FormWindowState.Minimized;
                    break;
            }
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            // A double click on the caption outside the buttons toggles maximize when the button
            // would be shown.
            if (e.Y < drawskintopborder && hittestbutton(e.Location) == -1 && MaximizeBox && (issizable || ismaximized))
            {
                // The first press of a double click on the caption started a drag, which is ended
                // here so that the toggled bounds are not dragged.
                dragging = false;
                togglemaximize();
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            // Clears the hover look when the mouse leaves the form.
            if (hoverbutton != -1)
            {
                hoverbutton = -1;
                Invalidate();
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            // The border is painted before base.OnPaint, so the form's Paint handlers draw over
            // it.
            if (drawskintopborder > 0)
            {
                paintborder(e.Graphics);
            }
            base.OnPaint(e);
        }

        private void paintborder(Graphics g)
        {
            int top = drawskintopborder, side = drawskinsideborder;
            // Four dark bands frame the client area, and a one pixel outline goes over them,
            // lighter while this form is the active one.
            g.FillRectangle(Skin.skinfacedarkerbrush, 0, 0, Width, top);
            g.FillRectangle(Skin.skinfacedarkerbrush, 0, top, side, Height - top);
            g.FillRectangle(Skin.skinfacedarkerbrush, Width - side, top, side, Height - top);
            g.FillRectangle(Skin.skinfacedarkerbrush, 0, Height - side, Width, side);
            using (var pen = new Pen(ActiveForm == this ? Skin.KNOWNCOLORS.SKINFACELIGHTERCOLOR : Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR))
            {
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
            }
            // The icon is a square 10 scaled pixels smaller than the caption and centred in it; at
            // factor 1 a 28 pixel caption gives an 18 pixel icon at y 5.
            int left = side + (int)Math.Round(6 * Skin.monitordpixfactor);
            if (skiniconproperty != null)
            {
                int iconsize = top - (int)Math.Round(10 * Skin.monitordpiyfactor);
                g.DrawImage(skiniconproperty, new Rectangle(left, (top - iconsize) / 2, iconsize, iconsize));
                left += iconsize + (int)Math.Round(6 * Skin.monitordpixfactor);
            }
            var buttons = getcaptionbuttons();
            // The left text is clipped at the leftmost visible button and trimmed with an
            // ellipsis.
            int right = Width - side;
            foreach (var button in buttons)
            {
                if (!button.IsEmpty) right = Math.Min(right, button.Left);
            }
            using (var format = new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap })
            {
                string text = skintextproperty == "" ? Text : skintextproperty == "-" ? "" : skintextproperty;
                g.DrawString(text, Font, Skin.skintextbrush, new RectangleF(left, 0, Math.Max(0, right - left), top), format);
                if (skintextcenterproperty != "")
                {
                    format.Alignment = StringAlignment.Center;
                    g.DrawString(skintextcenterproperty, Font, Skin.skintextlowbrush, new RectangleF(0, 0, Width, top), format);
                }
            }
            using (var pen = new Pen(Skin.KNOWNCOLORS.SKINTEXTCOLOR, Skin.monitordpixfactor))
            {
                for (int i = 0; i < buttons.Length; i++)
                {
                    var r = buttons[i];
                    if (r.IsEmpty) continue;
                    // The pressed look is chosen before hover, and the close button hovers in its
                    // own brush.
                    if (i == pressedbutton)
                    {
                        g.FillRectangle(Skin.skinfacelightbrush, r);
                    }
                    else if (i == hoverbutton)
                    {
                        g.FillRectangle(i == CLOSEBUTTON ? Skin.skinselectbrushmodern : Skin.skinfacepressbrush, r);
                    }
                    // Glyphs of 10 pixels, scaled, in the middle of the button.
                    int d = (int)Math.Round(10 * Skin.monitordpiyfactor);
                    var glyph = new Rectangle(r.X + (r.Width - d) / 2, r.Y + (r.Height - d) / 2, d, d);
                    switch (i)
                    {
                        case CLOSEBUTTON:
                            g.DrawLine(pen, glyph.Left, glyph.Top, glyph.Right, glyph.Bottom);
                            g.DrawLine(pen, glyph.Left, glyph.Bottom, glyph.Right, glyph.Top);
                            break;
                        case MAXIMIZEBUTTON:
                            g.DrawRectangle(pen, glyph);
                            break;
                        case MINIMIZEBUTTON:
                            g.DrawLine(pen, glyph.Left, glyph.Bottom, glyph.Right, glyph.Bottom);
                            break;
                    }
                }
            }
        }

        protected override void OnActivated(EventArgs e)
        {
            base.OnActivated(e);
            // The outline colour depends on ActiveForm, so activation and deactivation both
            // repaint.
            Invalidate();
        }

        protected override void OnDeactivate(EventArgs e)
        {
            base.OnDeactivate(e);
            Invalidate();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            // The caption may show Text, so a change to it repaints.
            Invalidate();
        }

        // Mono lays out no hidden control: when its parent is resized, an anchored control that is
        // hidden keeps its place, and takes that place as its anchor once its parent's layout is
        // resumed or a control is added to it. Windows moves it with its anchors; under Mono the form
        // moves each control that still stands where it stood by the change of its parent's size
        // since the form's last layout.
        private static readonly bool mono = Type.GetType("Mono.Runtime") != null;
        /// <summary>
        /// Per control: the DisplayRectangle size of each parent and the bounds of each child as of
        /// the last pass.
        /// </summary>
        private readonly Dictionary<Control, Size> laidoutsizes = new Dictionary<Control, Size>();
        private readonly Dictionary<Control, Rectangle> laidoutbounds = new Dictionary<Control, Rectangle>();
        /// <summary>
        /// Setting bounds during a pass starts a new layout, and this flag keeps that layout from
        /// starting a second pass.
        /// </summary>
        private bool anchoring;

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            anchorhidden();
        }

        private void anchorhidden()
        {
            // Does nothing unless running under Mono.
            if (mono && !anchoring)
            {
                anchoring = true;
                anchorhidden(this);
                anchoring = false;
            }
        }

        private void anchorhidden(Control parent)
        {
            Size size = parent.DisplayRectangle.Size, last;
            int dx = 0, dy = 0;
            // A parent seen for the first time gets a delta of zero and only has its size
            // recorded.
            if (laidoutsizes.TryGetValue(parent, out last))
            {
                dx = size.Width - last.Width;
                dy = size.Height - last.Height;
            }
            laidoutsizes[parent] = size;
            foreach (Control child in parent.Controls)
            {
                Rectangle bounds = child.Bounds, before;
                // A child moves only if it is still where the last pass left it. Example: a parent
                // 100 wider moves a child anchored only right from X 500 to 600, and stretches one
                // anchored left and right by 100.
                if ((dx != 0 || dy != 0) && child.Dock == DockStyle.None && laidoutbounds.TryGetValue(child, out before) && before == bounds)
                {
                    if ((child.Anchor & AnchorStyles.Right) != 0)
                    {
                        if ((child.Anchor & AnchorStyles.Left) != 0) bounds.Width += dx; else bounds.X += dx;
                    }
                    if ((child.Anchor & AnchorStyles.Bottom) != 0)
                    {
                        if ((child.Anchor & AnchorStyles.Top) != 0) bounds.Height += dy; else bounds.Y += dy;
                    }
                    child.Bounds = bounds;
                }
                // Bounds are recorded after any move, and the pass goes down into the child's own
                // controls.
                laidoutbounds[child] = child.Bounds;
                anchorhidden(child);
            }
        }

        protected override void OnLoad(EventArgs e)
        {
            // The pass before base.OnLoad records sizes before Load handlers change the layout.
            anchorhidden();
            formloadstatus = (int)FormStates.Loading;
            base.OnLoad(e);
            formloadstatus = (int)FormStates.Loaded;
        }

        protected override void OnShown(EventArgs e)
        {
            formshownstatus = 1;
            base.OnShown(e);
            // The form's own Shown event is raised after the base Shown event, while
            // formshownstatus is still 1.
            Shown?.Invoke(this);
            formshownstatus = 2;
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            formclosingstatus = 1;
            base.OnFormClosing(e);
            // A cancelled close leaves the form open, so the closing flag is cleared.
            if (e.Cancel)
            {
                formclosingstatus = 0;
            }
        }

        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            formloadstatus = (int)FormStates.Closed;
            base.OnFormClosed(e);
        }

        /// <summary>
        /// A tip window beside the mouse: header, subheader and content, and the image, which runs
        /// the action when one is given. It hides once the mouse is neither on it nor near the
        /// point it was shown for.
        /// </summary>
        private class SkinToolTip : Form
        {
            private string header, subheader, content;
            private Image image;
            private Action action;
            private Point anchor;
            private Rectangle imagerect;
            /// <summary>
            /// Every 250 ms the timer checks where the mouse is.
            /// </summary>
            private readonly Timer closetimer = new Timer { Interval = 250 };

            public SkinToolTip()
            {
                FormBorderStyle = FormBorderStyle.None;
                ShowInTaskbar = false;
                StartPosition = FormStartPosition.Manual;
                BackColor = Skin.KNOWNCOLORS.SKINFACEPRESSCOLOR;
                DoubleBuffered = true;
                closetimer.Tick += (sender, e) =>
                {
                    var mouse = MousePosition;
                    var near = new Rectangle(anchor, Size.Empty);
                    // The near area is a square 40 scaled pixels around the anchor in each
                    // direction, 80 by 80 at factor 1.
                    near.Inflate((int)Math.Round(40 * Skin.monitordpixfactor), (int)Math.Round(40 * Skin.monitordpiyfactor));
                    if (!Bounds.Contains(mouse) && !near.Contains(mouse)) Hide();
                };
            }

            /// <summary>
            /// The tip shows without taking focus, so the owner stays the active form and keeps its
            /// active outline.
            /// </summary>
            protected override bool ShowWithoutActivation
            {
                get { return true; }
            }

            public void Open(Form owner, Point location, string header, string subheader, string content, Image image, Action action)
            {
                this.header = header ?? "";
                this.subheader = subheader ?? "";
                this.content = content ?? "";
                this.image = image;
                this.action = action;
                anchor = location;
                Font = owner.Font;
                int pad = (int)Math.Round(8 * Skin.monitordpixfactor);
                Size text;
                using (var g = CreateGraphics())
                using (var bold = new Font(Font, FontStyle.Bold))
                {
                    // The header is measured in bold; subheader and content form one block under
                    // it, so the text is as wide as the wider part and as tall as both.
                    var h = g.MeasureString(this.header, bold).ToSize();
                    var t = g.MeasureString(this.subheader + "\n" + this.content, Font).ToSize();
                    text = new Size(Math.Max(h.Width, t.Width), h.Height + t.Height);
                }
                int side = image == null ? 0 : (int)Math.Round(24 * Skin.monitordpiyfactor);
                imagerect = image == null ? Rectangle.Empty : new Rectangle(pad + text.Width + pad, pad, side, side);
                // Example: text 200 by 50, pad 8 and a 24 pixel image give 200 + 16 + 32 = 248 by
                // max(50, 24) + 16 = 66, placed with its corner at the given point.
                Bounds = new Rectangle(location, new Size(text.Width + 2 * pad + (side > 0 ? side + pad : 0), Math.Max(text.Height, side) + 2 * pad));
                Invalidate();
                // A tip that is already visible is only moved and repainted, and the timer
                // restarts either way.
                if (!Visible) Show(owner);
                closetimer.Start();
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                base.OnPaint(e);
                int pad = (int)Math.Round(8 * Skin.monitordpixfactor);
                using (var bold = new Font(Font, FontStyle.Bold))
                using (var pen = new Pen(Skin.KNOWNCOLORS.SKINFACELIGHTERCOLOR))
                {
                    e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
                    e.Graphics.DrawString(header, bold, Skin.skintextbrush, pad, pad);
                    // Subheader and content start below the measured header height.
                    float y = pad + e.Graphics.MeasureString(header, bold).Height;
                    e.Graphics.DrawString(subheader + "\n" + content, Font, Skin.skintextbrush, pad, y);
                }
                if (image != null) e.Graphics.DrawImage(image, imagerect);
            }

            protected override void OnMouseUp(MouseEventArgs e)
            {
                base.OnMouseUp(e);
                // A release on the image hides the tip before running the action.
                if (action != null && imagerect.Contains(e.Location))
                {
                    Hide();
                    action();
                }
            }

            protected override void OnVisibleChanged(EventArgs e)
            {
                base.OnVisibleChanged(e);
                // The timer stops with the tip hidden, and Open starts it again.
                if (!Visible) closetimer.Stop();
            }
        }
    }
}
