using System.Windows.Forms;

namespace telmevia
{
    /// <summary>
    /// A menu item for SkinMenuRenderer; a header item is drawn as a caption of the items below.
    /// </summary>
    public class SkinMenuItem : ToolStripMenuItem
    {
        public SkinMenuItem(string text, int index, bool header) : base(text)
        {
            Index = index;
            ItemHeader = header;
        }

        public int Index { get; private set; }
        public bool ItemHeader { get; set; }
    }
}
