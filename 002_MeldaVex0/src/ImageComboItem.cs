/*
 * One entry of an ImageCombo: its text, the index of its icon in the combo's ImageList, whether it
 * is drawn in bold, its own colour (Transparent means not set) and a value kept beside it.
 */
using System.Drawing;

namespace MeldaVex._0
{
    public class ImageComboItem
    {
        public ImageComboItem(string text, int imageIndex, bool mark)
        {
            Text = text;
            ImageIndex = imageIndex;
            Mark = mark;
        }

        public string Text { get; set; }
        public int ImageIndex { get; set; }
        public bool Mark { get; set; }
        public Color ForeColor { get; set; } = Color.FromKnownColor(KnownColor.Transparent);
        public string ItemValue { get; set; }

        public override string ToString()
        {
            return Text;
        }
    }
}
