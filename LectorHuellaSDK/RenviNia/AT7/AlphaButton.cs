using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace RenviNia.AT7
{
	/// <summary>
	/// Summary description for AlphaButton.
	/// </summary>
	public class AlphaButton : Button 
	{
        /// <summary>
        /// Only Normal, Hover and Pressed are ever assigned to enmState; the disabled and default
        /// looks are chosen in OnPaint from Enabled, Focused and IsDefault.
        /// </summary>
        public enum ControlState { Normal, Hover, Pressed, Default, Disabled };

		#region Fields
        private bool bCanClick = false;
        public bool bToggleDown = false;
        public Bitmap ButtonImages;
		private Container components;
        private ControlState enmState;

        protected int imageHeight = 0;
        protected int imageWidth = 0;

        protected int xOffset = 0;
        protected int yOffset = 0;
		#endregion

		#region Constructors and Initialization 
		public AlphaButton(): base()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();

            this.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, true);
            this.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(System.Windows.Forms.ControlStyles.DoubleBuffer, true);
          
            this.Cursor = Cursors.Hand;
        } 
      
        /// <summary>
        /// Builds the graphics path that defines the button outline and creates a region using that path. Also grabs the dimensions of the graphic.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void AlphaButton_BackgroundImageChanged(object sender, EventArgs e)
        {
            // only need to create the region once for each control
            if (ButtonImages == null)
            {
                // BackgroundImage is a sheet of three columns by two rows of equal tiles, so a
                // 300x100 image gives 100x50 tiles. The click region comes from the top-left tile
                // alone, so every state shares its outline. Because ButtonImages stays set, later
                // image changes do not rebuild the region.
                ButtonImages = new Bitmap(this.BackgroundImage);
                imageWidth = ButtonImages.Width / 3;
                imageHeight = ButtonImages.Height / 2;
                using (Bitmap tile = ButtonImages.Clone(new Rectangle(0, 0, imageWidth, imageHeight), ButtonImages.PixelFormat))
                using (GraphicsPath path = CreateRegion.CalculateControlGraphicsPath(tile))
                    this.Region = new System.Drawing.Region(path);
            }
        }

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		private void InitializeComponent()
		{
			this.BackgroundImageChanged += new System.EventHandler(this.AlphaButton_BackgroundImageChanged);
		}
		#endregion
		
		#region Events
		/// <summary>
		/// Forces redraw after all click event handlers are called to ensure state is correct
		/// </summary>
		/// <param name="ea"></param>
		protected override void OnClick(EventArgs ea)
		{
			// Releases mouse capture and ends the press before click handlers run, then picks
			// Hover or Normal from where the cursor is now.
			this.Capture = false;
			bCanClick = false;
			if (this.ClientRectangle.Contains(this.PointToClient(Control.MousePosition)))
				enmState = AlphaButton.ControlState.Hover;
			else
				enmState = AlphaButton.ControlState.Normal;
			// Invalidate only queues a repaint, so painting happens after the handlers return and
			// picks up any bToggleDown change they make.
			this.Invalidate();
			base.OnClick(ea);
		}

        /// <summary>
        /// Tile offsets: Normal and Default use column 1 of row 0, Hover column 0 of row 1, Pressed
        /// column 1 of row 1, Disabled column 2 of row 1. With 100x50 tiles, Disabled reads from
        /// (200, 50).
        /// </summary>
        private void OnDrawDefault(System.Drawing.Graphics g)
        {
            OnDrawNormal(g);
        }

        private void OnDrawDisabled(System.Drawing.Graphics g)
        {
            xOffset = imageWidth * 2;
            yOffset = imageHeight;
        }

        private void OnDrawHover(System.Drawing.Graphics g)
        {
            xOffset = 0;
            yOffset = imageHeight;
        }

        private void OnDrawNormal(System.Drawing.Graphics g)
        {
            xOffset = imageWidth;
            yOffset = 0;
        }

        private void OnDrawPressed(System.Drawing.Graphics g)
        {
            xOffset = imageWidth;
            yOffset = imageHeight;
        }
		/// <summary>
		/// Resets the state and redraws when the enabled state changes
		/// </summary>
		/// <param name="ea"></param>
		protected override void OnEnabledChanged(EventArgs ea)
		{
			base.OnEnabledChanged(ea);
			// Normal also covers the disabled look, since OnPaint checks Enabled inside that case.
			enmState = AlphaButton.ControlState.Normal;
			this.Invalidate();
		}

		protected override void OnMouseDown (MouseEventArgs mea)
		{	
			base.OnMouseDown(mea);
			if(mea.Button == MouseButtons.Left)
			{
				bCanClick = true;
				enmState = AlphaButton.ControlState.Pressed;
				this.Invalidate();
			}
		}

		protected override void OnMouseEnter(EventArgs ea)
		{
			base.OnMouseEnter(ea);
			enmState = AlphaButton.ControlState.Hover;
			this.Invalidate();
		}

		protected override void OnMouseLeave(EventArgs ea)
		{
			base.OnMouseLeave(ea);
			enmState = AlphaButton.ControlState.Normal;
			this.Invalidate();
		}

		protected override void OnMouseMove (MouseEventArgs mea)
		{
			base.OnMouseMove(mea);
			if(this.ClientRectangle.Contains( mea.X, mea.Y))
			{
				// Moving back inside while the button still holds capture from the press restores
				// Pressed; moving outside while pressed drops to Hover and clears the pending
				// click flag.
				if(enmState == AlphaButton.ControlState.Hover)
				{
					if(this.Capture)
					{
						if(!bCanClick)
						{
							bCanClick = true;
							enmState = AlphaButton.ControlState.Pressed;
							this.Invalidate();
						}
					}
				}
			}
			else
			{
				if(enmState == AlphaButton.ControlState.Pressed)
				{
					bCanClick = false;
					enmState = AlphaButton.ControlState.Hover;
					this.Invalidate();
				}
			}
		}
        /// <summary>
        /// Draws the button
        /// </summary>
        /// <param name="pea"></param>
        protected override void OnPaint(PaintEventArgs pea)
        {
            // Loads the tiles without building a region, in case painting runs before
            // BackgroundImageChanged. Without a background image there are no tiles to draw.
            if (ButtonImages == null && this.BackgroundImage != null) //If by chance the tiles are not loaded yet
            {
                ButtonImages = new Bitmap(this.BackgroundImage);
                imageWidth = ButtonImages.Width / 3;
                imageHeight = ButtonImages.Height / 2;
            }


            switch (this.enmState)
            {
                //Set the offset in the image based on the appropriate state
                case ControlState.Normal:
                    if (!this.Enabled)  //Grayed out
                        OnDrawDisabled(pea.Graphics);
                    else
                        if (this.bToggleDown)   //Remains glowing if it is a toggle button
                            OnDrawPressed(pea.Graphics);
                        else
                            if (this.Focused || this.IsDefault) //Glowing
                                OnDrawDefault(pea.Graphics);
                            else
                                OnDrawNormal(pea.Graphics); //Not glowing
                    break;
                case ControlState.Hover:
                    if (this.bToggleDown)
                        OnDrawPressed(pea.Graphics);
                    else
                        OnDrawHover(pea.Graphics);
                    break;
                case ControlState.Pressed:
                    OnDrawPressed(pea.Graphics);
                    break;
            }
                    
            if (ButtonImages != null)
            {
                ColorMatrix cm;
                Rectangle rDest, rSrc;
                Graphics g;

                rDest = new Rectangle(0, 0, imageWidth, imageHeight);
                rSrc = new Rectangle(this.Left, this.Top, imageWidth, imageHeight);
                g = pea.Graphics;
                // Copies the part of the parent's background image under this button, taken at its
                // Left and Top, to the button origin so the translucent tile blends over it. The
                // parent needs a BackgroundImage.
                g.DrawImage(Parent.BackgroundImage, rDest, rSrc, GraphicsUnit.Pixel); 

                ImageAttributes attr;
                cm = new ColorMatrix();
                // Colors pass through unchanged and alpha is scaled to 0.7, or 0.8 when focused or
                // default; a fully opaque pixel draws with alpha of about 178, or 204.
                cm.Matrix00 = cm.Matrix11 = cm.Matrix22 = cm.Matrix44 = 1.0f;
                cm.Matrix33 = 0.7f;

                attr = new ImageAttributes();
                // Set the color matrix attribute. 
                if (Focused || IsDefault)
                    cm.Matrix33 = 0.8f;
                attr.SetColorMatrix(cm);

                // enlargeRectangle defines the rectangle where the button graphic should go. 
                Rectangle enlargeRectangle = new Rectangle(0, 0, imageWidth, imageHeight);

                // Set the borders on the transparent background
                g.DrawImage(ButtonImages, enlargeRectangle, xOffset, yOffset, imageWidth,
                    imageHeight, GraphicsUnit.Pixel, attr);
                attr.Dispose();
            }
        }
		#endregion
	}
}
