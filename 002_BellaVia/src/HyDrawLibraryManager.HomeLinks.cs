namespace BellaVia
{
    public partial class HyDrawLibraryManager : System.Windows.Forms.Form
    {
        private void tsbConnectionLine_Click(object sender, System.EventArgs e)
        {
            if (mainActiveWindow != null && !SaveChangesOnMenuSelectionchange(mainActiveWindow.Text))
            {
                return;
            }
            tsbChildWindowName.Visible = true;
            tsbChildWindowName.Text = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(((dynamic)sender).Text);
            FenroVel.DefineConnectionLines.SetResourceManager(OresManager);
            ChildForm = new FenroVel.DefineConnectionLines();
            ShowChildForm(OresManager.GetString("ConnectionLines"));
        }

        private void LnkLblContactUs_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
        {
            LnkLblContactUs.LinkVisited = true;
            try
            {
                System.Diagnostics.ProcessStartInfo sInfo = new System.Diagnostics.ProcessStartInfo(strContactUS) { UseShellExecute = true };
                System.Diagnostics.Process.Start(sInfo);
            }
            catch (System.Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(OresManager.GetString("FollowingErrorInWebPage") + System.Environment.NewLine + ex.Message, CHyDrawExplorerCaption);
            }
        }

        private void LnkLblWhatsNew_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                System.Diagnostics.ProcessStartInfo sInfo = new System.Diagnostics.ProcessStartInfo(strWhatNew) { UseShellExecute = true };
                System.Diagnostics.Process.Start(sInfo);
            }
            catch (System.Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(OresManager.GetString("FollowingErrorInWebPage") + System.Environment.NewLine + ex.Message, CHyDrawExplorerCaption);
            }
        }

        /// <summary>
        /// Tsbupdatesymbol_ Click Event
        /// </summary>
        private void tsbupdatesymbol_Click(object sender, System.EventArgs e)
        {
            GarleFen.UpdateLibrary.SetResourceManager(OresManager);
            var updatecls = GarleFen.UpdateLibrary.GetInstance();
            if (updatecls == null)
            {
                return;
            }
            updatecls.Show();
            updatecls = null;
        }

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is not null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
