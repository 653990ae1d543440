using System;
using System.Drawing;

namespace telmevia
{
using System.Windows.Forms;

/// <summary>
/// SkinMenu
/// </summary>
public class SkinMenuRenderer : ToolStripRenderer
{
    private const int SQUARESIZE = 14;
    private const float CHECKPENWIDTH = 2f;

    public SkinMenuRenderer() 
    {
    }

    protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
    {
        base.OnRenderToolStripBackground(e);
        e.Graphics.FillRectangle(Skin.skinfacedarkbrush, e.AffectedBounds);
    }

    protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
    {
        base.OnRenderToolStripBorder(e);
        var r0 = e.AffectedBounds;
        r0.Width -= 1;
        r0.Height -= 1;
        var p0 = new Pen(Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR);
        e.Graphics.DrawRectangle(p0, r0);
        p0.Dispose();
    }

    protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
    {
        base.OnRenderMenuItemBackground(e);
        SkinMenuItem smi;
        if (e.Item != null)
        {
            // Every item this renderer paints must be a SkinMenuItem. Any other ToolStripItem
            // fails this cast.
            smi = (SkinMenuItem)e.Item;
            // Item graphics use the item's own coordinates, so the fill starts at the origin and
            // uses only the size.
            var r0 = new Rectangle(new Point(), smi.Bounds.Size);

            // A header item gets the pressed fill whether or not it is selected. A disabled item
            // gets no selection fill.
            if (smi.ItemHeader)
            {
                e.Graphics.FillRectangle(Skin.skinfacepressbrush, r0);
            }
            else if (smi.Selected && smi.Enabled)
            {
                e.Graphics.FillRectangle(Skin.skinselectbrushmodern, r0);
            }
        }
    }

    protected override void OnRenderItemText(ToolStripItemTextRenderEventArgs e)
    {
        if (e.Item != null)
        {
            var smi = (SkinMenuItem)e.Item;
            // A fixed font is created and disposed on each call, so the item's own Font setting is
            // ignored here.
            var f0 = new Font("Segoe UI", 8.25f, FontStyle.Regular, GraphicsUnit.Point);
            e.TextColor = Skin.KNOWNCOLORS.SKINTEXTCOLOR;
            if (smi.ItemHeader)
            {
                e.TextColor = Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR;
            }

            // This test comes after the header test, so a disabled header takes the disabled
            // colour.
            if (!smi.Enabled)
            {
                e.TextColor = Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR;
            }

            var b1 = new SolidBrush(e.TextColor);
            var r1 = new Rectangle(new Point(e.TextRectangle.Left, 0), new Size(e.TextRectangle.Width, smi.Height));
            var v0 = new StringFormat();
            v0.Alignment = StringAlignment.Near;
            v0.LineAlignment = StringAlignment.Center;
            e.Graphics.DrawString(smi.Text, f0, b1, r1, v0);
            v0.Dispose();
            b1.Dispose();
            f0.Dispose();
        }
    }

    protected override void OnRenderItemCheck(ToolStripItemImageRenderEventArgs e)
    {
        // Only checked items get a mark. Unchecked items draw nothing.
        if ((e.Item != null))
        {
            if (((SkinMenuItem)e.Item).Checked)
            {
                Pen p0;
                Color c1;
                if (e.Item.Selected)
                {
                    c1 = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN;
                    p0 = new Pen(Skin.KNOWNCOLORS.SKINFACEDARKCOLOR, CHECKPENWIDTH * Skin.monitordpixfactor);
                }
                else
                {
                    c1 = Skin.KNOWNCOLORS.SKINFACEDARKCOLOR;
                    p0 = new Pen(Skin.KNOWNCOLORS.SKINTEXTCOLOR, CHECKPENWIDTH * Skin.monitordpixfactor);
                }

                // The box sits 6 scaled pixels from the left. At a factor of 1.5 this is 9.
                int l2 = (int)Math.Round(1f * Skin.monitordpixfactor * 6f);
                // Centres the box vertically, then moves it up 1 px when there is room. With
                // height 22 and factor 1: (22-14)/2 = 4, which becomes 3.
                var y0 = (int)Math.Round((double)((e.Item.Height - (SQUARESIZE * Skin.monitordpiyfactor)) / 2f));
                if (y0 > 0)
                {
                    y0 -= 1;
                }

                var r0 = new Rectangle(l2, y0, (int)Math.Round((double)(SQUARESIZE * Skin.monitordpixfactor)), (int)Math.Round((double)(SQUARESIZE * Skin.monitordpiyfactor)));
                var p1 = new Point();
                p1.X = r0.X + (int)Math.Round((double)(1f * Skin.monitordpixfactor));
                p1.Y = r0.Y + (int)Math.Round((double)(7f * Skin.monitordpiyfactor));
                var p2 = new Point();
                p2.X = r0.X + (int)Math.Round((double)(5f * Skin.monitordpixfactor));
                p2.Y = r0.Y + (int)Math.Round((double)(11f * Skin.monitordpiyfactor));
                var p3 = new Point();
                p3.X = r0.X + (int)Math.Round((double)(13f * Skin.monitordpixfactor));
                p3.Y = r0.Y + (int)Math.Round((double)(3f * Skin.monitordpiyfactor));
                // The Graphics is shared with the rest of the strip, so its smoothing mode is put
                // back once the tick is drawn.
                var mode = e.Graphics.SmoothingMode;
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                e.Graphics.DrawLines(p0, new[] { p1, p2, p3 });
                p0.Dispose();
                e.Graphics.SmoothingMode = mode;
                // Redraws the inner edge in the background colour, without smoothing.
                p0 = new Pen(c1);
                p0.Color = c1;
                r0.Inflate(-1, -1);
                e.Graphics.DrawRectangle(p0, r0);
                p0.Dispose();
            }
        }
    }
}
}
