/*
 * When Skin.skinrunmode is set, each user control starts with a regular 8.25-point Segoe UI font.
 */
using System.Drawing;

namespace telmevia
{
    public class SkinUserControl : System.Windows.Forms.UserControl
    {
        public SkinUserControl()
        {
            if (Skin.skinrunmode)
            {
                Font = new Font("Segoe UI", 8.25f, FontStyle.Regular);
            }
        }
    }
}
