/*
 * Builds a control outline from a bitmap: the top-left pixel's colour counts as background, and
 * each horizontal run of other colours becomes a rectangle one pixel high.
 */
using System.Drawing;
using System.Drawing.Drawing2D;

namespace RenviNia.AT7
{
	public class CreateRegion
	{
		public static GraphicsPath CalculateControlGraphicsPath(Bitmap bitmap)
		{
			GraphicsPath path = new GraphicsPath();
			Color background = bitmap.GetPixel(0, 0);
			int runStart = 0;
			for (int i = 0; i < bitmap.Height; i++)
			{
				for (int j = 0; j < bitmap.Width; j++)
				{
					if (bitmap.GetPixel(j, i) != background)
					{
						runStart = j;
						int x = j;
						while (x < bitmap.Width)
						{
							if (bitmap.GetPixel(x, i) == background) break;
							x++;
						}
						// Example: row 4 reading B X X B adds Rectangle(1, 4, 2, 1).
						path.AddRectangle(new Rectangle(runStart, i, x-runStart, 1));
						j = x;
					}
				}
			}
			return path;
		}

	}
}
