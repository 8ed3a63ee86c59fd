using System.Drawing;
using System.Drawing.Drawing2D;

namespace RenviNia.AT7
{
	public class CreateRegion
	{
		/// <summary>
		/// Pixels matching the top-left color count as background; each row adds one-pixel-high
		/// rectangles covering the runs of any other color.
		/// </summary>
		public static GraphicsPath CalculateControlGraphicsPath(Bitmap bitmap)
		{
			GraphicsPath path = new GraphicsPath();
			Color pixel = bitmap.GetPixel(0, 0);
			int num = 0;
			for (int i = 0; i < bitmap.Height; i++)
			{
				num = 0;
				for (int j = 0; j < bitmap.Width; j++)
				{
					if (bitmap.GetPixel(j, i) != pixel)
					{
						num = j;
						int x = j;
						x = num;
						while (x < bitmap.Width)
						{
							if (bitmap.GetPixel(x, i) == pixel) break;
							x++;
						}
						path.AddRectangle(new Rectangle(num, i, x-num, 1));
						j = x;
					}
				}
			}
			return path;
		}

	}
}
