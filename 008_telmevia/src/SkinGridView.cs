using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Grid;

namespace telmevia
{
    public class SkinGridView : GridView
    {
        /// <summary>
        /// True while the find panel is shown and holds the focus, so typed keys belong to it.
        /// </summary>
        public bool IsFindPanelActive()
        {
            if (!IsFindPanelVisible)
            {
                return false;
            }
            foreach (Control control in GridControl.Controls)
            {
                if (control is IFindPanel && control.ContainsFocus)
                {
                    return true;
                }
            }
            return false;
        }
    }
}
