// Stand-in for the CaldeNex host program (CaldeNex.exe) and, copied under their names, for its
// wizards NeuralExpert.exe and NeuralBuilder.exe. A plain window: CaldeNex.exe opens the
// breadboard named on its command line and makes it the active breadboard for other
// processes; "/dde" does the first-run work and exits. A wizard's copy only names itself.
namespace CaldeNexHost
{
    using System;
    using System.Diagnostics;
    using System.IO;
    using System.Linq;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    static class Program
    {
        [DllImport("libc")]
        static extern int execv(string path, string[] argv);

        [STAThread]
        static int Main(string[] args)
        {
            string exe = Assembly.GetEntryAssembly().Location, name = Path.GetFileNameWithoutExtension(exe);
            // Under Mono other processes see a managed program by the runtime's name. The build
            // puts a copy of the runtime named CaldeNex beside the exe: going on through it lets
            // Process.GetProcessesByName("CaldeNex") find this window.
            string runtime = Path.Combine(Path.GetDirectoryName(exe), "CaldeNex");
            if (name == "CaldeNex" && File.Exists(runtime) && File.Exists("/proc/self/comm") && File.ReadAllText("/proc/self/comm").Trim() != "CaldeNex")
                execv(runtime, new[] { runtime, exe }.Concat(args).Concat(new string[] { null }).ToArray());
            if (name != "CaldeNex")
            {
                ShowWindow(name, new[] { name + " wizard (stand-in)" });
                return 0;
            }
            if (args.Contains("/dde", StringComparer.OrdinalIgnoreCase)) return FirstRun();
            return Host(args.FirstOrDefault());
        }

        // First run: makes the host's data folder and its leads file.
        static int FirstRun()
        {
            Directory.CreateDirectory(HostApplication.DataFolder);
            string leads = Path.Combine(HostApplication.DataFolder, "NSLeads.xml");
            if (!File.Exists(leads)) File.WriteAllText(leads, "<?xml version=\"1.0\"?>\n<Leads />\n");
            return 0;
        }

        static int Host(string breadboard)
        {
            var lines = new[] { "No breadboard open." };
            if (breadboard != null)
            {
                var document = (HostDocument)new HostApplication().open(breadboard);
                Directory.CreateDirectory(HostApplication.DataFolder);
                File.WriteAllLines(HostApplication.StateFile, new[] { Process.GetCurrentProcess().Id.ToString(), document.pathName() });
                lines = new[] { document.pathName() }.Concat(document.Components.Select(c => c.Name + "  (" + c.ClassName + ")")).ToArray();
            }
            try { ShowWindow("CaldeNex", lines); }
            finally
            {
                if (breadboard != null && File.Exists(HostApplication.StateFile) && File.ReadAllLines(HostApplication.StateFile)[0] == Process.GetCurrentProcess().Id.ToString())
                    File.Delete(HostApplication.StateFile);
            }
            return 0;
        }

        static void ShowWindow(string title, string[] lines)
        {
            var list = new ListBox { Dock = DockStyle.Fill };
            list.Items.AddRange(lines);
            var form = new Form { Text = title, Width = 420, Height = 320 };
            form.Controls.Add(list);
            Application.Run(form);
        }
    }
}
