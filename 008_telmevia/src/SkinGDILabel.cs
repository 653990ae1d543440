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
        var b0 = new System.Drawing.SolidBrush(BackColor);
        e.Graphics.FillRectangle(b0, ClientRectangle);
        b0.Dispose();
        // Only the middle alignments are handled. Top and bottom alignments fall through with no
        // horizontal flag, so they draw left-aligned and stay vertically centred.
        TextFormatFlags tf0 = TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter;
        switch (TextAlign)
        {
            case System.Drawing.ContentAlignment.MiddleLeft:
                {
                    // The Default flag is zero, so this leaves the text left-aligned.
                    tf0 |= TextFormatFlags.Default;
                    break;
                }
            case System.Drawing.ContentAlignment.MiddleCenter:
                {
                    tf0 |= TextFormatFlags.HorizontalCenter;
                    break;
                }
            case System.Drawing.ContentAlignment.MiddleRight:
                {
                    tf0 |= TextFormatFlags.Right;
                    break;
                }
        }
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, tf0);
    }
}
}
