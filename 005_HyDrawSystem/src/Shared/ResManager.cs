/*
 * Gives every part of the program its texts in the user's language. The texts live in the
 * resource compiled from Strings.resx beside this file (neutral English); a culture without its
 * own resource falls back to the neutral one. A key with no text gives the key itself. Controls,
 * captions, tooltips and menu items are looked up by their current text: where a text has an
 * entry it is replaced, otherwise the control keeps it.
 */
using System.Globalization;
using System.Resources;
using System.Windows.Forms;

namespace VestLocalization
{
    public class ResManager
    {
        private static readonly ResourceManager oResourceManager =
            new ResourceManager("HyDrawSystem.src.Shared.Strings", typeof(ResManager).Assembly);

        public string GetString(string key)
        {
            if (string.IsNullOrEmpty(key))
                return key;
            return oResourceManager.GetString(key, CultureInfo.CurrentUICulture) ?? key;
        }

        /// <summary>
        /// The English culture, for text that is compared the same way in every language.
        /// </summary>
        public CultureInfo GetEnCurrentCulture()
        {
            return CultureInfo.GetCultureInfo("en-US");
        }

        public void UpdateFromResourceFile(Control.ControlCollection controls, ref string caption)
        {
            caption = GetString(caption);
            foreach (Control control in controls)
            {
                string text = control.Text;
                UpdateFromResourceFile(control.Controls, ref text);
                if (text != control.Text)
                    control.Text = text;
            }
        }

        public void UpdateToolTipFromResourseFile(Control.ControlCollection controls, ref ToolTip toolTip)
        {
            if (toolTip == null)
                return;
            foreach (Control control in controls)
            {
                string tip = toolTip.GetToolTip(control);
                if (!string.IsNullOrEmpty(tip))
                    toolTip.SetToolTip(control, GetString(tip));
                UpdateToolTipFromResourseFile(control.Controls, ref toolTip);
            }
        }

        public void UpdateContexControls(ToolStrip menu)
        {
            foreach (ToolStripItem item in menu.Items)
            {
                item.Text = GetString(item.Text);
                if (item is ToolStripDropDownItem dropDownItem)
                    UpdateContexControls(dropDownItem.DropDown);
            }
        }
    }
}
