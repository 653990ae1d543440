/*
 * Label that paints its own background and draws its text with GDI TextRenderer on a single,
 * vertically centred line, using double buffering.
 */
using System.Windows.Forms;

namespace telmevia
{
/// <summary>
/// SkinGDILabel
/// </summary>
public class SkinGDILabel : System.Windows.Forms.Label
{
    public SkinGDILabel()
    {
        SetStyle(ControlStyles.UserPaint, true);
        SetStyle(ControlStyles.AllPaintingInWmPaint, true);
        SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
    }

    protected override void OnPaint(PaintEventArgs e)
    {
        var backbrush = new System.Drawing.SolidBrush(BackColor);
        e.Graphics.FillRectangle(backbrush, ClientRectangle);
        backbrush.Dispose();
        TextFormatFlags textflags = TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter;
        // Only the three Middle alignments are mapped. Any other TextAlign value keeps left
        // alignment, and every value is centred vertically.
        switch (TextAlign)
        {
            case System.Drawing.ContentAlignment.MiddleLeft:
                {
                    textflags |= TextFormatFlags.Default;
                    break;
                }
            case System.Drawing.ContentAlignment.MiddleCenter:
                {
                    textflags |= TextFormatFlags.HorizontalCenter;
                    break;
                }
            case System.Drawing.ContentAlignment.MiddleRight:
                {
                    textflags |= TextFormatFlags.Right;
                    break;
                }
        }
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, textflags);
    }
}
}
