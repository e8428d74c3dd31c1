/*
 * Opens a linked document from a property grid. When the property's edit button is used, the
 * editor finds the entry in the owning LinkedDocuments list whose file name matches the edited
 * value and passes its full path to the shell, which starts the file's default program. The
 * entry's file name is returned, so the grid keeps the value it showed.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing.Design;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using Microsoft.VisualBasic.CompilerServices;

namespace HyDrawSystem;

internal class LinkedDocEditor : UITypeEditor
{
    private IWindowsFormsEditorService service;

    public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
    {
        if (context is not null && context.Instance is not null && provider is not null)
        {
            service = (IWindowsFormsEditorService)provider.GetService(typeof(IWindowsFormsEditorService));
            if (service is not null)
            {
                string DocPath = string.Empty;
                var _linkedDocs = (LinkedDocuments)context.Instance;
                for (int i = 0, loopTo = _linkedDocs.Count - 1; i <= loopTo; i++)
                {
                    // The loop does not stop at a match, so when several entries share a file name
                    // the last one's path is used; with no match DocPath stays empty and nothing
                    // is started.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(_linkedDocs[i].FileName, ((dynamic)value).FileName, false)))
                    {
                        DocPath = _linkedDocs[i].FullFileName;
                    }
                }

                if (!string.IsNullOrEmpty(DocPath))
                {
                    try
                    {
                        var startInfo = new ProcessStartInfo { FileName = DocPath, UseShellExecute = true };
                        Process.Start(startInfo);
                    }
                    catch (Exception e)
                    {
                        // Keeps only the text after the last apostrophe and then drops leading
                        // dots, so "a 'b'. c" becomes "c"; a message without an apostrophe is
                        // shown whole.
                        string Message = e.Message.Split('\'').Last().Trim();
                        Message = Message.TrimStart('.').Trim();
                        MessageBox.Show(Message, "HyDraw", MessageBoxButtons.OK);
                    }
                }

                return ((dynamic)value).FileName;
            }
        }

        return null;
    }

    public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
    {
        return UITypeEditorEditStyle.Modal;
    }
}
