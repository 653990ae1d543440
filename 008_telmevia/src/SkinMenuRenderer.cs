/*
 * Tool strip renderer that skins menus with Skin brushes and colours: dark background, light
 * border, highlighted selected items, and a check mark drawn like the one in SkinCheckBox. The
 * item methods cast every item to SkinMenuItem and read ItemHeader, so the menus it renders must
 * hold only that item type.
 */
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

    /// <summary>
    /// Fills the strip after the base renderer has run, so the dark face brush covers the whole
    /// area.
    /// </summary>
    protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
    {
        base.OnRenderToolStripBackground(e);
        e.Graphics.FillRectangle(Skin.skinfacedarkbrush, e.AffectedBounds);
    }

    protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
    {
        base.OnRenderToolStripBorder(e);
        var border = e.AffectedBounds;
        border.Width -= 1;
        border.Height -= 1;
        var pen = new Pen(Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR);
        e.Graphics.DrawRectangle(pen, border);
        pen.Dispose();
    }

    /// <summary>
    /// Item bounds are moved to (0,0) because the item's Graphics is drawn relative to the item
    /// itself. Header items are always filled. Other items are filled only when selected and
    /// enabled.
    /// </summary>
    protected override void OnRenderMenuItemBackground(ToolStripItemRenderEventArgs e)
    {
        base.OnRenderMenuItemBackground(e);
        SkinMenuItem smi;
        if (e.Item != null)
        {
            smi = (SkinMenuItem)e.Item;
            var itembounds = new Rectangle(new Point(), smi.Bounds.Size);

            if (smi.ItemHeader)
            {
                e.Graphics.FillRectangle(Skin.skinfacepressbrush, itembounds);
            }
            else if (smi.Selected && smi.Enabled)
            {
                e.Graphics.FillRectangle(Skin.skinselectbrushmodern, itembounds);
            }
        }
    }

    protected override void OnRenderItemText(ToolStripItemTextRenderEventArgs e)
    {
        if (e.Item != null)
        {
            var smi = (SkinMenuItem)e.Item;
            // A new fixed 8.25 point font is made for each call and disposed at the end, so the
            // menu item's own Font is not used.
            var font = new Font("Segoe UI", 8.25f, FontStyle.Regular, GraphicsUnit.Point);
            e.TextColor = Skin.KNOWNCOLORS.SKINTEXTCOLOR;
            if (smi.ItemHeader)
            {
                e.TextColor = Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR;
            }

            // The disabled colour is checked last, so it wins over the header colour.
            if (!smi.Enabled)
            {
                e.TextColor = Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR;
            }

            var brush = new SolidBrush(e.TextColor);
            // The text rectangle spans the full item height from Y 0, so the centre line alignment
            // centres the text vertically.
            var textbounds = new Rectangle(new Point(e.TextRectangle.Left, 0), new Size(e.TextRectangle.Width, smi.Height));
            var format = new StringFormat();
            format.Alignment = StringAlignment.Near;
            format.LineAlignment = StringAlignment.Center;
            e.Graphics.DrawString(smi.Text, font, brush, textbounds, format);
            format.Dispose();
            brush.Dispose();
            font.Dispose();
        }
    }

    protected override void OnRenderItemCheck(ToolStripItemImageRenderEventArgs e)
    {
        if ((e.Item != null))
        {
            if (((SkinMenuItem)e.Item).Checked)
            {
                Pen pen;
                Color backcolor;
                if (e.Item.Selected)
                {
                    backcolor = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN;
                    pen = new Pen(Skin.KNOWNCOLORS.SKINFACEDARKCOLOR, CHECKPENWIDTH * Skin.monitordpixfactor);
                }
                else
                {
                    backcolor = Skin.KNOWNCOLORS.SKINFACEDARKCOLOR;
                    pen = new Pen(Skin.KNOWNCOLORS.SKINTEXTCOLOR, CHECKPENWIDTH * Skin.monitordpixfactor);
                }

                // The box sits 6 scaled pixels from the left edge and is centred vertically with
                // the same one-pixel lift as SkinCheckBox.OnPaint.
                int left = (int)Math.Round(1f * Skin.monitordpixfactor * 6f);
                var top = (int)Math.Round((e.Item.Height - (SQUARESIZE * Skin.monitordpiyfactor)) / 2f);
                if (top > 0)
                {
                    top -= 1;
                }

                var box = new Rectangle(left, top, (int)Math.Round(SQUARESIZE * Skin.monitordpixfactor), (int)Math.Round(SQUARESIZE * Skin.monitordpiyfactor));
                // Uses the same check points as SkinCheckBox.DrawCheckBox: (1,7), (5,11) and
                // (13,3) at factor 1.
                var p1 = new Point();
                p1.X = box.X + (int)Math.Round(1f * Skin.monitordpixfactor);
                p1.Y = box.Y + (int)Math.Round(7f * Skin.monitordpiyfactor);
                var p2 = new Point();
                p2.X = box.X + (int)Math.Round(5f * Skin.monitordpixfactor);
                p2.Y = box.Y + (int)Math.Round(11f * Skin.monitordpiyfactor);
                var p3 = new Point();
                p3.X = box.X + (int)Math.Round(13f * Skin.monitordpixfactor);
                p3.Y = box.Y + (int)Math.Round(3f * Skin.monitordpiyfactor);
                // The smoothing mode is saved and restored so the anti-aliasing does not carry
                // over to later drawing in the same Graphics.
                var mode = e.Graphics.SmoothingMode;
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                e.Graphics.DrawLines(pen, new[] { p1, p2, p3 });
                pen.Dispose();
                e.Graphics.SmoothingMode = mode;
                // Repaints the inset ring in the background colour that matches the selection
                // state, which trims any anti-aliased check pixels near the edge.
                pen = new Pen(backcolor);
                pen.Color = backcolor;
                box.Inflate(-1, -1);
                e.Graphics.DrawRectangle(pen, box);
                pen.Dispose();
            }
        }
    }
}
}
