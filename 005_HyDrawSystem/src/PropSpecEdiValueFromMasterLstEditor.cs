/*
 * Modal editor that lets a PropertySpec take its value from the master list. The grid shows an
 * ellipsis button. Clicking it raises the spec's master-list event and returns the spec's value
 * after that event.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms.Design;

namespace HyDrawSystem
{
    internal class PropSpecEdiValueFromMasterLstEditor : UITypeEditor
    {
        private IWindowsFormsEditorService service = null;

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {

            // The context is checked with && before its Instance is read. Empty text is returned
            // whenever the context, the instance, the provider or the editor service is missing.
            if ((context != null && (context.Instance != null) & provider != null))
            {
                service = (IWindowsFormsEditorService)provider.GetService(typeof(IWindowsFormsEditorService));

                if (service != null)
                {
                    // The spec is looked up by the descriptor's Name, which for
                    // PropertySpecDescriptor is InternalName. The late-bound call needs the
                    // selected object to expose an Item method that accepts that name.
                    var prop = (PropertySpec)((dynamic)context.Instance).Item(context.PropertyDescriptor.Name);
                    if (prop != null)
                    {
                        prop.InvokeEditValueFromMasterListEvent();

                        // Value is read after the event handlers return, so whatever a handler
                        // stored on the spec becomes the edited value.
                        return prop.Value;
                    }
                    else
                        return string.Empty;
                }
            }
            return string.Empty;
        }

        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }
    }
}
