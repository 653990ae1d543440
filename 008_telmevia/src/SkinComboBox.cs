/*
 * Wraps a DevExpress ComboBoxEdit so it can be used like a WinForms combo box, with prefix and
 * exact string search, padded duplicate items and a skinned border. The border colour fades
 * between focus colours: updatebordercolor sets a target, and Skin.maintransition calls
 * SetBorderColor with the in-between colours. When Separator is set, the text in the box and in
 * the drop-down list is split at the first separator character, and the tail is drawn in a lower
 * text colour. The popup handlers save the selected index when the list opens and set it again
 * when the same index is still selected on a normal close.
 */
using Microsoft.VisualBasic.CompilerServices;
namespace telmevia
{
using System;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.ViewInfo;
using System.Drawing;

/// <summary>
/// SkinComboBox
/// </summary>
[DesignerGenerated()]
public class SkinComboBox : ComboBoxEdit
{

    /// <summary>
    /// Public flag that is neither read nor set anywhere in this class.
    /// </summary>
    public bool suspendevents;

    public SkinComboBox()
    {
        DrawItem += SkinComboBox_DrawItem;
        // An empty Separator turns off the split painting in OnPaint and SkinComboBox_DrawItem.
        Separator = "";
        bordertargetcolor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
        bordertransitioncolor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
    }

    /// <summary>
    /// Allows skinning
    /// </summary>
    private bool _AllowSkin;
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

    private string _Separator;

    /// <summary>
    /// Used as a set of characters: the first occurrence of any of them in the text starts the
    /// low-colour tail. For example, Separator "|" splits "Alpha|beta" into "Alpha" and "|beta".
    /// </summary>
    public string Separator
    {
        get
        {
            return _Separator;
        }
        set
        {
            _Separator = value;
        }
    }


    // The members of the older WinForms-based combo that its screens still set: a drop-down list
    // hides the text editor, any other style shows it. The items are always drawn by DrawItem.
    public DevExpress.XtraEditors.Controls.ComboBoxItemCollection Items
    {
        get
        {
            return Properties.Items;
        }
    }

    public System.Windows.Forms.DrawMode DrawMode { get; set; }

    public System.Windows.Forms.ComboBoxStyle DropDownStyle
    {
        get
        {
            return Properties.TextEditStyle == DevExpress.XtraEditors.Controls.TextEditStyles.Standard ? System.Windows.Forms.ComboBoxStyle.DropDown : System.Windows.Forms.ComboBoxStyle.DropDownList;
        }
        set
        {
            Properties.TextEditStyle = value == System.Windows.Forms.ComboBoxStyle.DropDownList ? DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor : DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
        }
    }

    /// <summary>
    /// Finds the first item whose text starts with item, using ordinal comparison that ignores
    /// case, and returns -1 if none matches. An empty string matches index 0 whenever the list has
    /// items.
    /// </summary>
    public int FindString(string item)
    {
        int last = Properties.Items.Count - 1;
        for (int i = 0; i <= last; i++)
        {
            if (Conversions.ToString(Properties.Items[i]).StartsWith(item, System.StringComparison.OrdinalIgnoreCase))
            {
                return i;
            }
        }

        return -1;
    }

    /// <summary>
    /// Case-insensitive whole-string match that starts at startindex. It returns the first matching
    /// index or -1.
    /// </summary>
    public int FindStringExact(string item, int startindex = 0)
    {
        int last = Properties.Items.Count - 1;
        for (int i = startindex; i <= last; i++)
        {
            if (string.Compare(Conversions.ToString(Properties.Items[i]), item, true) == 0)
            {
                return i;
            }
        }

        return -1;
    }

    /// <summary>
    /// Index saved when the popup opens. A value of -1 means OnPopupClosed will not set the
    /// selection again.
    /// </summary>
    int index;

    public override int SelectedIndex
    {
        get
        {
            return base.SelectedIndex;
        }
        set
        {
            base.SelectedIndex = value;
            index = -1;  // fixes problem with onpopupclosed (don't reselect -1)
        }
    }

