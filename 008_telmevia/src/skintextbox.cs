/*
 * Extends a DevExpress text editor with a one-pixel skinned border. Its color fades through the
 * shared Skin.maintransition between the background, focus and red colors as focus and Status
 * change, and keys and paste messages are filtered along the way. With BlockPaste set, Ctrl+V is
 * swallowed and the context menu is emptied. Whether or not BlockPaste is set, the change that
 * follows a paste message is cancelled when the pasted value contains a control character.
 */
using System;
using System.Drawing;

using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using Microsoft.VisualBasic.CompilerServices;

namespace telmevia
{
    [DesignerGenerated()]
    public class SkinTextBox : TextEdit
    {
        private const int WM_PASTE = 0x302;
        /// <summary>
        /// The color the border is fading toward, compared in updatebordercolor to avoid restarting
        /// the same fade.
        /// </summary>
        private Color bordertargetcolor;
        /// <summary>
        /// The color OnPaint draws, updated every transition tick, which also makes it the starting
        /// point of the next fade.
        /// </summary>
        private Color bordertransitioncolor;
        /// <summary>
        /// 0 until Skin.maintransition assigns an id, which then stays with this box for all later
        /// fades.
        /// </summary>
        private long bordercolortransitionid = 0L;
        private int statusproperty = 0;
        private bool isfocused = false;
        public SkinTextBox()
        {
            EditValueChanging += SkinTextBox_EditValueChanging;
            bordertargetcolor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
            // Both colors start at the text background, so an unfocused box with Status 0 shows a
            // border matching its fill.
            bordertransitioncolor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
        }
        public bool BlockPaste { get; set; } = false;
        /// <summary>
        /// Escape empties the box and raises TextReset.
        /// </summary>
        public bool AllowReset { get; set; }
        /// <summary>
        /// An editor placed inside another control draws no border of its own.
        /// </summary>
        public bool InPlaceEditor { get; set; }
        public delegate void TextEnteredEventHandler();
        /// <summary>
        /// Raised when Enter is pressed in the box.
        /// </summary>
        public event TextEnteredEventHandler TextEntered;
        public delegate void TextResetEventHandler();
        public event TextResetEventHandler TextReset;
        // Names the designers give Status 0.
        public enum Statuses { None }
        public enum TextBoxStatus { stNormal }
        public enum SkinTextBoxStatus { Enabled }
        /// <summary>
        /// Status 1 gives a red border, and any other value uses the focus or background colors;
        /// setting the same value again does nothing.
        /// </summary>
        public int Status
        {
            get
            {
                return statusproperty;
            }

            set
            {
                if (value != statusproperty)
                {
                    statusproperty = value;
                    updatebordercolor();
                }
            }
        }
        /// <summary>
        /// Sets the focused look without moving input focus, and recolors the border.
        /// </summary>
        public void ExternalFocus(bool focus)
        {
            isfocused = focus;
            updatebordercolor();
        }
        /// <summary>
        /// Transition setter: called once per tick with the next color, and repaints so the border
        /// shows it.
        /// </summary>
        internal void SetBorderColor(Color color)
        {
            bordertransitioncolor = color;
            Refresh();
        }
        protected override void InitializeDefaultProperties()
        {
            base.InitializeDefaultProperties();
            Properties.Appearance.BackColor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
            Properties.AppearanceReadOnly.ForeColor = Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR;
            // Puts 4 pixels between the text and the left and right edges.
            Properties.MaskBoxPadding = new Padding(4, 0, 4, 0);
            Properties.AutoHeight = false;
            // With BlockPaste set, every context-menu item is removed, Paste included.
            Properties.BeforeShowMenu += delegate(object sender, BeforeShowMenuEventArgs mee)
            {
                if (BlockPaste)
                    mee.Menu.Items.Clear();
            };
        }
        protected void updatebordercolor()
        {
            if (BorderStyle == BorderStyles.NoBorder)
                return;
            Color target;
            // Red for Status 1 wins over focus, and focus wins over the plain background color.
            if (statusproperty == 1)
            {
                target = Skin.KNOWNCOLORS.SKINREDCOLOR;
            }
            else if (isfocused)
            {
                target = Skin.KNOWNCOLORS.SKINTEXTFOCUSCOLOR;
            }
            else
            {
                target = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
            }
            // ARGB values are compared because Color equality also compares names, so a named and
            // an unnamed color with the same value would not match.
            if (target.ToArgb() != bordertargetcolor.ToArgb())
            {
                bordertargetcolor = target;
                // The fade starts from the currently drawn color, so reversing mid-fade carries on
                // from where the border is.
                Skin.maintransition.RunColorTransition(ref bordercolortransitionid, this, bordertransitioncolor, bordertargetcolor, SetBorderColor);
            }
        }
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            isfocused = true;
            updatebordercolor();
        }
        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            isfocused = false;
            updatebordercolor();
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // drawing border
            if (BorderStyle != BorderStyles.NoBorder && !InPlaceEditor)
            {
                var Pen = new Pen(bordertransitioncolor);
                Rectangle Frame = ClientRectangle;
                // A 1-pixel DrawRectangle covers Width+1 by Height+1 pixels, so shrinking by one
                // keeps the right and bottom edges inside the client area.
                Frame.Width -= 1;
                Frame.Height -= 1;
                e.Graphics.DrawRectangle(Pen, Frame);
                Pen.Dispose();
            }
        }
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Enter)
            {
                TextEntered?.Invoke();
            }
            else if (e.KeyCode == Keys.Escape && AllowReset)
            {
                Text = "";
                TextReset?.Invoke();
            }
        }
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // Ctrl+V reaches KeyPress as character 22; marking it handled keeps the editor from
            // pasting.
            if (BlockPaste && e.KeyChar == (char)22)
            {
                // no text paste, if disabled
                e.Handled = true;
            }
            else
            {
                base.OnKeyPress(e);
            }
        }
        private bool nextchangecausedbypaste = false;
        /// <summary>
        /// The flag is only raised here; SkinTextBox_EditValueChanging reads and clears it on the
        /// next change.
        /// </summary>
        protected override bool OnMaskBoxPreWndProc(ref Message msg)
        {
            // track paste-to-textbox events
            if (msg.Msg == WM_PASTE)
            {
                nextchangecausedbypaste = true;
            }
            return base.OnMaskBoxPreWndProc(ref msg);
        }
        private bool isdangeroustext(string source)
        {
            // maybe code attack
            if (string.IsNullOrEmpty(source))
                return false;
            // Any character from code 0 to 31 counts, so pasted text containing a tab or line
            // break is treated as dangerous.
            for (int Index = 0; Index <= 31; Index++)
            {
                if (source.Contains(Conversions.ToString((char)Index)))
                    return true;
            }
            return false;
        }
        private void SkinTextBox_EditValueChanging(object sender, ChangingEventArgs e)
        {
            // prevent text editing based on paste events
            if (nextchangecausedbypaste)
            {
                // The flag is cleared before the check so only the first change after a paste is
                // inspected; a cancelled change leaves the text as it was.
                nextchangecausedbypaste = false;
                if (isdangeroustext(Conversions.ToString(e.NewValue)))
                    e.Cancel = true;
            }
        }
    }
}
