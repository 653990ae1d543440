using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraTreeList;

namespace telmevia
{
    /// <summary>
    /// A tree list drawing its cells in the skin: the row ItemPadding short of its right end, the
    /// text TextPadding in, and the text from the first Separator character on in the low text
    /// colour.
    /// </summary>
    public class SkinTreeList : TreeList
    {
        public enum SHOWCHECKBOX { NONE }

        public SkinTreeList()
        {
            CustomDrawNodeCell += SkinTreeList_CustomDrawNodeCell;
        }

        public int ItemPadding { get; set; }
        public int TextPadding { get; set; }
        public string Separator { get; set; } = "";
        public SHOWCHECKBOX ShowCheckBoxes { get; set; }

        /// <summary>
        /// True while the find panel is shown and holds the focus, so typed keys belong to it.
        /// </summary>
        public bool IsFindPanelActive()
        {
            foreach (Control control in Controls)
            {
                if (control is IFindPanel && control.ContainsFocus)
                {
                    return true;
                }
            }
            return false;
        }

        private void SkinTreeList_CustomDrawNodeCell(object sender, CustomDrawNodeCellEventArgs e)
        {
            var row = e.Bounds;
            row.Width -= (int)Math.Round(ItemPadding * Skin.monitordpixfactor);
            e.Appearance.DrawBackground(e.Cache, row);
            var r = row;
            int padding = (int)Math.Round(TextPadding * Skin.monitordpixfactor);
            r.X += padding;
            r.Width -= padding;
            string text = e.CellText ?? "";
            int i = string.IsNullOrEmpty(Separator) ? -1 : text.IndexOfAny(Separator.ToCharArray());
            using (var fore = new SolidBrush(e.Appearance.ForeColor))
            using (var format = new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap })
            {
                var font = e.Appearance.Font ?? Font;
                string head = i > -1 ? text.Substring(0, i) : text;
                e.Graphics.DrawString(head, font, fore, r, format);
                if (i > -1)
                {
                    int width = (int)Math.Round(e.Graphics.MeasureString(head, font).Width);
                    r.X += width;
                    r.Width -= width;
                    if (r.Width > 0) e.Graphics.DrawString(text.Substring(i), font, Skin.skintextlowbrush, r, format);
                }
            }
            e.Handled = true;
        }
    }
}
