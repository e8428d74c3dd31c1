/*
 * The status images of the Import from Excel grid. No art ships with the program, so each is a blank
 * placeholder. Every get returns a new instance, because the wizard tags each row's image
 * ("blank", "green") on the image itself.
 */
using System.Drawing;

namespace VelraLor.My.Resources
{
    internal static class Resources
    {
        internal static Bitmap Blank
        {
            get { return new Bitmap(16, 16); }
        }

        internal static Bitmap GreenTick
        {
            get { return new Bitmap(16, 16); }
        }

        internal static Bitmap NetErr
        {
            get { return new Bitmap(16, 16); }
        }
    }
}
