using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace telmevia
{
    /// <summary>
    /// A list box whose items are drawn TextIndent pixels in; with AllowCustomRenderer the
    /// selected item takes the skin's selection colours. AllowSelectAllByKey lets Ctrl+A select
    /// every item of a multi-select list.
    /// </summary>
    public class SkinListBox : ListBoxControl
    {
        public SkinListBox()
        {
            DrawItem += SkinListBox_DrawItem;
        }

        public int Index { get; set; }
        public int TextIndent { get; set; }
        public bool AllowCustomRenderer { get; set; }
        public bool AllowSelectAllByKey { get; set; }

        /// <summary>
        /// Fits the font to the list again after a resize: the widest item fills the width, at
        /// most one item height high.
        /// </summary>
        public void ResetFontSize()
        {
            int width = Width - (int)Math.Round(2 * TextIndent * Skin.monitordpixfactor);
            if (Items.Count == 0 || width <= 0)
            {
                return;
            }
            using (var g = CreateGraphics())
            using (var probe = new Font(Font.FontFamily, 100f, Font.Style, Font.Unit))
            {
                float widest = 1f;
                foreach (var item in Items)
                {
                    widest = Math.Max(widest, g.MeasureString(Convert.ToString(item), probe).Width);
                }
                float size = 100f * Math.Min(width / widest, ItemHeight / probe.GetHeight(g));
                Font = new Font(Font.FontFamily, Math.Max(1f, size), Font.Style, Font.Unit);
            }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (AllowSelectAllByKey && e.KeyData == (Keys.Control | Keys.A) && SelectionMode != SelectionMode.One && SelectionMode != SelectionMode.None)
            {
                BeginUpdate();
                for (int i = 0; i < Items.Count; i++)
                {
                    if (!SelectedIndices.Contains(i)) SelectedIndices.Add(i);
                }
                EndUpdate();
                e.Handled = true;
            }
        }

        private void SkinListBox_DrawItem(object sender, ListBoxDrawItemEventArgs e)
        {
            if (AllowCustomRenderer && (e.State & DrawItemState.Selected) != 0)
            {
                e.Appearance.BackColor = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN;
                e.Appearance.ForeColor = Skin.KNOWNCOLORS.SKINTEXTHIGHCOLOR;
            }
            e.Appearance.DrawBackground(e.Cache, e.Bounds);
            var r = e.Bounds;
            int indent = (int)Math.Round(TextIndent * Skin.monitordpixfactor);
            r.X += indent;
            r.Width -= indent;
            using (var brush = new SolidBrush(e.Appearance.ForeColor))
            using (var format = new StringFormat { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap })
            {
                e.Graphics.DrawString(Convert.ToString(e.Item), e.Appearance.Font ?? Font, brush, r, format);
            }
            e.Handled = true;
        }
    }
}
