/*
 * Draws a custom check box in place of the standard WinForms painting. Mouse handlers record a
 * hover or pressed state, and OnPaint uses it to pick the box brushes, draws the box through the
 * static DrawCheckBox, and then draws the text to its right. AutoSize is kept in a field of its
 * own, and base auto-sizing is switched off. When AutoSize is true, each text change resizes the
 * control from the measured text. All sizes are scaled by Skin's x and y factors.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;
namespace telmevia
{

/// <summary>
/// SkinCheckBox
/// </summary>
[DesignerGenerated()]
public class SkinCheckBox : System.Windows.Forms.CheckBox
{

    /// <summary>
    /// Side of the check square before scaling. OnPaint and getautosize use it, and DrawCheckBox's
    /// check points fit inside a square of this size.
    /// </summary>
    public const int SQUARESIZE = 14;

    public SkinCheckBox()
    {
        // Base auto-sizing stays off because the overridden AutoSize property and getautosize set
        // the size instead.
        base.AutoSize = false;
        // With UserPaint and AllPaintingInWmPaint set, OnPaint does all the drawing, background
        // included.
        SetStyle(System.Windows.Forms.ControlStyles.UserPaint, true);
        SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, true);
    }

    /// <summary>
    /// Allows skinning
    /// </summary>
    private bool _AllowSkin;
    /// <summary>
    /// Chooses between two brush sets in getcheckbackbrush, getcheckforebrush and the disabled text
    /// brush in OnPaint.
    /// </summary>
    public bool AllowSkin
    {
        get
        {
            return _AllowSkin;
        }
        set
        {
            _AllowSkin = value;
        }
    }


    /// <summary>
    /// Mouse state read by getcheckbackbrush: 0 when idle, 1 when the mouse is over the control, 2
    /// while a button is held down.
    /// </summary>
    private int buttoncorestatus;
    private bool hoveringstatus;
    private bool autosizeproperty;
    private bool ishighlighted;

    /// <summary>
    /// Refresh repaints at once. The highlight fill only shows while the control is enabled.
    /// </summary>
    public void Highlight(bool state)
    {
        ishighlighted = state;
        Refresh();
    }

    protected override void OnMouseEnter(System.EventArgs eventargs)
    {
        base.OnMouseEnter(eventargs);
        buttoncorestatus = 1;
        hoveringstatus = true;
        Invalidate();
    }

    protected override void OnMouseLeave(System.EventArgs eventargs)
    {
        base.OnMouseLeave(eventargs);
        buttoncorestatus = 0;
        hoveringstatus = false;
        Invalidate();
    }

    protected override void OnMouseDown(System.Windows.Forms.MouseEventArgs mevent)
    {
        base.OnMouseDown(mevent);
        buttoncorestatus = 2;
        Invalidate();
    }

    protected override void OnMouseUp(System.Windows.Forms.MouseEventArgs mevent)
    {
        base.OnMouseUp(mevent);
        // Goes back to hover (1) if the mouse is still inside, otherwise to idle (0).
        buttoncorestatus = hoveringstatus ? 1 : 0;
        Invalidate();
    }

    private const int DEFAULTSIZEINT = 16;

    /// <summary>
    /// Stores the value in its own field instead of the base property. Setting it to true calls
    /// OnTextChanged, which applies getautosize right away.
    /// </summary>
    public override bool AutoSize
    {
        get
        {
            return autosizeproperty;
        }
        set
        {
            autosizeproperty = value;
            if (autosizeproperty)
            {
                OnTextChanged(new System.EventArgs());
            }
        }
    }

    private const int SQUARESMALL = 5;
    private const float CHECKPENWIDTH = 2f;

    /// <summary>
    /// Fills the box, outlines it in a colour chosen by enabled, and then marks Checked or
    /// Indeterminate. It is static and uses only its arguments and Skin, so any caller can draw the
    /// same box.
    /// </summary>
    public static void DrawCheckBox(System.Drawing.Graphics g, System.Drawing.Rectangle checkbounds, System.Windows.Forms.CheckState state, bool enabled, System.Drawing.SolidBrush backbrush, System.Drawing.SolidBrush forebrush)
    {
        g.FillRectangle(backbrush, checkbounds);
        if (enabled)
        {
            var pen = new System.Drawing.Pen(Skin.KNOWNCOLORS.SKINFACELIGHTERCOLOR);
            g.DrawRectangle(pen, checkbounds);
            pen.Dispose();
        }
        else
        {
            var pen = new System.Drawing.Pen(Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR);
            g.DrawRectangle(pen, checkbounds);
            pen.Dispose();
        }

        // Anti-aliasing is turned on for the diagonal check strokes. The Indeterminate branch
        // turns it back to default for its square.
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
        switch (state)
        {
            case System.Windows.Forms.CheckState.Checked:
                {
                    var pen = new System.Drawing.Pen(forebrush, CHECKPENWIDTH * Skin.monitordpixfactor);
                    // At a scale factor of 1 the check runs from (1,7) down to (5,11) and up to
                    // (13,3), relative to the box corner.
                    var p1 = new System.Drawing.Point(checkbounds.X + (int)Math.Round(1f * Skin.monitordpixfactor), checkbounds.Y + (int)Math.Round(7f * Skin.monitordpiyfactor));
                    var p2 = new System.Drawing.Point(checkbounds.X + (int)Math.Round(5f * Skin.monitordpixfactor), checkbounds.Y + (int)Math.Round(11f * Skin.monitordpiyfactor));
                    var p3 = new System.Drawing.Point(checkbounds.X + (int)Math.Round(13f * Skin.monitordpixfactor), checkbounds.Y + (int)Math.Round(3f * Skin.monitordpiyfactor));
                    g.DrawLines(pen, new[] { p1, p2, p3 });
                    pen.Dispose();
                    pen = new System.Drawing.Pen(backbrush);
                    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default;
                    // The inner rectangle, inset by 1 pixel, is drawn in the back brush. This
                    // repaints the ring just inside the border and hides any anti-aliased check
                    // pixels that reach into it.
                    var inner = checkbounds;
                    inner.Inflate(-1, -1);
                    g.DrawRectangle(pen, inner);
                    pen.Dispose();
                    break;
                }
            case System.Windows.Forms.CheckState.Indeterminate:
                {
                    g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default;
                    var square = new System.Drawing.Rectangle();
                    square.Width = (int)Math.Round(SQUARESMALL * Skin.monitordpixfactor);
                    square.Height = (int)Math.Round(SQUARESMALL * Skin.monitordpiyfactor);
                    // Centres the small square and then shifts it 1 scaled pixel right and down.
                    // For a 14 pixel box at factor 1: (14-5)/2.0 = 4.5, which Math.Round makes 4,
                    // plus 1 gives an offset of 5.
                    square.X = checkbounds.X + (int)Math.Round((checkbounds.Width - square.Width) / 2.0) + (int)Math.Round(1f * Skin.monitordpixfactor);
                    square.Y = checkbounds.Y + (int)Math.Round((checkbounds.Height - square.Height) / 2.0) + (int)Math.Round(1f * Skin.monitordpiyfactor);
                    g.FillRectangle(forebrush, square);
                    break;
                }
        }
    }

    protected override void OnPaint(System.Windows.Forms.PaintEventArgs pevent)
    {
        var background = new System.Drawing.SolidBrush(BackColor);
        pevent.Graphics.FillRectangle(background, ClientRectangle);
        background.Dispose();
        int left = 0;
        // Centres the box vertically and then moves it up 1 pixel. For Height 20 at factor 1,
        // (20-14)/2 = 3, which becomes 2. For Height 14 the result is 0 and is not reduced. A
        // control shorter than the box gives a negative top.
        var top = (int)Math.Round((Height - (SQUARESIZE * Skin.monitordpiyfactor)) / 2f);
        if (top > 0)
        {
            top -= 1;
        }
        var checkbounds = new System.Drawing.Rectangle(left, top, (int)Math.Round(SQUARESIZE * Skin.monitordpixfactor), (int)Math.Round(SQUARESIZE * Skin.monitordpiyfactor));
        System.Drawing.SolidBrush backbrush = getcheckbackbrush();
        System.Drawing.SolidBrush forebrush = getcheckforebrush();
        DrawCheckBox(pevent.Graphics, checkbounds, CheckState, Enabled, backbrush, forebrush);
        System.Drawing.SolidBrush textbrush = Skin.skintextbrush;
        if (!Enabled)
        {
            // Disabled text uses the same brush choice as the check mark in getcheckforebrush.
            textbrush = _AllowSkin ? Skin.skinselectgreybrush : Skin.skinfacelightbrush;
        }

        var textbounds = new System.Drawing.Rectangle();
        // Text starts 8 scaled pixels after the box. Its Y stays 0 and its height is the full
        // control, so the centre line alignment centres it vertically.
        textbounds.X = checkbounds.Right + (int)Math.Round(8f * Skin.monitordpixfactor);
        textbounds.Width = Width - textbounds.X;
        textbounds.Height = Height;
        // The highlight fill and the darker text are applied only while the control is enabled.
        if (Enabled)
        {
            if (ishighlighted)
            {
                pevent.Graphics.FillRectangle(Skin.skinselectbrushmodernhigh, textbounds);
                textbrush = Skin.skinfacedarkbrush;
            }
        }

        var format = new System.Drawing.StringFormat();
        format.Alignment = System.Drawing.StringAlignment.Near;
        format.LineAlignment = System.Drawing.StringAlignment.Center;
        format.FormatFlags = format.FormatFlags | System.Drawing.StringFormatFlags.NoWrap;
        // NoWrap keeps the text on one line. An ellipsis is added only when AutoEllipsis is set.
        if (AutoEllipsis)
        {
            format.Trimming = System.Drawing.StringTrimming.EllipsisCharacter;
        }

        pevent.Graphics.DrawString(Text, Font, textbrush, textbounds, format);
        format.Dispose();
    }

    /// <summary>
    /// Each text change resizes the control through getautosize while AutoSize is true.
    /// </summary>
    protected override void OnTextChanged(System.EventArgs e)
    {
        base.OnTextChanged(e);
        if (AutoSize)
        {
            Size = getautosize();
        }
    }

    /// <summary>
    /// First picks a base brush from AllowSkin, Enabled and CheckState. Then the hover state
    /// replaces it in both modes, and the pressed state replaces it only when unskinned. Skinned
    /// and pressed keeps the base brush.
    /// </summary>
    private System.Drawing.SolidBrush getcheckbackbrush()
    {
        System.Drawing.SolidBrush result = null;
        if (!_AllowSkin)
        {
            result = Skin.skinfacedarkbrush;
        }
        else
        {
            if (Enabled)
            {
                switch (CheckState)
                {
                    case System.Windows.Forms.CheckState.Unchecked:
                        {
                            result = Skin.skintextbackbrush;
                            break;
                        }
                    case System.Windows.Forms.CheckState.Checked:
                    case System.Windows.Forms.CheckState.Indeterminate:
                        {
                            result = Skin.skinselectbrushmodern;
                            break;
                        }
                }
            }
            else
            {
                result = Skin.skintextbackbrush;
            }
        }

        if (buttoncorestatus == 1)
        {
            if (!_AllowSkin)
            {
                result = Skin.skinfacelighterbrush;
            }
            else
            {
                switch (CheckState)
                {
                    case System.Windows.Forms.CheckState.Unchecked:
                        {
                            result = Skin.skinfacepressbrush;
                            break;
                        }
                    case System.Windows.Forms.CheckState.Checked:
                    case System.Windows.Forms.CheckState.Indeterminate:
                        {
                            result = Skin.skinselectbrushmodernhover;
                            break;
                        }
                }
            }
        }
        else if (buttoncorestatus == 2)
        {
            if (!_AllowSkin)
            {
                result = Skin.skinfacepressbrush;
            }
        }

        return result;
    }

    /// <summary>
    /// Enabled boxes use the normal text brush for the mark. Disabled ones use grey when skinned
    /// and the light face brush when not.
    /// </summary>
    private System.Drawing.SolidBrush getcheckforebrush()
    {
        System.Drawing.SolidBrush result;
        if (Enabled)
        {
            result = Skin.skintextbrush;
        }
        else
        {
            result = _AllowSkin ? Skin.skinselectgreybrush : Skin.skinfacelightbrush;
        }

        return result;
    }

    /// <summary>
    /// Height is a fixed 16 scaled pixels. Width is the box plus a 10 pixel gap plus the measured
    /// text, for example 14 + 10 + 60 = 84 at factor 1 for text 60 pixels wide. Empty or null text
    /// measures as zero width.
    /// </summary>
    private System.Drawing.Size getautosize()
    {
        int height = (int)Math.Round(DEFAULTSIZEINT * Skin.monitordpiyfactor);
        var g = CreateGraphics();
        System.Drawing.SizeF szgraph = new System.Drawing.SizeF();
        if ((Text ?? "") != "")
        {
            szgraph = g.MeasureString(Text, Font);
        }

        var width = (int)Math.Round(SQUARESIZE * Skin.monitordpixfactor) + (int)Math.Round(10f * Skin.monitordpixfactor) + (int)Math.Round(szgraph.Width);
        g.Dispose();
        return new System.Drawing.Size(width, height);
    }
}
}
