// The error dialogs that JalnoVikException shows for a failed call to the online service.
using System;
using System.Drawing;
using System.Windows.Forms;
using VestLocalization;

namespace GarleFen
{
    /// <summary>Shown when the online service cannot be reached (endpoint not found, protocol or communication error).</summary>
    public class WebServiceConnectionErrorMsgBox : Form
    {
        private static ResManager resManager;

        public static void SetResourceManager(ResManager oResManager)
        {
            resManager = oResManager;
        }

        public WebServiceConnectionErrorMsgBox(Exception Ex)
        {
            ErrorDialog.Build(this, resManager, resManager.GetString("UnableToConnectToCydevikServer") + Environment.NewLine + Environment.NewLine + Ex.Message);
        }
    }

    /// <summary>Shown when the service refuses the message's credentials.</summary>
    public class WebserviceMessageSecurityException : Form
    {
        private static ResManager resManager;

        public static void SetResourceManager(ResManager oResManager)
        {
            resManager = oResManager;
        }

        public WebserviceMessageSecurityException()
        {
            ErrorDialog.Build(this, resManager, resManager.GetString("UnableToConnectToCydevikServer"));
        }
    }

    /// <summary>Shown for any other error the service reports.</summary>
    public class CydeVik : Form
    {
        private static ResManager resManager;

        public static void SetResourceManager(ResManager oResManager)
        {
            resManager = oResManager;
        }

        public CydeVik(Exception Ex)
        {
            ErrorDialog.Build(this, resManager, Ex.Message);
        }
    }

    internal static class ErrorDialog
    {
        /// <summary>Lays out a message and an OK button on the dialog.</summary>
        internal static void Build(Form dialog, ResManager resManager, string message)
        {
            dialog.Text = resManager.GetString("HydrawUpdateSymbolLibrary");
            dialog.FormBorderStyle = FormBorderStyle.FixedDialog;
            dialog.StartPosition = FormStartPosition.CenterScreen;
            dialog.MaximizeBox = false;
            dialog.MinimizeBox = false;
            dialog.ClientSize = new Size(420, 150);
            var label = new Label { Text = message, Location = new Point(12, 12), Size = new Size(396, 90) };
            var butOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(333, 112), Size = new Size(75, 26) };
            dialog.Controls.Add(label);
            dialog.Controls.Add(butOK);
            dialog.AcceptButton = butOK;
        }
    }
}
