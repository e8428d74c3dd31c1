/*
 * Handles a menu command that first offers to save the open child window, then opens a
 * model-properties editor chosen by whichever category toolbar button is checked. Components,
 * accessories and subsystems share one editor configured by flags, while ports and connections use
 * their own forms. The menu item's caption becomes the child window name.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Windows.Forms;
using ComponentModelProperties = FenroVel.ComponentModelProperties;
using FenroVel;

namespace BellaVia
{
	public partial class HyDrawLibraryManager : Form
	{
		private void mnuCompModelProperties_Click(object sender, EventArgs e)
		{
			// A false result from the save prompt cancels the command; with no active window the
			// prompt is skipped.
			if (mainActiveWindow != null && SaveChangesOnMenuSelectionchange(mainActiveWindow.Text) == false)
				return;


			// Branches are tested in order, so the first checked button wins; if none is checked,
			// no editor opens but the caption below still appears.
			if (tsbComponents.Checked)
			{
				// The resource manager is set on the form class before each editor is constructed.
				ComponentModelProperties.SetResourceManager(this.OresManager);
				ChildForm = new ComponentModelProperties(includeSubSystems: false, bIncludeConnections: false, bIncludePorts:true);
				// The sender is read dynamically, so any sender exposing Text works here.
				ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
			}
			else if (tsbAccessories.Checked)
			{
				ComponentModelProperties.SetResourceManager(this.OresManager);
				ChildForm = new ComponentModelProperties(includeSubSystems: false, bIncludeConnections: false, bIncludePorts: false);
				ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
			}
			else if  (tsbExternalPorts.Checked)
			{
			
				fPortModelProperties.SetResourceManager(this.OresManager);
				ChildForm = new fPortModelProperties();
				ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
				
			}
			else if (tsbConnections.Checked)
			{
				fConnectionModelProperties.SetResourceManager(this.OresManager);
				ChildForm = new fConnectionModelProperties(false);
				ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
			
			}
			else if (tsbSubSystems.Checked)
			{
				ComponentModelProperties.SetResourceManager(this.OresManager);
				// Subsystems use the component editor with connections and ports included.
				ChildForm = new ComponentModelProperties(includeSubSystems: false, bIncludeConnections: true, bIncludePorts: true);
				ShowChildForm(Conversions.ToString(((dynamic)sender).Text));
			}
			tsbChildWindowName.Visible = true;
			tsbChildWindowName.Text = Conversions.ToString(((dynamic)sender).Text);

		}
	}
}
