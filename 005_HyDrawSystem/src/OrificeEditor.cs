/*
 * Lets a property grid open the separate orifice editor: GetEditStyle reports a modal dialog when
 * there is an instance, and EditValue, once an editor service is found, passes the value by
 * reference to EditOrifice.Edit.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace HyDrawSystem;

internal class OrificeEditor : UITypeEditor
{
    private IWindowsFormsEditorService service;

    public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
    {
        if (context is not null && context.Instance is not null && provider is not null)
        {
            service = (IWindowsFormsEditorService)provider.GetService(typeof(IWindowsFormsEditorService));
            if (service is not null)
            {
                Orifices orifices = (Orifices)value;
                EditOrifice.Edit(ref orifices);
            }
        }

        return null;
    }

    public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
    {
        if (context is not null && context.Instance is not null)
        {
            return UITypeEditorEditStyle.Modal;
        }

        // With no instance the base style is used, which for UITypeEditor is None, so no edit
        // button is shown.
        return base.GetEditStyle(context);
    }
}
