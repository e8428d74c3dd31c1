/*
 * Opens the design-properties editor that matches the checked category toolbar button, titles it
 * with the clicked menu item's text, and shows that text in a toolbar label.
 */
using Microsoft.VisualBasic.CompilerServices;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : System.Windows.Forms.Form
    {
        private void mnucompDesignProperties_Click(object sender, System.EventArgs e)
        {
            // A false result from the save prompt cancels the whole click; with no active window
            // the prompt is skipped.
            if (mainActiveWindow is not null && !SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                return;

            if (tsbComponents.Checked | tsbAccessories.Checked)
            {
                FenroVel.ComponentDesignProperties.SetResourceManager(OresManager);
                ChildForm = new FenroVel.ComponentDesignProperties(false, false);
                // Text is read through dynamic, so it is resolved at run time on whatever control
                // raised the click.
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            else if (tsbExternalPorts.Checked)
            {
                FenroVel.fPortDesignProperties.SetResourceManager(OresManager);
                ChildForm = new FenroVel.fPortDesignProperties();
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            else if (tsbConnections.Checked)
            {
                FenroVel.fConnectionDesignProperties.SetResourceManager(OresManager);
                ChildForm = new FenroVel.fConnectionDesignProperties(false);
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            else if (tsbSubSystems.Checked)
            {
                FenroVel.ComponentDesignProperties.SetResourceManager(OresManager);
                // Subsystems reuse the component editor; only the second flag differs from the
                // components branch.
                ChildForm = new FenroVel.ComponentDesignProperties(false, true);
                ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
            }
            // This runs even when no category is checked, so the label can appear without a new
            // editor being opened.
            tsbChildWindowName.Visible = true;
            tsbChildWindowName.Text = Conversions.ToString(((dynamic)sender).Text);
        }
    }
}
