/*
 * Gives properties that use this editor a drop-down style button in the property grid. Editing
 * keeps UITypeEditor's default behavior.
 */
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms.Design;

namespace HyDrawSystem
{
    internal class BalloonTypeEditor : UITypeEditor
    {
        private IWindowsFormsEditorService service = null;

        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.DropDown;
        }
    }
}
