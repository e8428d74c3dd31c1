/*
 * Turns an exception from a service call into a modal message, choosing the dialog by the
 * exception's runtime type name. Three connection-type names share one dialog. A security-message
 * name gets its own dialog, a timeout name gets a plain message box built from two resource
 * strings, and anything else falls to a generic dialog. The constructor creates the resource
 * manager that every branch hands to its dialog.
 */
using System;
using Microsoft.VisualBasic;
using VestLocalization;

namespace GarleFen
{
    public class JalnoVikException
    {
        private ResManager oresManager;

        /// <summary>
        /// Matching is by exact short type name, so a subclass such as FaultException, which
        /// derives from CommunicationException, skips that branch and reaches the final else.
        /// Returns true only after the security dialog.
        /// </summary>
        public bool ProcessServiceException(Exception Ex)
        {
            if (Ex.GetType().Name == "EndpointNotFoundException")
            {
                // The static setter runs before construction so the dialog reads its localized
                // text from this instance's manager.
                WebServiceConnectionErrorMsgBox.SetResourceManager(oresManager);

                WebServiceConnectionErrorMsgBox msgbox = new WebServiceConnectionErrorMsgBox(Ex);
                msgbox.ShowDialog();
            }
            else if (Ex.GetType().Name == "ProtocolException")
            {
                WebServiceConnectionErrorMsgBox.SetResourceManager(oresManager);

                WebServiceConnectionErrorMsgBox msgbox = new WebServiceConnectionErrorMsgBox(Ex);
                msgbox.ShowDialog();
            }
            else if (Ex.GetType().Name == "CommunicationException")
            {
                WebServiceConnectionErrorMsgBox.SetResourceManager(oresManager);

                WebServiceConnectionErrorMsgBox msgbox = new WebServiceConnectionErrorMsgBox(Ex);
                msgbox.ShowDialog();
            }

            else if (Ex.GetType().Name == "MessageSecurityException")
            {
                WebserviceMessageSecurityException.SetResourceManager(oresManager);
                WebserviceMessageSecurityException msgbox = new WebserviceMessageSecurityException();
                msgbox.ShowDialog();

                return true;
            }
            else if (Ex.GetType().Name == "TimeoutException")
            {
                // Joins two localized strings with a newline and a space, titled with
                // msgboxCaption.
                Interaction.MsgBox(oresManager.GetString("UnableToConnectToCydevikServer") + System.Environment.NewLine + " " + oresManager.GetString("ConnectionTimeout"), MsgBoxStyle.ApplicationModal, msgboxCaption);
            }
            else
            {
                CydeVik.SetResourceManager(oresManager);
                CydeVik msgbox = new CydeVik(Ex);
                msgbox.ShowDialog();
            }
            return false;
        }
        private string msgboxCaption = "CydeVik.com";
        public JalnoVikException()
        {
            oresManager = new ResManager();
        }
    }
}
