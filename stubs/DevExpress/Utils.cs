// Stand-in for DevExpress v17.1 (Data, Utils, LookAndFeel, Skins): appearance objects, formatting,
// skins and the find panel shared by the grid and the tree list, on plain Windows Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Skins;

namespace DevExpress.Data
{
    /// <summary>
    /// Supplies appearance objects, display-text formatting, tooltips, a find panel with word
    /// matching, highlighted text drawing and a skin registry for the grid and tree list, built on
    /// plain Windows Forms. An appearance object reports colour and font changes through its
    /// changed callback, and paint code builds per-paint copies with resolve, taking each value
    /// from the object only where its Use flag is set and the value is present. The colours in use
    /// come from the skin whose name matches the look-and-feel skin name, ignoring case. Skins are
    /// the SkinColors subclasses that RegisterAssembly instantiated, and the system-colour skin is
    /// used when no name matches.
    /// </summary>
    public enum ColumnSortOrder { None, Ascending, Descending }

    public class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }

    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);
}

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum HorzAlignment { Default, Near, Center, Far }

    public class AppearanceOptions
    {
        public bool UseBackColor { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseFont { get; set; }
        public bool UseTextOptions { get; set; }
    }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
    }

    public class AppearanceObject
    {
        Color back, fore;
        Font font;
        internal Action changed;

        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
        public Color BackColor { get { return back; } set { Options.UseBackColor = true; if (back != value) { back = value; changed?.Invoke(); } } }
        public Color ForeColor { get { return fore; } set { Options.UseForeColor = true; if (fore != value) { fore = value; changed?.Invoke(); } } }
        public Font Font { get { return font; } set { Options.UseFont = true; if (font != value) { font = value; changed?.Invoke(); } } }

        internal Color backor(Color other) { return Options.UseBackColor && !back.IsEmpty ? back : other; }
        internal Color foreor(Color other) { return Options.UseForeColor && !fore.IsEmpty ? fore : other; }
        internal Font fontor(Font other) { return Options.UseFont && font != null ? font : other; }

        // a copy for one paint, in the given colours and font, with the text options of this object
        internal AppearanceObject resolve(Color b, Color f, Font fnt)
        {
            var a = new AppearanceObject { BackColor = b, ForeColor = f, Font = fnt };
            a.TextOptions.HAlignment = TextOptions.HAlignment;
            return a;
        }

        public void DrawBackground(GraphicsCache cache, Rectangle bounds)
        {
            using (var b = new SolidBrush(BackColor)) cache.Graphics.FillRectangle(b, bounds);
        }

        public StringFormat GetStringFormat()
        {
            var f = new StringFormat(StringFormatFlags.NoWrap) { LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter };
            var h = TextOptions.HAlignment;
            f.Alignment = h == HorzAlignment.Center ? StringAlignment.Center : h == HorzAlignment.Far ? StringAlignment.Far : StringAlignment.Near;
            return f;
        }

        internal void drawtext(Graphics g, string text, Rectangle r)
        {
            using (var f = GetStringFormat())
            using (var b = new SolidBrush(ForeColor)) g.DrawString(text ?? "", Font ?? Control.DefaultFont, b, r, f);
        }
    }

    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public IFormatProvider Format { get; set; }

        public string GetDisplayText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (FormatType == FormatType.None || string.IsNullOrEmpty(FormatString) && Format == null) return Convert.ToString(value);
            return string.Format(Format ?? CultureInfo.CurrentCulture, string.IsNullOrEmpty(FormatString) ? "{0}" : "{0:" + FormatString + "}", value);
        }
    }

    public class GraphicsCache
    {
        public GraphicsCache(Graphics g) { Graphics = g; }
        public Graphics Graphics { get; }
    }

    public class ToolTipControllerShowEventArgs : EventArgs
    {
        public string ToolTip { get; set; }
    }

    public delegate void ToolTipControllerBeforeShowEventHandler(object sender, ToolTipControllerShowEventArgs e);

    public class ToolTipController : Component
    {
        readonly ToolTip tip = new ToolTip();
        string shown;

        public event ToolTipControllerBeforeShowEventHandler BeforeShow;

        internal void show(Control owner, string text, Point at)
        {
            if (text == shown) return;
            shown = text;
            var e = new ToolTipControllerShowEventArgs { ToolTip = text };
            if (text != null) BeforeShow?.Invoke(this, e);
            if (string.IsNullOrEmpty(e.ToolTip)) tip.Hide(owner);
            else tip.Show(e.ToolTip, owner, at);
        }
    }

    // The find panel: the finder's text box with optional find, clear and close buttons.
    public interface IFindPanel
    {
        void FocusFindEditor();
    }

    internal class FindPanel : Panel, IFindPanel
    {
        readonly TextBox box = new TextBox { Dock = DockStyle.Fill };

        internal FindPanel(Action<string> apply, Action close, bool findbutton, bool clearbutton, bool closebutton, bool onclick)
        {
            var s = Look.Skin;
            Dock = DockStyle.Top;
            BackColor = s.Face;
            ForeColor = s.Fore;
            Padding = new Padding(4);
            box.BackColor = s.Back;
            box.ForeColor = s.Fore;
            Height = box.PreferredHeight + 8;
            Controls.Add(box);
            if (findbutton) button("Find", () => apply(box.Text));
            if (clearbutton) button("Clear", () => box.Text = "");
            if (closebutton) button("×", close);
            box.TextChanged += (o, e) => { if (!onclick) apply(box.Text); };
            box.KeyDown += (o, e) =>
            {
                if (e.KeyCode == Keys.Enter) apply(box.Text);
                else if (e.KeyCode == Keys.Escape) { if (box.Text == "") close(); else box.Text = ""; }
            };
        }

        void button(string text, Action click)
        {
            var b = new Label { Text = text, Dock = DockStyle.Right, AutoSize = true, TextAlign = ContentAlignment.MiddleCenter, Padding = new Padding(6, 0, 6, 0), Cursor = Cursors.Hand };
            b.Click += (o, e) => click();
            Controls.Add(b);
        }

        public void FocusFindEditor() { box.Focus(); }

        // words of the find text, each of which must occur in one of the texts
        internal static bool matches(string find, IEnumerable<string> texts)
        {
            foreach (var w in find.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                bool found = false;
                foreach (var t in texts) if (t != null && t.IndexOf(w, StringComparison.CurrentCultureIgnoreCase) >= 0) { found = true; break; }
                if (!found) return false;
            }
            return true;
        }
    }

    // colours of the active skin, the default font and the screen scale
    internal static class Look
    {
        internal static SkinColors Skin => SkinManager.Default.active;
        internal static Font Font => XtraEditors.WindowsFormsSettings.DefaultFont ?? Control.DefaultFont;
        internal static readonly float Scale = screenscale();

        static float screenscale()
        {
            try { using (var g = Graphics.FromHwnd(IntPtr.Zero)) return Math.Max(1f, g.DpiX / 96f); }
            catch (Exception) { return 1f; }
        }

        internal static void border(Graphics g, Rectangle r)
        {
            using (var p = new Pen(Skin.Border)) g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1);
        }
    }
}

