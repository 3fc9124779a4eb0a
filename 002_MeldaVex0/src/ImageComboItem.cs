/*
 * One entry of an ImageCombo: its text, the index of its icon in the combo's ImageList, whether it
 * is drawn in bold, its own colour (Transparent means not set) and a value kept beside it.
 */
using System.Drawing;

namespace MeldaVex._0
{
    public class ImageComboItem
    {
        string _text;
        int _imageIndex;
        bool _mark;
        Color _foreColor;
        string _itemValue;

        public ImageComboItem(string text, int imageIndex, bool mark)
        {
            Text = text;
            ImageIndex = imageIndex;
            Mark = mark;
            ForeColor = Color.FromKnownColor(KnownColor.Transparent);
        }

        public string Text
        {
            set { _text = value; }
            get { return _text; }
        }

        public int ImageIndex
        {
            set { _imageIndex = value; }
            get { return _imageIndex; }
        }

        public bool Mark
        {
            set { _mark = value; }
            get { return _mark; }
        }

        public Color ForeColor
        {
            set { _foreColor = value; }
            get { return _foreColor; }
        }

        public string ItemValue
        {
            set { _itemValue = value; }
            get { return _itemValue; }
        }

        public override string ToString()
        {
            return Text;
        }
    }
}
