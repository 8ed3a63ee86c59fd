/*
 * List box that imitates transparency by painting the matching part of its parent's background
 * image behind itself and behind each item, with item text drawn in gold.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using System.Windows.Forms;

namespace RenviNia.AT7
{
	public class AlphaListBox : ListBox
	{
        /// <summary>
        /// Crop of the parent image under this control, built on the first paint and reused after
        /// that; OnPaint rebuilds it only when it is null.
        /// </summary>
        public Bitmap bmBackground;
		private System.ComponentModel.Container components = null;

        public AlphaListBox()
        {
            // Требуется для поддержки конструктора Windows.Forms
            InitializeComponent();

            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            this.Cursor = Cursors.Hand;

        }

        protected override void Dispose( bool disposing )
		{
			if( disposing )
				if (components != null)
					components.Dispose();
			
			base.Dispose( disposing );
		}

        private void InitializeComponent()
        {
            this.SelectionMode = System.Windows.Forms.SelectionMode.None;
            this.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.AlphaListBox_DrawItem);
        }

        protected override void OnPaint(PaintEventArgs pea)
        {
            if (bmBackground == null)
            {
                // Left and Top are used as coordinates in the parent image, so Parent and its
                // BackgroundImage must exist and this area must lie inside that image, or the copy
                // or Clone throws.
                Rectangle parentArea = new Rectangle(this.Left, this.Top, this.ClientSize.Width, this.ClientSize.Height);
                using (Bitmap bmParent = new Bitmap(Parent.BackgroundImage))
                    bmBackground = bmParent.Clone(parentArea, Parent.BackgroundImage.PixelFormat);
            }

            pea.Graphics.DrawImage(bmBackground, pea.ClipRectangle, pea.ClipRectangle, GraphicsUnit.Pixel);
        }

        private void AlphaListBox_DrawItem(object sender, System.Windows.Forms.DrawItemEventArgs e)
        {
            // With Top 40 and an item at 16, the item's background is read from parent row 56.
            Rectangle sourceRect = new Rectangle(this.Left, this.Top + e.Bounds.Top, e.Bounds.Width, e.Bounds.Height);

            e.Graphics.DrawImage(Parent.BackgroundImage, e.Bounds, sourceRect, GraphicsUnit.Pixel);

            // An index outside the list gets only its background.
            if (e.Index >= 0 && e.Index < this.Items.Count)
                e.Graphics.DrawString(this.Items[e.Index].ToString(),
                    this.Font, Brushes.Gold, e.Bounds.Left, e.Bounds.Top);
        }

    }
}
