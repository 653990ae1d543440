using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace telmevia
{
    /// <summary>
    /// Shared skin state: the palette, its brushes, the DPI factors and the monitor layout.
    /// </summary>
    public static class Skin
    {
        public static class KNOWNCOLORS
        {
            public static Color SKINTEXTBACKCOLOR = Color.FromArgb(39, 39, 39);
            public static Color SKINFACEDARKERCOLOR = Color.FromArgb(46, 46, 46);
            public static Color SKINFACEDARKCOLOR = Color.FromArgb(51, 51, 51);
            public static Color SKINFACEPRESSCOLOR = Color.FromArgb(59, 59, 59);
            public static Color SKINFACECHECKCOLOR = Color.FromArgb(71, 71, 71);
            public static Color SKINFACELIGHTCOLOR = Color.FromArgb(81, 81, 81);
            public static Color SKINFACELIGHTERCOLOR = Color.FromArgb(102, 102, 102);
            public static Color SKINTEXTLOWCOLOR = Color.FromArgb(150, 150, 150);
            public static Color SKINTEXTFOCUSCOLOR = Color.FromArgb(198, 198, 198);
            public static Color SKINTEXTCOLOR = Color.FromArgb(245, 245, 245);
            public static Color SKINTEXTHIGHCOLOR = Color.FromArgb(255, 255, 255);
            public static Color SKINSELECTGREYCOLOR = Color.FromArgb(114, 119, 130);
            public static Color SKINSELECTCOLORMODERN = Color.FromArgb(21, 125, 192);
            public static Color SKINSELECTCOLORMODERNHOVER = Color.FromArgb(41, 145, 212);
            public static Color SKINSELECTCOLORMODERNPRESSED = Color.FromArgb(11, 95, 152);
            public static Color SKINSELECTCOLORMODERNHIGH = Color.FromArgb(61, 174, 233);
            public static Color SKINSELECTCOLORMASK = Color.FromArgb(240, 180, 0);
            public static Color SKINACTIVECOLOR = Color.FromArgb(255, 165, 0);
            public static Color SKINREDCOLOR = Color.FromArgb(220, 50, 50);
        }

        public enum CHECKBOXSTYLES { CHECKBOX_NONE }

        public static SolidBrush skintextbackbrush = new SolidBrush(KNOWNCOLORS.SKINTEXTBACKCOLOR);
        public static SolidBrush skinfacedarkestbrush = new SolidBrush(Color.FromArgb(32, 32, 32));
        public static SolidBrush skinfacedarkerbrush = new SolidBrush(KNOWNCOLORS.SKINFACEDARKERCOLOR);
        public static SolidBrush skinfacedarkbrush = new SolidBrush(KNOWNCOLORS.SKINFACEDARKCOLOR);
        public static SolidBrush skinfacepressbrush = new SolidBrush(KNOWNCOLORS.SKINFACEPRESSCOLOR);
        public static SolidBrush skinfacecheckbrush = new SolidBrush(KNOWNCOLORS.SKINFACECHECKCOLOR);
        public static SolidBrush skinfacelightbrush = new SolidBrush(KNOWNCOLORS.SKINFACELIGHTCOLOR);
        public static SolidBrush skinfacelighterbrush = new SolidBrush(KNOWNCOLORS.SKINFACELIGHTERCOLOR);
        public static SolidBrush skintextlowbrush = new SolidBrush(KNOWNCOLORS.SKINTEXTLOWCOLOR);
        public static SolidBrush skintextbrush = new SolidBrush(KNOWNCOLORS.SKINTEXTCOLOR);
        public static SolidBrush skinmoderngreybrush = new SolidBrush(Color.FromArgb(130, 130, 130));
        public static SolidBrush skinselectgreybrush = new SolidBrush(KNOWNCOLORS.SKINSELECTGREYCOLOR);
        public static SolidBrush skinselectbrushmodern = new SolidBrush(KNOWNCOLORS.SKINSELECTCOLORMODERN);
        public static SolidBrush skinselectbrushmodernhover = new SolidBrush(KNOWNCOLORS.SKINSELECTCOLORMODERNHOVER);
        public static SolidBrush skinselectbrushmodernhigh = new SolidBrush(KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH);

        /// <summary>
        /// Set by the program from the screen DPI (96 DPI gives 1); every skin size is scaled by
        /// these.
        /// </summary>
        public static float monitordpixfactor = 1f;
        public static float monitordpiyfactor = 1f;

        /// <summary>
        /// True while the program runs, false inside a forms designer.
        /// </summary>
        public static bool skinrunmode = LicenseManager.UsageMode == LicenseUsageMode.Runtime;
        public static bool mastercloseflag;
        /// <summary>
        /// The system double click time in ticks, compared with DateAndTime.Now.Ticks differences.
        /// </summary>
        public static long doubleclicktime = SystemInformation.DoubleClickTime * TimeSpan.TicksPerMillisecond;
        public static Transition maintransition = new Transition();

        /// <summary>
        /// One rectangle per monitor; a single screen wider than 16:9 holds several monitors side by
        /// side. fSkin maximizes onto the monitor under the form's centre.
        /// </summary>
        internal static Rectangle[] monitorrectangles = new Rectangle[0];

        public static void InferMonitorRectangles(Screen[] screens, int monitors, int hres)
        {
            if (screens.Length >= monitors || screens.Length != 1)
            {
                monitorrectangles = Array.ConvertAll(screens, s => s.WorkingArea);
                return;
            }
            // One screen for several monitors: 3840x1080 with 2 monitors of 1920 gives two halves.
            var area = screens[0].WorkingArea;
            if (hres <= 0) hres = area.Width / monitors;
            monitorrectangles = new Rectangle[monitors];
            for (int i = 0; i < monitors; i++)
                monitorrectangles[i] = Rectangle.Intersect(area, new Rectangle(screens[0].Bounds.X + i * hres, area.Y, hres, area.Height));
        }

        /// <summary>
        /// radiusy defaults to radiusx; a radius of 0 gives plain corners.
        /// </summary>
        public static GraphicsPath CreateRoundedRectangle(Rectangle rect, int radiusx, int radiusy = -1)
        {
            if (radiusy < 0) radiusy = radiusx;
            var path = new GraphicsPath();
            if (radiusx <= 0 || radiusy <= 0)
            {
                path.AddRectangle(rect);
                return path;
            }
            int dx = Math.Min(2 * radiusx, rect.Width), dy = Math.Min(2 * radiusy, rect.Height);
            path.AddArc(rect.X, rect.Y, dx, dy, 180, 90);
            path.AddArc(rect.Right - dx, rect.Y, dx, dy, 270, 90);
            path.AddArc(rect.Right - dx, rect.Bottom - dy, dx, dy, 0, 90);
            path.AddArc(rect.X, rect.Bottom - dy, dx, dy, 90, 90);
            path.CloseFigure();
            return path;
        }
    }
}
