/*
 * Draws the combo box entries itself so that each ImageComboItem can show an icon from a shared
 * ImageList beside its text, in its own colour and optionally in bold. The constructor turns on
 * owner drawing. OnDrawItem then paints the background, the focus box, the icon at the left edge
 * and the text shifted right by the image width.
 */
using System;
using System.Windows.Forms;
using System.Drawing;

namespace MeldaVex._0
{
    public class ImageCombo : ComboBox
    {
        private ImageList imgs = new ImageList();

        public ImageCombo()
        {
            this.DrawMode = DrawMode.OwnerDrawFixed;
        }

        public ImageList ImageList
        {
            get { return imgs; }
            set { imgs = value; }
        }

       protected override void OnDrawItem(DrawItemEventArgs e)
      {
         e.DrawBackground();
         e.DrawFocusRectangle();

         // Index -1 means no item is being drawn, only the edit area. The control's Text is drawn
         // there with the same indent, so it lines up with item text.
         if (e.Index < 0)
            using (SolidBrush brush = new SolidBrush(e.ForeColor)) e.Graphics.DrawString(Text, e.Font, brush, e.Bounds.Left + imgs.ImageSize.Width, e.Bounds.Top);
         else
         {
            if (Items[e.Index].GetType() == typeof(ImageComboItem))
            {

                  ImageComboItem item = (ImageComboItem)Items[e.Index];
                  // Transparent stands for "not set". The item's own colour is used only when it
                  // holds some other colour.
                  Color color = item.ForeColor != Color.FromKnownColor(KnownColor.Transparent) ? item.ForeColor : e.ForeColor;
                  Font font   = item.Mark ? new Font(e.Font, FontStyle.Bold) : e.Font;

                  // Items with image index -1 still have their text indented by the image width,
                  // so all text starts in one column.
                  if (item.ImageIndex != -1)
                  {
                     ImageList.Draw(e.Graphics, e.Bounds.Left, e.Bounds.Top, item.ImageIndex);
                     using (SolidBrush brush = new SolidBrush(color)) e.Graphics.DrawString(item.Text, font, brush, e.Bounds.Left + imgs.ImageSize.Width, e.Bounds.Top);
                  }
                  else
                     using (SolidBrush brush = new SolidBrush(color)) e.Graphics.DrawString(item.Text, font, brush, e.Bounds.Left + imgs.ImageSize.Width, e.Bounds.Top);
                  // The bold font was made for this draw alone.
                  if (item.Mark) font.Dispose();
               
            }
            else
               using (SolidBrush brush = new SolidBrush(e.ForeColor)) e.Graphics.DrawString(Items[e.Index].ToString(), e.Font, brush, e.Bounds.Left + imgs.ImageSize.Width, e.Bounds.Top);
         }

         base.OnDrawItem(e);
      }

    }
}
