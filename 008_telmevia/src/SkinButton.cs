/*
 * A Windows Forms button that draws itself and keeps its own hover, press and check state. Mouse
 * enter, leave, down and up move a status (0 idle, 1 hover, 2 pressed) through changebuttonstatus,
 * which picks a target BackColor. The BackColor setter hands that target to Skin.maintransition
 * with SetBackColor as the callback, and OnPaint fills with whatever colour SetBackColor last
 * stored. Clicks pass through handleleftclick or handlerightclick, which detect double clicks from
 * time stamps and then let clickcoreaction update the check state for sticky (1) and group (2)
 * styles before Click or RightClick is raised. OnPaint draws the background, text or image, the
 * focus box, the state square and then CustomPaint handlers.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Threading;
using System.Windows.Forms;

namespace telmevia
{
    public class SkinButton : Button
    {

        private IContainer components;

        public SkinButton()
        {
            InitializeComponent();
            // With UserPaint and AllPaintingInWmPaint the control draws itself entirely in
            // OnPaint; because OnPaintBackground is left empty, OnPaint must cover every pixel,
            // which its first fill does.
            SetStyle(ControlStyles.UserPaint, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint, true);
        }

        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose (bool disposing)
        {
            // The finally block makes sure the base Button is disposed even if disposing the
            // container throws.
            try {
                if (disposing && components != null) {
                    components.Dispose ();
                }
            } finally {
                base.Dispose (disposing);
            }
        }

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent ()
        {
            // UseVisualStyleBackColor is turned off so the Button's visual-style background does
            // not replace the colours painted here.
            SuspendLayout ();
            Cursor = Cursors.Hand;
            Size = new Size (72, 24);
            UseVisualStyleBackColor = false;
            ResumeLayout (false);
        }


        private RightClickEventHandler RightClickEvent;
        public delegate void RightClickEventHandler(object sender, EventArgs e);
        /// <summary>
        /// Lock-free add and remove: read the current delegate, build the combined or reduced one,
        /// and store it with CompareExchange only if the field still holds what was read; if
        /// another thread changed it meanwhile, retry with the value it stored. CustomPaint and
        /// DoubleClick below use the same pattern.
        /// </summary>
        public event RightClickEventHandler RightClick {
            add {
                RightClickEventHandler handler = RightClickEvent;
                RightClickEventHandler eventDelegate;
                do {
                    eventDelegate = handler;
                    RightClickEventHandler value2 = (RightClickEventHandler)Delegate.Combine (eventDelegate, value);
                    handler = Interlocked.CompareExchange (ref RightClickEvent, value2, eventDelegate);
                } while ((object)handler != eventDelegate);
            }
            remove {
                RightClickEventHandler handler = RightClickEvent;
                RightClickEventHandler eventDelegate;
                do {
                    eventDelegate = handler;
                    RightClickEventHandler value2 = (RightClickEventHandler)Delegate.Remove (eventDelegate, value);
                    handler = Interlocked.CompareExchange (ref RightClickEvent, value2, eventDelegate);
                } while ((object)handler != eventDelegate);
            }
        }

        private CustomPaintEventHandler CustomPaintEvent;
        public delegate void CustomPaintEventHandler(SkinButton sender, PaintEventArgs pevent);
        /// <summary>
        /// Handlers run at the end of OnPaint, after all built-in drawing, so they draw on top of
        /// it.
        /// </summary>
        public event CustomPaintEventHandler CustomPaint {
            add {
                CustomPaintEventHandler handler = CustomPaintEvent;
                CustomPaintEventHandler eventDelegate;
                do {
                    eventDelegate = handler;
                    CustomPaintEventHandler value2 = (CustomPaintEventHandler)Delegate.Combine (eventDelegate, value);
                    handler = Interlocked.CompareExchange (ref CustomPaintEvent, value2, eventDelegate);
                } while ((object)handler != eventDelegate);
            }
            remove {
                CustomPaintEventHandler handler = CustomPaintEvent;
                CustomPaintEventHandler eventDelegate;
                do {
                    eventDelegate = handler;
                    CustomPaintEventHandler value2 = (CustomPaintEventHandler)Delegate.Remove (eventDelegate, value);
                    handler = Interlocked.CompareExchange (ref CustomPaintEvent, value2, eventDelegate);
                } while ((object)handler != eventDelegate);
            }
        }

        private DoubleClickEventHandler DoubleClickEvent;
        public delegate void DoubleClickEventHandler(object sender, EventArgs e);
        /// <summary>
        /// Raised by handleleftclick and handlerightclick for a second click of the same button
        /// inside Skin.doubleclicktime, only when AllowDoubleClick is true.
        /// </summary>
        public event DoubleClickEventHandler DoubleClick {
            add {
                DoubleClickEventHandler handler = DoubleClickEvent;
                DoubleClickEventHandler eventDelegate;
                do {
                    eventDelegate = handler;
                    DoubleClickEventHandler value2 = (DoubleClickEventHandler)Delegate.Combine (eventDelegate, value);
                    handler = Interlocked.CompareExchange (ref DoubleClickEvent, value2, eventDelegate);
                } while ((object)handler != eventDelegate);
            }
            remove {
                DoubleClickEventHandler handler = DoubleClickEvent;
                DoubleClickEventHandler eventDelegate;
                do {
                    eventDelegate = handler;
                    DoubleClickEventHandler value2 = (DoubleClickEventHandler)Delegate.Remove (eventDelegate, value);
                    handler = Interlocked.CompareExchange (ref DoubleClickEvent, value2, eventDelegate);
                } while ((object)handler != eventDelegate);
            }
        }


        private int _Index;
        public int Index {
            get { return _Index; }
            set { _Index = value; }
        }

        /// <summary>
        /// When true, OnHandleCreated applies skin colours, changebuttonstatus uses the skin colour
        /// constants instead of grey shifts, disabled text uses a skin colour and a focus box can
        /// be drawn.
        /// </summary>
        private bool _AllowSkin;
        public bool AllowSkin {
            get { return _AllowSkin; }
            set { _AllowSkin = value; }
        }

        /// <summary>
        /// Gates right-click handling in OnMouseUp; when false a right button release only updates
        /// the hover colour.
        /// </summary>
        private bool _AllowRightClick;
        public bool AllowRightClick {
            get { return _AllowRightClick; }
            set {
                _AllowRightClick = value;
            }
        }

        /// <summary>
        /// Only matters for sticky style 1: when the button is already checked by a right click
        /// (CheckStatus -1), another right click leaves it checked instead of toggling it off.
        /// </summary>
        private bool _AllowRightRepeat;
        public bool AllowRightRepeat {
            get { return _AllowRightRepeat; }
            set { _AllowRightRepeat = value; }
        }

        private bool _AllowDoubleClick;
        public bool AllowDoubleClick {
            get { return _AllowDoubleClick; }
            set { _AllowDoubleClick = value; }
        }

        /// <summary>
        /// Trims text that does not fit to a single line ending in an ellipsis, instead of letting
        /// it wrap.
        /// </summary>
        private bool _AllowEllipsis;
        public bool AllowEllipsis {
            get { return _AllowEllipsis; }
            set { _AllowEllipsis = value; }
        }

        /// <summary>
        /// Drawn in place of Image while CheckStatus is -1, which clickcoreaction sets when a right
        /// click checks the button.
        /// </summary>
        private Image _ImageOff;
        public Image ImageOff {
            get { return _ImageOff; }
            set { _ImageOff = value; }
        }

        /// <summary>
        /// While true, changebuttonstatus ignores every request, so buttoncorestatus and the
        /// current colour stay as they are, and no focus box is drawn.
        /// </summary>
        private bool _Frozen;
        public bool Frozen {
            get { return _Frozen; }
            set { _Frozen = value; }
        }

        private Image disabledimageproperty;
        public Image DisabledImage {
            get { return disabledimageproperty; }
            set {
                disabledimageproperty = value;
                Refresh ();
            }
        }

        private Image hoverimageproperty;
        public Image HoverImage {
            get { return hoverimageproperty; }
            set {
                hoverimageproperty = value;
                Refresh ();
            }
        }

        /// <summary>
        /// Shrinks the image square by this many units (scaled by Skin.monitordpiyfactor) on each
        /// side; see the image sizing in OnPaint.
        /// </summary>
        private int imagedeflateproperty;
        public int ImageDeflate {
            get { return imagedeflateproperty; }
            set {
                imagedeflateproperty = value;
                Refresh ();
            }
        }

        /// <summary>
        /// Setting 0 clears the check state directly and only repaints, without changebuttonstatus,
        /// so a checked colour already shown stays until the next mouse status change recolours the
        /// button.
        /// </summary>
        private int checkboxstyleproperty;
        public int CheckBoxStyle {
            get { return checkboxstyleproperty; }
            set {
                checkboxstyleproperty = value;
                if (checkboxstyleproperty == 0) {
                    checkedproperty = false;
                    checkstatusproperty = 0;
                }
                Refresh ();
            }
        }

        private bool checkedproperty;
        /// <summary>
        /// Acts only on a real change; it sets CheckStatus to 1 or 0 and forces changebuttonstatus
        /// to recolour for the current hover status.
        /// </summary>
        public bool Checked {
            get { return checkedproperty; }
            set {
                if (value != checkedproperty) {
                    checkedproperty = value;
                    checkstatusproperty = value ? 1 : 0;
                    changebuttonstatus (buttoncorestatus, true);
                }
            }
        }

        private int checkstatusproperty;
        /// <summary>
        /// Any nonzero value counts as checked; -1 is the value a checking right click stores, and
        /// it makes OnPaint show ImageOff.
        /// </summary>
        public int CheckStatus {
            get { return checkstatusproperty; }
            set {
                if (value != checkstatusproperty) {
                    checkedproperty = value != 0;
                    checkstatusproperty = value;
                    changebuttonstatus (buttoncorestatus, true);
                }
            }
        }
        /// <summary>
        /// 0 idle, 1 hover, 2 pressed; written only by changebuttonstatus. Time stamps below are
        /// ticks of the last single click, reset to 0 after a double click so a third click starts
        /// a new pair.
        /// </summary>
        private int buttoncorestatus;
        private long lastleftclicktime;
        private long lastrightclicktime;

        /// <summary>
        /// backcolorproperty is the target colour, backcolortransition the colour OnPaint actually
        /// fills with; backcolortransitionid is read and updated by reference in each transition
        /// call.
        /// </summary>
        private Color backcolorproperty = Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR;
        private Color backcolortransition = Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR;
        private long backcolortransitionid;


        /// <summary>
        /// The getter returns the target, not the colour currently drawn, and the base Control back
        /// colour is never set here.
        /// </summary>
        public override Color BackColor {
            get { return backcolorproperty; }
            set {
                backcolorproperty = value;
                Skin.maintransition.RunColorTransition (ref backcolortransitionid, this, backcolortransition, backcolorproperty, SetBackColor);
            }
        }

        private Color defaultbackcolorproperty = Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR;
        /// <summary>
        /// Sets target and displayed colour at once, without a transition or repaint. It is the
        /// idle unchecked colour changebuttonstatus returns to and the base of every grey shift.
        /// </summary>
        public Color DefaultBackColor {
            get { return defaultbackcolorproperty; }
            set {
                defaultbackcolorproperty = value;
                backcolorproperty = value;
                backcolortransition = value;
            }
        }

        /// <summary>
        /// Callback for the colour transition; each call repaints at once so every colour it passes
        /// is shown.
        /// </summary>
        public void SetBackColor (Color color)
        {
            backcolortransition = color;
            Refresh ();
        }


        /// <summary>
        /// Index 0 is drawn while unchecked and index 1 while checked; an empty colour in either
        /// slot draws no square.
        /// </summary>
        private Color[] statecolors;

        public void SetStateColors (params Color[] colors)
        {
            statecolors = colors;
            Refresh ();
        }

        public void SetStatusColors (Color[] colors)
        {
            SetStateColors (colors);
        }

        /// <summary>
        /// Kept for the designers; the painting does not depend on them.
        /// </summary>
        public int PixelAlign { get; set; }
        public bool CustomDesign { get; set; }

        // The designers set CheckBoxStyle (0 plain, 1 sticky, 2 group), CheckStatus (0 or 1) and
        // PixelAlign through these names.
        public enum CheckBoxStyleEnum { None }
        public enum CheckStyles { None = 0, Normal = 0, Toggle = 1, Radio = 2 }
        public enum CheckBoxStyles { NoCheckBox = 0, Standard = 0, NONE = 0, CheckBox = 1, STICKY = 1, GROUP = 2 }
        public enum CheckStyle { Disabled = 0, Triple = 1 }
        public enum SkinCheckBoxStyle { None, CheckBox = 0, stNoCheckBox = 0 }
        public enum BoxStyles { None }
        public enum Styles { PushButton }
        public enum enumCheckBoxStyle { Button = 0, NoCheckBox = 0, CheckBox = 1, RadioButton = 2 }
        public enum CheckStates { Unchecked = 0, Checked = 1 }
        public enum CheckStatuses { None = 0, Unchecked = 0, NORMAL = 0, CHECKED = 1 }
        public enum SkinCheckStatus { None, Unchecked = 0, stUnchecked = 0 }
        public enum Status { Normal }
        public enum Alignment { Left, Center, Middle, Right, ByCenter }
        public enum PIXELALIGNSCALE { NONE, NOTSET }
        public enum PixelAlignments { None }
        public enum SkinPixelAlign { None, NonAligned }
        public enum PixelAligns { Icon }


        /// <summary>
        /// For style 0 Click is raised directly, skipping double-click timing and check logic. For
        /// styles 1 and 2 the click is treated as a left click by clickcoreaction; if accepted, the
        /// button is recoloured and a left MouseDown at (0,0) and then Click are raised through the
        /// base handlers, so the pressed colour is not applied. A checked style 2 button raises
        /// nothing.
        /// </summary>
        public void PerformClick ()
        {
            if (checkboxstyleproperty == 0) {
                base.OnClick (new EventArgs ());
            } else if (clickcoreaction (1)) {
                changebuttonstatus (buttoncorestatus, true);
                base.OnMouseDown (new MouseEventArgs (MouseButtons.Left, 1, 0, 0, 0));
                base.OnClick (new EventArgs ());
            }
        }


        /// <summary>
        /// Texts treated like image or empty buttons: drawn as a rounded shape over the parent
        /// colour and never given a focus box.
        /// </summary>
        private List<string> flatlist = new List<string>() { "...", "+", "-" };
        /// <summary>
        /// When set, replaces Parent.BackColor as the colour painted around the rounded shape.
        /// </summary>
        private Color? parentbackcolor;

        public void ForceParentBackColor (Color color)
        {
            parentbackcolor = color;
        }


        /// <summary>
        /// Skin colours are applied once the handle exists; the DefaultBackColor setter also sets
        /// the displayed colour, so the first paint already uses it.
        /// </summary>
        protected override void OnHandleCreated (EventArgs e)
        {
            base.OnHandleCreated (e);
            if (_AllowSkin) {
                DefaultBackColor = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN;
                ForeColor = Skin.KNOWNCOLORS.SKINTEXTHIGHCOLOR;
            }
        }

        protected override void OnPaint (PaintEventArgs pevent)
        {
            Rectangle backrect;
            SolidBrush backcolorbrush, parentcolorbrush;
            GraphicsPath graphicspath;
            Rectangle textrectf;
            SolidBrush textcolorbrush;
            StringFormat stringformat;
            Rectangle imagerect;
            Image displayimage;
            Pen rectpen;
            int x, y;
            Rectangle buttonstaterect;
            Color buttonstatecolor;
            SolidBrush buttonstatebrush;

            backrect = new Rectangle ();
            backrect.Width = Width;
            backrect.Height = Height;
            backcolorbrush = new SolidBrush (backcolortransition);
            // A plain full rectangle is used only for a text button whose text is not empty and
            // not in flatlist; otherwise the parent colour is painted first and a rounded path,
            // built with 8 as its corner argument, is filled on top so the corners show the
            // parent.
            if (!(Image != null || Text == "" || flatlist.IndexOf (Text) > -1)) {
                pevent.Graphics.FillRectangle (backcolorbrush, backrect);
            } else {
                parentcolorbrush = new SolidBrush (parentbackcolor ?? Parent.BackColor);
                pevent.Graphics.FillRectangle (parentcolorbrush, backrect);
                pevent.Graphics.SmoothingMode = SmoothingMode.HighQuality;
                graphicspath = Skin.CreateRoundedRectangle (backrect, 8);
                pevent.Graphics.FillPath (backcolorbrush, graphicspath);
                graphicspath.Dispose ();
                parentcolorbrush.Dispose ();
            }
            backcolorbrush.Dispose ();

            if (Image == null) {
                if (Enabled) {
                    textcolorbrush = new SolidBrush (ForeColor);
                } else {
                    textcolorbrush = new SolidBrush (_AllowSkin ? Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH : Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR);
                }
                // The text rectangle is the whole client area, so centred alignment centres the
                // text on the button.
                textrectf = new Rectangle ();
                textrectf.Width = Width;
                textrectf.Height = Height;
                stringformat = new StringFormat () {
                    Alignment = StringAlignment.Center,
                    LineAlignment = StringAlignment.Center
                };
                if (_AllowEllipsis) {
                    stringformat.Trimming = StringTrimming.EllipsisCharacter;
                    stringformat.FormatFlags = stringformat.FormatFlags | StringFormatFlags.NoWrap;
                }
                pevent.Graphics.DrawString (Text, Font, textcolorbrush, textrectf, stringformat);
                textcolorbrush.Dispose ();
                stringformat.Dispose ();
            } else {
                pevent.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
                imagerect = new Rectangle ();
                // Worked example with Height 24 and ImageDeflate 0: at factor 1.0 the square is
                // 24-6=18 wide at Y=3; at factor 1.5 it is 24-9=15 wide and Y is
                // Math.Round(4.5)=4, because Math.Round rounds halves to even, leaving 4 units
                // above and 5 below.
                imagerect.Height = Height - (int)Math.Round ((6 + 2 * imagedeflateproperty) * Skin.monitordpiyfactor);
                imagerect.Width = imagerect.Height;
                imagerect.Y = (int)Math.Round ((3 + imagedeflateproperty) * Skin.monitordpiyfactor);
                // Centred horizontally: with Width 72 and a 15 wide square, (72-15)/2.0 is 28.5,
                // which rounds to 28.
                imagerect.X = (int)Math.Round ((Width - imagerect.Width) / 2.0);
                displayimage = Image;
                // Later checks override earlier ones: the hover image beats the disabled image,
                // which beats ImageOff, which beats Image. The hover image is used while hovered
                // or pressed.
                if (checkstatusproperty == -1 && _ImageOff != null) {
                    displayimage = _ImageOff;
                }
                if (!Enabled && disabledimageproperty != null) {
                    displayimage = disabledimageproperty;
                }
                if (buttoncorestatus > 0 && hoverimageproperty != null) {
                    displayimage = hoverimageproperty;
                }
                pevent.Graphics.DrawImage (displayimage, imagerect);
            }

            // The dotted box is inset by Height/8 on every side; DrawRectangle covers width+1
            // pixels, hence the -1. With 72x24: inset 3, rectangle 65x17 from (3,3), ending at 68
            // and 20, leaving 3 pixels on the right and bottom.
            if (_AllowSkin && Focused && !(Image != null || Text == "" || flatlist.IndexOf (Text) > -1) && !_Frozen) {
                rectpen = new Pen (Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR) {
                    DashStyle = DashStyle.Dot
                };
                x = (int)Math.Round (Height / 8.0);
                y = (int)Math.Round (Height / 8.0);
                pevent.Graphics.DrawRectangle (rectpen, x, y, Width - 2 * x - 1, Height - 2 * y - 1);
                rectpen.Dispose ();
            }

            if (statecolors != null) {
                pevent.Graphics.SmoothingMode = SmoothingMode.HighSpeed;
                // A 4x4 square at (4,4), both scaled by the DPI factors, marks the check state.
                buttonstaterect = new Rectangle ((int)Math.Round (4f * Skin.monitordpixfactor), (int)Math.Round (4f * Skin.monitordpiyfactor), (int)Math.Round (4f * Skin.monitordpixfactor), (int)Math.Round (4f * Skin.monitordpiyfactor));
                buttonstatecolor = (checkedproperty == false) ? statecolors[0] : statecolors[1];
                if (!buttonstatecolor.IsEmpty) {
                    buttonstatebrush = new SolidBrush (buttonstatecolor);
                    pevent.Graphics.FillRectangle (buttonstatebrush, buttonstaterect);
                    buttonstatebrush.Dispose ();
                }
            }

            // Smoothing is reset so CustomPaint handlers always start from HighSpeed, whichever
            // branch ran above.
            pevent.Graphics.SmoothingMode = SmoothingMode.HighSpeed;
            if (CustomPaintEvent != null) {
                CustomPaintEvent (this, pevent);
            }
        }


        protected override void OnPaintBackground (PaintEventArgs pevent)
        {
            // Do nothing
        }


        protected override void OnMouseEnter (EventArgs e)
        {
            base.OnMouseEnter (e);
            // Hover status; the recolour happens only if the status differs and the button is not
            // frozen.
            changebuttonstatus (1, false);
        }

        protected override void OnMouseLeave (EventArgs e)
        {
            base.OnMouseLeave (e);
            changebuttonstatus (0, false);
        }

        protected override void OnMouseDown (MouseEventArgs mevent)
        {
            base.OnMouseDown (mevent);
            // Any mouse button sets the pressed status.
            changebuttonstatus (2, false);
        }

        protected override void OnMouseUp (MouseEventArgs mevent)
        {
            int thestate;
            base.OnMouseUp (mevent);
            // Releasing goes back to hover, unless MouseLeave already set idle while the button
            // was held, in which case it stays idle.
            thestate = 1;
            if (buttoncorestatus == 0) {
                thestate = 0;
            }
            changebuttonstatus (thestate, false);
            if (_AllowRightClick && mevent.Button == MouseButtons.Right) {
                // A right click counts only when released inside the client area; left clicks
                // arrive instead through OnClick, raised by the base Button.
                if (ClientRectangle.Contains (mevent.Location)) {
                    handlerightclick ();
                }
            }
        }

        protected override void OnClick (EventArgs e)
        {
            // Every Click the base Button raises, including from the keyboard, passes through the
            // double-click and check logic before Click handlers run.
            handleleftclick (e);
        }



        /// <summary>
        /// button is 1 for a left click and -1 for a right click; the result tells the caller
        /// whether to raise Click or RightClick. Style 0 changes nothing and returns true. Style 1
        /// example: unchecked, right click gives checked with status -1; a later left click toggles
        /// it to unchecked with status 0.
        /// </summary>
        private bool clickcoreaction(int button)
        {
            if (checkboxstyleproperty == 1) {
                if (!_AllowRightRepeat || checkstatusproperty != -1 || button != -1) {
                    checkedproperty = !checkedproperty;
                }
                if (checkedproperty) {
                    checkstatusproperty = button;
                } else {
                    checkstatusproperty = 0;
                }
            }
            // Style 2 is one-way: once checked, further clicks return false, so no Click or
            // RightClick is raised until Checked or CheckStatus is cleared in code, or until
            // another style 2 button of the same parent (its group) is checked.
            if (checkboxstyleproperty == 2) {
                if (checkedproperty) {
                    return false;
                } else {
                    checkedproperty = !checkedproperty;
                    checkstatusproperty = button;
                    if (Parent != null) {
                        // The group is the other style 2 SkinButtons with the same parent;
                        // clearing them through Checked also recolours them.
                        foreach (Control control in Parent.Controls) {
                            SkinButton other = control as SkinButton;
                            if (other != null && other != this && other.checkboxstyleproperty == 2) {
                                other.Checked = false;
                            }
                        }
                    }
                }
            }
            return true;
        }


        /// <summary>
        /// status is stored even when the colour is not changed; with a hover image set, only that
        /// image marks hover and press. forcerepaint recolours after a check change even when
        /// status is unchanged.
        /// </summary>
        private void changebuttonstatus(int status, bool forcerepaint)
        {
            if (forcerepaint || buttoncorestatus != status) {
                if (!_Frozen) {
                    buttoncorestatus = status;
                    if (hoverimageproperty == null) {
                        switch (buttoncorestatus) {
                            case 0:
                                if (!checkedproperty) {
                                    BackColor = defaultbackcolorproperty;
                                } else {
                                    // Without skin, colours are greys derived from
                                    // DefaultBackColor's red channel: idle checked +25, hover +15
                                    // or +40 when checked, pressed +15. With R=60 these give 85,
                                    // 75, 100 and 75.
                                    BackColor = (AllowSkin) ? Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNPRESSED : shiftgreycolor (defaultbackcolorproperty, 25);
                                }
                                break;
                            case 1:
                                if (!checkedproperty) {
                                    BackColor = (_AllowSkin) ? Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHOVER : shiftgreycolor(defaultbackcolorproperty, 15);
                                } else {
                                    BackColor = (_AllowSkin) ? Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHOVER : shiftgreycolor(defaultbackcolorproperty, 40);
                                }
                                break;
                            case 2:
                                BackColor = (_AllowSkin) ? Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNPRESSED : shiftgreycolor(defaultbackcolorproperty, 15);
                                break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Ticks since the last single click are compared with Skin.doubleclicktime in the same
        /// units. A second click inside that window raises only DoubleClick, so the check state is
        /// toggled by the first click alone.
        /// </summary>
        private void handleleftclick(EventArgs e)
        {
            long nowtime;
            if (_AllowDoubleClick) {
                nowtime = DateAndTime.Now.Ticks;
                if (nowtime - lastleftclicktime < Skin.doubleclicktime) {
                    lastleftclicktime = 0;
                    DoubleClickEventHandler handler = DoubleClickEvent;
                    if (handler != null)
                        handler(this, e);
                } else {
                    lastleftclicktime = nowtime;
                    if (clickcoreaction(1)) {
                        base.OnClick(e);
                    }
                }
            } else {
                if (clickcoreaction(1)) {
                    base.OnClick(e);
                }
            }
        }

        /// <summary>
        /// Uses its own time stamp, so a left click followed quickly by a right click is not a
        /// double click. A single right click is passed to clickcoreaction as -1.
        /// </summary>
        private void handlerightclick()
        {
            long nowtime;
            EventArgs e = new EventArgs();
            if (_AllowDoubleClick) {
                nowtime = DateAndTime.Now.Ticks;
                if (nowtime - lastrightclicktime < Skin.doubleclicktime) {
                    lastrightclicktime = 0;
                    DoubleClickEventHandler handler = DoubleClickEvent;
                    if (handler != null)
                        handler(this, e);
                } else {
                    lastrightclicktime = nowtime;
                    if (clickcoreaction(-1)) {
                        RightClickEventHandler handler = RightClickEvent;
                        if (handler != null)
                            handler(this, e);
                    }
                }
            } else {
                if (clickcoreaction(-1)) {
                    RightClickEventHandler handler = RightClickEvent;
                    if (handler != null)
                        handler(this, e);
                }
            }
        }


        /// <summary>
        /// Only the red channel is read and the result is a grey; it is clamped to 0..255, so R=240
        /// with shift 40 gives 255, 255, 255.
        /// </summary>
        private Color shiftgreycolor(Color basecolor, int shift)
        {
            int resgrey;
            resgrey = basecolor.R + shift;
            if (resgrey < 0) {
                resgrey = 0;
            } else if (resgrey > 255) {
                resgrey = 255;
            }
            return Color.FromArgb(resgrey, resgrey, resgrey);
        }


    }
}
