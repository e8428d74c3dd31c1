/*
 * Returns UITypeEditorEditStyle.None, so the property grid shows no editor button for properties
 * that use this editor.
 */
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace HyDrawSystem
{
    internal class BlockEditorButtons : UITypeEditor
    {
        private IWindowsFormsEditorService service = null;

        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.None;
        }
    }
}
