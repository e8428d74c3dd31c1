// Stand-in for the Windows Scripting.FileSystemObject COM class, which does not exist here. There is no COM:
// Interaction.CreateObject("Scripting.FileSystemObject") makes this class through its ProgId. It holds the
// members the program calls, doing the file work on the local file system.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace Scripting
{
    [ProgId("Scripting.FileSystemObject")]
    [ComVisible(true)]
    public class FileSystemObject
    {
        // Arguments are taken as object, as a COM class's late-bound members take any value that converts.
        public bool FolderExists(object FolderSpec)
        {
            return Directory.Exists(Convert.ToString(FolderSpec));
        }

        /// <summary>Makes one folder; like the COM class, it fails when the folder already exists.</summary>
        public void CreateFolder(object Path)
        {
            string folder = Convert.ToString(Path);
            if (Directory.Exists(folder))
                throw new IOException("File already exists: " + folder);
            Directory.CreateDirectory(folder);
        }
    }
}
