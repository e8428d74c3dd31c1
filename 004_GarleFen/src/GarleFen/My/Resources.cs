// The images of the project's resources. The art is missing, so each is a blank placeholder of its size.
using System.Drawing;

namespace GarleFen.My.Resources
{
    internal static class Resources
    {
        private static Bitmap Blank(int size)
        {
            return new Bitmap(size, size);
        }

        internal static Bitmap edit => Blank(16);
        internal static Bitmap collapse_16 => Blank(16);
        internal static Bitmap Expand => Blank(16);
        internal static Bitmap Open_standing_folder => Blank(16);
        internal static Bitmap Closed_standing_folder_64_32_24_16 => Blank(16);
        internal static Bitmap tick => Blank(32);
        internal static Bitmap tick_medium => Blank(24);
        internal static Bitmap tick_small => Blank(16);
    }
}
