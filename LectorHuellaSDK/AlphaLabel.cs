/*
 * A Label whose constructor lets it take a transparent background color.
 */
namespace LectorHuellaSDK
{
	public class AlphaLabel : System.Windows.Forms.Label
	{
		public AlphaLabel()
		{
			this.SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, true);
		}
	}
}
