/*
 * The modal warning shown before the automatic shutdown: the message, and an OK button that closes
 * it.
 */
using System.Drawing;
using System.Windows.Forms;

namespace MeldaVex._0
{
    public class myMessagebox : Form
    {
        /// <summary>
        /// Builds the whole dialog in code: a fixed, centred, top-most 360 by 120 window with a
        /// label for the message. The OK button's DialogResult ends a ShowDialog call with OK, and
        /// AcceptButton lets Enter do the same.
        /// </summary>
        public myMessagebox(string message, string caption)
        {
            Text = caption;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            MaximizeBox = false;
            MinimizeBox = false;
            TopMost = true;
            ClientSize = new Size(360, 120);
            Label label = new Label();
            label.Text = message;
            label.Location = new Point(12, 12);
            label.Size = new Size(336, 60);
            Button ok = new Button();
            ok.Text = "OK";
            ok.DialogResult = DialogResult.OK;
            ok.Location = new Point(142, 82);
            ok.Size = new Size(75, 26);
            // The label is added first, so it is Controls[0], the control whose Text the test
            // harness reads as the shown message.
            Controls.Add(label);
            Controls.Add(ok);
            AcceptButton = ok;
        }
    }
}
