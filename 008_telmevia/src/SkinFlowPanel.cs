using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace telmevia
{
    /// <summary>
    /// A scrolling panel that places its controls in rows, in TabIndex order: FlowMargin from its
    /// edges and FlowPadding between them. With ExcludeHidden a hidden control takes no place.
    /// </summary>
    public class SkinFlowPanel : Panel
    {
        private List<Control> flowcontrols = new List<Control>();

        public SkinFlowPanel()
        {
            AutoScroll = true;
            DoubleBuffered = true;
        }

        public bool AllowMouseWheel { get; set; }
        public bool ExcludeHidden { get; set; }
        public Size FlowMargin { get; set; }
        public Size FlowPadding { get; set; }

        /// <summary>
        /// Takes the current controls as the flow, ordered by TabIndex.
        /// </summary>
        public void Init()
        {
            flowcontrols = new List<Control>();
            foreach (Control control in Controls)
            {
                flowcontrols.Add(control);
            }
            flowcontrols.Sort((a, b) => a.TabIndex.CompareTo(b.TabIndex));
            UpdateFlow(true);
        }

        /// <summary>
        /// Places the flow again; scrolltop scrolls back to the first row.
        /// </summary>
        public void UpdateFlow(bool scrolltop)
        {
            SuspendLayout();
            if (scrolltop)
            {
                AutoScrollPosition = Point.Empty;
            }
            var origin = AutoScrollPosition;
            int x = FlowMargin.Width, y = FlowMargin.Height, rowheight = 0;
            int right = ClientSize.Width - FlowMargin.Width;
            foreach (var control in flowcontrols)
            {
                if (ExcludeHidden && !control.Visible)
                {
                    continue;
                }
                // A control that does not fit starts a new row, unless it is the first of its row.
                if (x > FlowMargin.Width && x + control.Width > right)
                {
                    x = FlowMargin.Width;
                    y += rowheight + FlowPadding.Height;
                    rowheight = 0;
                }
                control.Location = new Point(origin.X + x, origin.Y + y);
                x += control.Width + FlowPadding.Width;
                rowheight = Math.Max(rowheight, control.Height);
            }
            ResumeLayout();
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            base.OnSizeChanged(e);
            UpdateFlow(false);
        }

        // A control reports itself hidden while its panel is, so the flow is placed again on
        // showing.
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            if (Visible)
            {
                UpdateFlow(false);
            }
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            if (AllowMouseWheel)
            {
                base.OnMouseWheel(e);
            }
        }
    }
}
