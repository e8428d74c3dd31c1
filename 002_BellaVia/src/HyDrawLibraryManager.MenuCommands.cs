/*
 * Menu commands of the main window that open the editors for property lists, component, sub-system
 * and connection types, documents and CAD files, plus the About, help, library-update and
 * symbol-view commands. Most handlers first pass the active window's caption to
 * SaveChangesOnMenuSelectionchange and stop if it returns false. The editor handlers then give the
 * target form class the shared resource manager, create the form as ChildForm, pass a localized
 * title to ShowChildForm and show that name in tsbChildWindowName. The two symbol-view handlers
 * keep one window each, created on first use, and make it mainActiveWindow.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
namespace BellaVia;

public partial class HyDrawLibraryManager : Form
{
    /// <summary>
    /// The sender is used late-bound, so any menu item that reaches this handler must carry a Tag
    /// and a Text. Its Tag selects the list that ManagePropertyList edits.
    /// </summary>
    private void EditMasterPropertyList(object sender, EventArgs e)
    {
        // VB: If Me.mainActiveWindow IsNot Nothing Then If Not SaveChangesOnMenuSelectionchange(...) Then Exit Sub
        if (this.mainActiveWindow is not null)
        {
            if (!this.SaveChangesOnMenuSelectionchange(this.mainActiveWindow.Text))
                return; // Exit Sub
        }

        FenroVel.ManagePropertyList.SetResourceManager(this.OresManager);
        dynamic menuItem = sender;
        this.ChildForm = new FenroVel.ManagePropertyList(Conversions.ToString(menuItem.Tag));

        // The child title is the localized "ManageList" text, a colon and the item's text. For
        // example, "Lists" and "Pressure" give "Lists: Pressure".
        this.ShowChildForm(Conversions.ToString(Operators.ConcatenateObject(this.OresManager.GetString("ManageList") + ": ", menuItem.Text)));

        this.tsbChildWindowName.Visible = true;
        this.tsbChildWindowName.Text = Conversions.ToString(menuItem.Text);
    }

    private void tsbAbout_Click(object sender, EventArgs e)
    {
        // ShowDialog blocks until the About box closes, and a form shown modally is not disposed
        // on close, so it is disposed here.
        var fform = new FAbout();
        fform.ShowDialog();
        fform.Dispose();
        fform = null;
    }

    // ''' <summary>
    // ''' Open Online Help
    // ''' </summary>
    private void tsbHelp_Click(object sender, EventArgs e)
    {
        int intReturn;
        // ShellExecute returns 33 when the shell starts the help address and 0 on any exception.
        // The result is not checked, so a failure shows no message.
        intReturn = ShellExecute(0, "open", strOnlineHelp, "", "", 1);
    }

    // ''' <summary>
    // ''' Update Symbol and Library files
    // ''' </summary>
    private void tsmUpdateSymbolLibrary_Click(object sender, EventArgs e)
    {
        GarleFen.UpdateLibrary.SetResourceManager(this.OresManager);
        // GetInstance may return null, and then nothing opens. The form is shown modeless, so the
        // main window stays usable while it is open.
        GarleFen.UpdateLibrary UpdateLibraryForm = GarleFen.UpdateLibrary.GetInstance();

        if (UpdateLibraryForm is null)
            return;

        UpdateLibraryForm.Show();
    }

    // ''' <summary>
    // ''' Manage ComponentList Changes
    // ''' </summary>
    private void mnuComponentTypes_Click(object sender, EventArgs e)
    {
        if (this.mainActiveWindow is not null)
        {
            if (!this.SaveChangesOnMenuSelectionchange(this.mainActiveWindow.Text))
                return;
        }

        // The checked category button decides which type editor opens. Components open
        // DefineComponentTypes(true) and accessories open DefineComponentTypes(false). For
        // external ports no branch matches and nothing opens, although ShowMainObject hides this
        // command there.
        if (this.tsbComponents.Checked | this.tsbAccessories.Checked)
        {
            FenroVel.DefineComponentTypes.SetResourceManager(this.OresManager);
            if (this.tsbComponents.Checked)
                this.ChildForm = new FenroVel.DefineComponentTypes(true);
            else
                this.ChildForm = new FenroVel.DefineComponentTypes(false);
            this.ShowChildForm(this.OresManager.GetString("ComponentTypes"));
            this.tsbChildWindowName.Visible = true;
            this.tsbChildWindowName.Text = this.OresManager.GetString("ComponentTypes");
        }
        else if (this.tsbSubSystems.Checked)
        {
            FenroVel.DefineComponentTypes.SetResourceManager(this.OresManager);
            // IsSubSystem is true here, because ShowMainObject copies it from
            // tsbSubSystems.Checked.
            this.ChildForm = new FenroVel.DefineComponentTypes(false, this.IsSubSystem);
            this.ShowChildForm(this.OresManager.GetString("SubSystemTypes"));
            this.tsbChildWindowName.Visible = true;
            this.tsbChildWindowName.Text = this.OresManager.GetString("SubSystemTypes");
        }
        else if (this.tsbConnections.Checked)
        {
            this.tsbChildWindowName.Visible = true;
            this.tsbChildWindowName.Text = this.OresManager.GetString("Connectors");
         
            FenroVel.DefineConnectionTypes.SetResourceManager(this.OresManager);
            this.ChildForm = new FenroVel.DefineConnectionTypes();
            this.ShowChildForm(this.OresManager.GetString("Connectors"));
        }
    }

    // ''' <summary>
    // ''' Change the display of Component/Subsystem
    // ''' </summary>
    private void ChangeComponentView(object sender, EventArgs e)
    {
        if (this.mainActiveWindow is not null)
        {
            if (!this.SaveChangesOnMenuSelectionchange(this.mainActiveWindow.Text))
                return;
            this.mainActiveWindow.Visible = false;
        }

        // The model view is handled by its own click handler. Only the symbol branch below sets
        // mainActiveWindow, to the component symbol window.
        if (this.tsbutModelDataView.Checked)
        {
            this.tsbutModelDataView_Click(sender, e);
        }
        else
        {
            // The window is built once and reused on later calls. When the library changes,
            // SetLibraryPathMenuItem_Click disposes it and sets the field to null, so the next
            // call builds it again from the new library. Both paths then fall through to the
            // shared maximize-and-show steps.
            if (this.windManageComponents is null)
            {
                ComponentLibraryManager.SetResourceManager(this.OresManager);
                this.windManageComponents = new ComponentLibraryManager(false, "Hydraulic Symbols", false);
                this.windManageComponents.Text = this.OresManager.GetString("ComponentsSymbols");
                this.windManageComponents.MdiParent = this;
                this.windManageComponents.BringToFront();
                this.windManageComponents.Show();
            }
            else
            {
                // Shown again maximized, not docked: Mono lays a docked maximized MDI child out
                // again and again (the window hangs).
                this.windManageComponents.FormBorderStyle = FormBorderStyle.None;
            }

            this.windManageComponents.ControlBox = false;
            this.windManageComponents.WindowState = FormWindowState.Maximized;
            this.windManageComponents.BringToFront();
            this.windManageComponents.Show();
            this.mainActiveWindow = this.windManageComponents;
        }

        this.mainActiveWindow.Visible = true;
    }

    // ''' <summary>
    // ''' Change the display of subsystems
    // ''' </summary>
    private void ChangeComponentViewForSubSystem(object sender, EventArgs e)
    {
        if (this.mainActiveWindow is not null)
        {
            if (!this.SaveChangesOnMenuSelectionchange(this.mainActiveWindow.Text))
                return;
            this.mainActiveWindow.Visible = false;
        }

        if (this.tsbutModelDataView.Checked)
        {
            this.tsbutModelDataView_Click(sender, e);
        }
        else
        {
            if (this.windManageSubsystem is null)
            {
                ComponentLibraryManager.SetResourceManager(this.OresManager);
                // This differs from the component window only in the constructor arguments and the
                // caption.
                this.windManageSubsystem = new ComponentLibraryManager(false, "SubSystems", true);
                this.windManageSubsystem.Text = this.OresManager.GetString("SubSystemSymbol");
                this.windManageSubsystem.MdiParent = this;
                this.windManageSubsystem.BringToFront();
                this.windManageSubsystem.Show();
            }
            else
            {
                // A reused window loses its border for the same reason as in ChangeComponentView.
                this.windManageSubsystem.FormBorderStyle = FormBorderStyle.None;
            }

            this.windManageSubsystem.ControlBox = false;
            this.windManageSubsystem.WindowState = FormWindowState.Maximized;
            this.windManageSubsystem.BringToFront();
            this.windManageSubsystem.Show();
            this.mainActiveWindow = this.windManageSubsystem;
        }

        this.mainActiveWindow.Visible = true;
    }

    // ''' <summary>
    // ''' Open Manager form to manage documents
    // ''' </summary>
    private void mnuDocs_Click(object sender, EventArgs e)
    {
        if (this.mainActiveWindow is not null)
        {
            if (!this.SaveChangesOnMenuSelectionchange(this.mainActiveWindow.Text))
                return;
        }

        // This follows the same save-check, create and ShowChildForm sequence as the other editor
        // commands.
        FenroVel.FManageDocuments.SetResourceManager(this.OresManager);
        this.ChildForm = new FenroVel.FManageDocuments();
        this.ShowChildForm(this.OresManager.GetString("Documents"));
        this.tsbChildWindowName.Visible = true;
        this.tsbChildWindowName.Text = this.OresManager.GetString("Documents");
    }

    // ''' <summary>
    // ''' Open Manager form to Add pdms Files
    // ''' </summary>
    private void CADFilesToolStripMenuItem_Click(object sender, EventArgs e)
    {
        if (this.mainActiveWindow is not null)
        {
            if (!this.SaveChangesOnMenuSelectionchange(this.mainActiveWindow.Text))
                return;
        }

        // The CAD-file editor is set up in the same way, with its own resource-manager call.
        HyDrawLibraryManager_AddGeometry.fManageCADFiles.SetResourceManager(this.OresManager);
        this.ChildForm = new HyDrawLibraryManager_AddGeometry.fManageCADFiles();
        this.ShowChildForm(this.OresManager.GetString("CADFiles"));
        this.tsbChildWindowName.Visible = true;
        this.tsbChildWindowName.Text = this.OresManager.GetString("CADFiles");
    }
}