    /// <summary>
    /// used when program scrambles comboboxstring names, ie ...
    /// </summary>
    public void AddItemWithCare(string item)
    {
        while (FindStringExact(item) > -1)
            item = item + " ";
        Properties.Items.Add(item);
    }

    public string GetSelectedItemWithCare()
    {
        string result;
        object s = SelectedItem;
        if (s == null)
        {
            result = null;
        }
        else
        {
            // TrimEnd with an empty array trims trailing white space, which removes the padding
            // added by AddItemWithCare.
            result = Conversions.ToString(s).TrimEnd(new char[0]);
        }

        return result;
    }

    /// <summary>
    /// bordertargetcolor is the colour the border fades toward, and bordertransitioncolor is the
    /// colour OnPaint draws now.
    /// </summary>
    private System.Drawing.Color bordertargetcolor;
    private System.Drawing.Color bordertransitioncolor;
    private long bordercolortransitionid;

    /// <summary>
    /// Callback for the colour transition. Each step stores the colour and repaints at once.
    /// </summary>
    internal void SetBorderColor(System.Drawing.Color color)
    {
        bordertransitioncolor = color;
        Refresh();
    }


    protected override void InitializeDefaultProperties()
    {
        base.InitializeDefaultProperties();
        Properties.AllowFocused = false;
        Properties.AutoHeight = false;
        Properties.ShowPopupShadow = false;
        Properties.MaskBoxPadding = new System.Windows.Forms.Padding(4, 0, 4, 0);
        Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor;
        Properties.DropDownItemHeight = (int)Math.Round(22f * Skin.monitordpiyfactor);
        // Subscribed once here, so collectionchangedhandler runs whenever the item list changes.
        Properties.Items.CollectionChanged += collectionchangedhandler;
    }

    /// <summary>
    /// Saves the selection at open time so OnPopupClosed can tell whether it changed.
    /// </summary>
    protected override void OnPopupShown()
    {
        base.OnPopupShown();
        index = SelectedIndex;
    }

    protected override void OnPopupClosed(PopupCloseMode closemode)
    {
        base.OnPopupClosed(closemode);
        if (closemode == PopupCloseMode.Normal)
        {
            int newindex = SelectedIndex;
            // Runs only for a normal close that left the same valid index as before. The base
            // setter is used so that index is not reset on the way.
            if (index > -1 && newindex == index)
            {
                base.SelectedIndex = -1;    // the closed popup has clear selection for some reason
                base.SelectedIndex = index;
            }
        }
    }

    private bool isfocused;

    protected override void OnGotFocus(System.EventArgs e)
    {
        base.OnGotFocus(e);
        // The focus flag is recorded even when unskinned, but the border only fades when skinned.
        isfocused = true;
        if (_AllowSkin)
        {
            updatebordercolor();
        }
    }

    protected override void OnLostFocus(System.EventArgs e)
    {
        base.OnLostFocus(e);
        isfocused = false;
        if (_AllowSkin)
        {
            updatebordercolor();
        }
    }

    protected void updatebordercolor()
    {
        Color calc;
        if (isfocused)
        {
            calc = Skin.KNOWNCOLORS.SKINTEXTFOCUSCOLOR;
        }
        else
        {
            calc = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
        }

        // Colours are compared by ARGB value, so a new transition starts only when the target
        // really changes. bordercolortransitionid is passed by reference so Skin.maintransition
        // can keep its transition id in it.
        if (calc.ToArgb() != bordertargetcolor.ToArgb())
        {
            bordertargetcolor = calc;
            Skin.maintransition.RunColorTransition(ref bordercolortransitionid, this, bordertransitioncolor, bordertargetcolor, SetBorderColor);
        }
    }