namespace DevExpress.Utils.Paint
{
    public class XPaint
    {
        public static XPaint Graphics { get; } = new XPaint();

        // draws text with the part highlightText (searched from startIndex) in its own colours
        public void DrawMultiColorString(GraphicsCache cache, Rectangle bounds, string text, string highlightText, AppearanceObject appearance, StringFormat format, Color highlightForeColor, Color highlightBackColor, bool caseSensitive, int startIndex)
        {
            int i = string.IsNullOrEmpty(highlightText) ? -1 : text.IndexOf(highlightText, startIndex, caseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase);
            if (i < 0) { appearance.drawtext(cache.Graphics, text, bounds); return; }
            var g = cache.Graphics;
            var font = appearance.Font ?? Look.Font;
            var parts = new[] { text.Substring(0, i), text.Substring(i, highlightText.Length), text.Substring(i + highlightText.Length) };
            using (var f = (StringFormat)format.Clone())
            {
                f.Alignment = StringAlignment.Near;
                f.FormatFlags |= StringFormatFlags.MeasureTrailingSpaces;
                float x = bounds.X;
                for (int p = 0; p < 3 && x < bounds.Right; p++)
                {
                    if (parts[p] == "") continue;
                    var r = new RectangleF(x, bounds.Y, bounds.Right - x, bounds.Height);
                    float w = Math.Min(r.Width, g.MeasureString(parts[p], font, r.Size, f).Width);
                    if (p == 1) using (var b = new SolidBrush(highlightBackColor)) g.FillRectangle(b, x, bounds.Y, w, bounds.Height);
                    using (var b = new SolidBrush(p == 1 ? highlightForeColor : appearance.ForeColor)) g.DrawString(parts[p], font, b, r, f);
                    x += w;
                }
            }
        }
    }
}

namespace DevExpress.Utils.Menu
{
    /// <summary>
    /// In this stub the popup menu is a plain Windows Forms context menu strip, unlike the library,
    /// where it is a menu item holding a collection of items and is shown through a menu manager.
    /// </summary>
    public class DXPopupMenu : ContextMenuStrip { }
}

namespace DevExpress.LookAndFeel
{
    public class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();
        public string SkinName { get; set; } = "";
    }
}

namespace DevExpress.Skins
{
    public class SkinManager
    {
        readonly Dictionary<string, SkinColors> skins = new Dictionary<string, SkinColors>(StringComparer.OrdinalIgnoreCase);

        public static SkinManager Default { get; } = new SkinManager();

        // registers every skin the assembly defines
        public void RegisterAssembly(Assembly assembly)
        {
            foreach (var t in assembly.GetTypes())
                if (t.IsSubclassOf(typeof(SkinColors)) && !t.IsAbstract)
                {
                    var s = (SkinColors)Activator.CreateInstance(t, true);
                    skins[s.Name] = s;
                }
        }

        internal SkinColors active
        {
            get { SkinColors s; return skins.TryGetValue(UserLookAndFeel.Default.SkinName ?? "", out s) ? s : SkinColors.Standard; }
        }
    }

    internal class SkinColors
    {
        internal static readonly SkinColors Standard = new SkinColors("DevExpress Style", SystemColors.Window, SystemColors.WindowText, SystemColors.Control, SystemColors.ControlDark, SystemColors.Highlight, SystemColors.HighlightText);
        internal readonly string Name;
        internal readonly Color Back, Fore, Face, Border, Highlight, HighlightText;

        protected SkinColors(string name, Color back, Color fore, Color face, Color border, Color highlight, Color highlighttext)
        {
            Name = name; Back = back; Fore = fore; Face = face; Border = border; Highlight = highlight; HighlightText = highlighttext;
        }
    }
}

namespace DevExpress.UserSkins
{
    // the assembly of the program's own skins
    public class ateasskins { }

    internal sealed class ateasdark : SkinColors
    {
        ateasdark() : base("ateasdark", Color.FromArgb(39, 39, 39), Color.FromArgb(227, 227, 227), Color.FromArgb(46, 46, 46), Color.FromArgb(59, 59, 59), Color.FromArgb(21, 125, 192), Color.FromArgb(245, 245, 245)) { }
    }
}
