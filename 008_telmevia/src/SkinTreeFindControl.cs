using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraTreeList;

namespace telmevia
{
    /// <summary>
    /// The find panel of a SkinMenuTreeList: a skinned text box that filters its tree as it is
    /// typed in, showing the null prompt while empty; Escape empties it, and closes it when empty.
    /// </summary>
    public class SkinTreeFindControl : Panel, IFindPanel
    {
        private readonly TextBox box = new TextBox { Dock = DockStyle.Fill, BorderStyle = BorderStyle.None };
        private readonly Label prompt = new Label { Dock = DockStyle.Fill };

        public SkinTreeFindControl(TreeList owner, object findoptions, string nullprompt)
        {
            int pad = (int)Math.Round(4 * Skin.monitordpixfactor);
            Padding = new Padding(pad);
            BackColor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
            box.BackColor = BackColor;
            box.ForeColor = Skin.KNOWNCOLORS.SKINTEXTCOLOR;
            prompt.ForeColor = Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR;
            prompt.Text = nullprompt;
            prompt.Click += (sender, e) => box.Focus();
            box.Controls.Add(prompt);
            Controls.Add(box);
            Height = box.PreferredHeight + 2 * pad;
            box.TextChanged += (sender, e) =>
            {
                prompt.Visible = box.Text == "";
                owner.ApplyFindFilter(box.Text);
            };
            box.KeyDown += (sender, e) =>
            {
                if (e.KeyCode != Keys.Escape) return;
                if (box.Text == "") owner.HideFindPanel();
                else box.Text = "";
            };
        }

        public string FindText
        {
            get { return box.Text; }
            set { box.Text = value; }
        }

        public void FocusFindEditor()
        {
            box.Focus();
        }
    }
}
