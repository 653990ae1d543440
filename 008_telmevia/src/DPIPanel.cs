using System.Windows.Forms;

namespace telmevia
{
    /// <summary>
    /// A plain container; Buffered paints it double buffered.
    /// </summary>
    public class DPIPanel : Panel
    {
        public bool Buffered
        {
            get { return DoubleBuffered; }
            set { DoubleBuffered = value; }
        }
    }
}
