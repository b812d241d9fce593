// Placeholder art: icon5 and door2 are blank 16x16 bitmaps standing in for the original images.
using System.Drawing;

namespace paypalcc.My.Resources
{
    internal static class Resources
    {
        internal static Bitmap icon5 { get { return new Bitmap(16, 16); } }
        internal static Bitmap door2 { get { return new Bitmap(16, 16); } }
    }
}
