/*
 * Scales the images of a control's buttons to the screen's DPI, so that they keep their size
 * beside the DPI-scaled text. At 96 DPI nothing changes.
 */
using System.Drawing;
using System.Windows.Forms;

namespace HyDrawSystem
{
    internal static class HighDpiHelper
    {
        public static void AdjustControlImagesDpiScale(Control container)
        {
            float scale;
            using (Graphics g = container.CreateGraphics())
                scale = g.DpiX / 96f;
            if (scale == 1f)
                return;
            AdjustImages(container.Controls, scale);
        }

        private static void AdjustImages(Control.ControlCollection controls, float scale)
        {
            foreach (Control control in controls)
            {
                if (control is ButtonBase button && button.Image != null)
                    button.Image = new Bitmap(button.Image, (int)(button.Image.Width * scale), (int)(button.Image.Height * scale));
                AdjustImages(control.Controls, scale);
            }
        }
    }
}