    protected override void OnPaint(System.Windows.Forms.PaintEventArgs e)
    {
        if (_AllowSkin)
        {
            Properties.Appearance.BackColor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
            Properties.AppearanceDropDown.BackColor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
        }

        base.OnPaint(e);
        // Once the base control has painted, text that contains a separator character is painted
        // over again in two colours.
        if (Operators.CompareString(_Separator, "", false) != 0)
        {
            int separatorindex = Text.IndexOfAny(_Separator.ToCharArray());
            if (separatorindex > -1)
            {
                InvokePaintBackground(this, e);
                var format = new StringFormat();
                format.Alignment = System.Drawing.StringAlignment.Near;
                format.LineAlignment = System.Drawing.StringAlignment.Center;
                format.Trimming = StringTrimming.EllipsisCharacter;
                format.FormatFlags = format.FormatFlags | StringFormatFlags.NoWrap;
                var textbounds = ClientRectangle;
                if (Properties.Buttons.Count > 0)
                {
                    // Leaves 15 scaled pixels on the right for the drop-down button when any
                    // button exists.
                    textbounds.Width -= (int)Math.Round(15f * Skin.monitordpixfactor);
                }

                e.Graphics.FillRectangle(Skin.skintextbackbrush, textbounds);
                string head = Text.Substring(0, separatorindex);
                textbounds.X += (int)Math.Round(4f * Skin.monitordpixfactor);
                textbounds.Width -= 2 * (int)Math.Round(4f * Skin.monitordpixfactor);
                e.Graphics.DrawString(head, Font, Skin.skintextbrush, textbounds, format);
                int headwidth = (int)Math.Round(e.Graphics.MeasureString(head, Font).Width);
                // The tail is drawn right after the measured head, and only if the head leaves
                // room for it.
                if (headwidth < textbounds.Width)
                {
                    textbounds.X += headwidth;
                    textbounds.Width -= headwidth;
                    e.Graphics.DrawString(Text.Substring(separatorindex), Font, Skin.skintextlowbrush, textbounds, format);
                }

                format.Dispose();
            }
        }

        // The border uses the current transition colour. Width and height are reduced by one so
        // the right and bottom edges fall inside the client area.
        if (_AllowSkin)
        {
            var pen = new Pen(bordertransitioncolor);
            var border = ClientRectangle;
            border.Width -= 1;
            border.Height -= 1;
            e.Graphics.DrawRectangle(pen, border);
            pen.Dispose();
        }
    }

    private void collectionchangedhandler(object sender, System.ComponentModel.CollectionChangeEventArgs e)
    {
        // When the list changes and nothing is selected, EditValue is set to null so the box shows
        // no text.
        if (SelectedIndex == -1)
        {
            EditValue = null;
        }
    }

    // handle special painting, Separator character, default otherwise
    private void SkinComboBox_DrawItem(object sender, ListBoxDrawItemEventArgs e)
    {
        // Items without a separator setting, or without any separator character, use DevExpress's
        // default drawing.
        if (Operators.CompareString(_Separator, "", false) == 0)
        {
            e.DefaultDraw();
            return;
        }

        var s = Conversions.ToString(e.Item);
        int separatorindex = s.IndexOfAny(_Separator.ToCharArray());
        if (separatorindex == -1)
        {
            e.DefaultDraw();
            return;
        }

        e.Appearance.BackColor = Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR;
        // The selected row gets a grey background in place of the text background.
        if ((e.State & System.Windows.Forms.DrawItemState.Selected) == System.Windows.Forms.DrawItemState.Selected)
        {
            e.Appearance.BackColor = Skin.KNOWNCOLORS.SKINSELECTGREYCOLOR;
        }

        var textbounds = e.Bounds;
        textbounds.X += (int)Math.Round(4f * Skin.monitordpixfactor);
        textbounds.Width -= 2 * (int)Math.Round(4f * Skin.monitordpixfactor);
        e.Appearance.DrawBackground(e.Cache, e.Bounds);
        string tail = s.Substring(separatorindex);
        // Passes the full string, the tail and its start index, and SKINTEXTLOWCOLOR to
        // DevExpress's multi-colour string drawing. Setting Handled afterwards stops the default
        // drawing of the item.
        DevExpress.Utils.Paint.XPaint.Graphics.DrawMultiColorString(e.Cache, textbounds, s, tail, e.Appearance, e.Appearance.GetStringFormat(), Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR, e.Appearance.BackColor, false, separatorindex);
        e.Handled = true;
    }
}
}
