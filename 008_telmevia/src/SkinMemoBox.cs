using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace telmevia
{
    /// <summary>
    /// A memo editor. CustomWrap wraps long lines at word boundaries; AutoVerticalScroll shows the
    /// vertical scroll bar only while the text is taller than the box.
    /// </summary>
    public class SkinMemoBox : MemoEdit
    {
        private bool autoverticalscrollproperty;

        public bool CustomWrap
        {
            get { return Properties.WordWrap; }
            set { Properties.WordWrap = value; }
        }

        public bool AutoVerticalScroll
        {
            get { return autoverticalscrollproperty; }
            set { autoverticalscrollproperty = value; updatescrollbars(); }
        }

        private void updatescrollbars()
        {
            if (!autoverticalscrollproperty)
            {
                return;
            }
            var flags = Properties.WordWrap ? TextFormatFlags.WordBreak : TextFormatFlags.Default;
            int height = TextRenderer.MeasureText(Text + " ", Font, new System.Drawing.Size(Math.Max(1, Width), 0), flags).Height;
            Properties.ScrollBars = height > Height ? ScrollBars.Vertical : ScrollBars.None;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            updatescrollbars();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            updatescrollbars();
        }
    }
}
