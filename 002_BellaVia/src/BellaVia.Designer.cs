using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.CodeDom.Compiler;
using System.Drawing;
using System.Windows.Forms;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : Form
    {
    }

    public class MyToolStripProfessionalColorTable : ProfessionalColorTable
    {
        public override Color ButtonCheckedGradientBegin
        {
            get
            {
                return Color.Orange;
            }
        }

        public override Color ButtonCheckedGradientEnd
        {
            get
            {
                return Color.Khaki;
            }
        }

        public override Color ToolStripGradientBegin 
        {
            get
            {
                return SystemColors.GradientInactiveCaption;
            }
        }

        public override Color ToolStripGradientMiddle
        {
            get
            {
                return SystemColors.GradientInactiveCaption;
            }
        }
        public override Color ToolStripGradientEnd 
        {
            get
            {
                return Color.LightSlateGray;
            }
        }
    }

    public class MyToolStripSmallProfessionalColorTable : ProfessionalColorTable
    {
        public override Color ButtonCheckedGradientBegin
        {
            get
            {
                return Color.Lavender;
            }
        }

        public override Color ButtonCheckedGradientMiddle
        {
            get
            {
                return Color.Aquamarine;
            }
        }
        public override Color ButtonCheckedGradientEnd
        {
            get
            {
                return Color.Aqua;
            }
        }

        public override Color ToolStripGradientBegin 
        {
            get
            {
                return Color.Lavender;
            }
        }

        public override Color ToolStripGradientMiddle
        {
            get
            {
                return Color.Lavender;
            }
        }
        public override Color ToolStripGradientEnd
        {
            get
            {
                return Color.LightSteelBlue;
            }
        }
    }
}
