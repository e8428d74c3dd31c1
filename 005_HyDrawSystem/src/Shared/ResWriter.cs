/*
 * Writes the texts of a screen to a resource file for translation: each text is its own key, as
 * ResManager looks texts up. The file, "<caption>.resx", goes to the user's settings folder.
 */
using System.Collections.Generic;
using System.IO;
using System.Resources;
using System.Windows.Forms;

namespace VestLocalization
{
    public class ResWriter
    {
        public void SaveToResourceFile(Control.ControlCollection controls, string caption)
        {
            var texts = new SortedSet<string> { caption };
            AddTexts(controls, texts);
            string path = Path.Combine(new HyDrawLibraryManager_Utility.CUtility().LocalSettingsPath, caption + ".resx");
            using (var writer = new ResXResourceWriter(path))
            {
                foreach (string text in texts)
                    writer.AddResource(text, text);
            }
        }

        private static void AddTexts(Control.ControlCollection controls, ISet<string> texts)
        {
            foreach (Control control in controls)
            {
                if (!string.IsNullOrEmpty(control.Text))
                    texts.Add(control.Text);
                AddTexts(control.Controls, texts);
            }
        }
    }
}
