namespace BellaVia;

public partial class HyDrawLibraryManager : System.Windows.Forms.Form
{
    private void CavityFootprintToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        if (mainActiveWindow != null)
        {
            if (!SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                return;
        }

        FenroVel.ManageCavities.SetResourceManager(OresManager);
        ChildForm = new FenroVel.ManageCavities();
        ShowChildForm(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Microsoft.VisualBasic.CompilerServices.Operators.ConcatenateObject(OresManager.GetString("ManageList") + ": ", ((dynamic)sender).Text)));
        tsbChildWindowName.Visible = true;
        tsbChildWindowName.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(((dynamic)sender).Text);
    }

    private void ManufacturerToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        if (mainActiveWindow != null)
        {
            if (!SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
                return;
        }

        FenroVel.ManagePropertyList.SetResourceManager(OresManager);
        ChildForm = new FenroVel.ManagePropertyList("Manufacturer");
        ShowChildForm(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Microsoft.VisualBasic.CompilerServices.Operators.ConcatenateObject(OresManager.GetString("ManageList") + ": ", ((dynamic)sender).Text)));
        tsbChildWindowName.Visible = true;
        tsbChildWindowName.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(((dynamic)sender).Text);
    }
}
