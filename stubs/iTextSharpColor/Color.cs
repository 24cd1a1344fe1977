// Bridge: iTextSharp 4.x named its colour class iTextSharp.text.Color; iTextSharp.LGPLv2.Core calls it BaseColor.
namespace iTextSharp.text
{
    public class Color : BaseColor
    {
        public static readonly Color BLUE = new Color(0, 0, 255);
        public static readonly Color RED = new Color(255, 0, 0);

        public Color(int red, int green, int blue) : base(red, green, blue)
        {
        }
    }
}
