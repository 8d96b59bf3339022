using System;
using System.IO;
using System.Windows.Forms;

namespace CSharpShell
{
    static class Program
    {
        // The network DLL, its weights and data lie in the project folder, above bin\x64\<configuration>:
        // that folder becomes the current one, where the DLL is found by its name.
        [STAThread]
        static void Main()
        {
            string folder = AppDomain.CurrentDomain.BaseDirectory;
            while (folder != null && !File.Exists(Path.Combine(folder, GlobalConstants.BreadboardName + ".dll")))
                folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar));
            if (folder != null) Directory.SetCurrentDirectory(folder);
            Application.EnableVisualStyles();
            Application.Run(new MainForm());
        }
    }
}
