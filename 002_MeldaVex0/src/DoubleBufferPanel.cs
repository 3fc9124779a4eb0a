/*
 * Panel that paints through an off-screen buffer in a single WM_PAINT pass, so redraws don't
 * flicker; the Panel counterpart of DoubleBufferGroupBox.
 */
using System.Windows.Forms;

namespace MeldaVex._0
{
    public class DoubleBufferPanel : System.Windows.Forms.Panel
    {
        public DoubleBufferPanel()
        {
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            this.UpdateStyles();
        }
    }
}
