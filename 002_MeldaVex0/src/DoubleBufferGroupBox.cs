/*
 * GroupBox that paints through an off-screen buffer in a single WM_PAINT pass, so redraws don't
 * flicker.
 */
using System.Windows.Forms;

namespace MeldaVex._0
{
    public class DoubleBufferGroupBox : System.Windows.Forms.GroupBox
    {
        public DoubleBufferGroupBox()
        {
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            this.UpdateStyles();
        }
    }
}
