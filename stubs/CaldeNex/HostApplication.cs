// Stand-in for the CaldeNex host application's automation object ("CaldeNex.Application"),
// behind 003_CaldeNex's CaldeNex.Application. It is not the host: it opens breadboards of the
// stand-in's own format (see HostDocument.cs) in the calling process, and takes the active
// breadboard of a running CaldeNex.exe window from a small state file.
namespace CaldeNexHost
{
    using System;
    using System.Diagnostics;
    using System.IO;
    using System.Runtime.InteropServices;
    using CaldeNex;

    [ProgId("CaldeNex.Application")]
    public class HostApplication : Application
    {
        // Licence answers: unlicensed. Only a test's own call may set them otherwise.
        public static bool CustomSolutionEvaluationModeAnswer { get; set; } = true;
        public static bool CustomSolutionLearningModeAnswer { get; set; } = false;
        public static short CustomSolutionLevelAnswer { get; set; } = 0;
        public static int GPUAddonLevelAnswer { get; set; } = 0;
        public static bool EvaluationModeAnswer { get; set; } = true;

        // The host runs once: every application object of a process shares its breadboard.
        static HostDocument active;

        // <ApplicationData>/GallaVan/CaldeNex: the running window's state and the first-run file.
        public static string DataFolder
        {
            get { return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GallaVan", "CaldeNex"); }
        }

        // Two lines: the process id of the CaldeNex.exe window and its breadboard's path.
        public static string StateFile { get { return Path.Combine(DataFolder, "activeBreadboard.txt"); } }

        public int versionNumber() { return 7100; }
        public bool customSolutionEvaluationMode() { return CustomSolutionEvaluationModeAnswer; }
        public bool customSolutionLearningMode() { return CustomSolutionLearningModeAnswer; }
        public short customSolutionLevel() { return CustomSolutionLevelAnswer; }
        public int GPUAddonLevel() { return GPUAddonLevelAnswer; }
        public bool evaluationMode() { return EvaluationModeAnswer; }

        public object activeBreadboard()
        {
            if (active == null && File.Exists(StateFile))
            {
                string[] state = File.ReadAllLines(StateFile);
                if (state.Length == 2 && IsRunning(int.Parse(state[0])) && File.Exists(state[1])) active = new HostDocument(state[1]);
            }
            return active;
        }

        static bool IsRunning(int id)
        {
            try { return !Process.GetProcessById(id).HasExited; }
            catch (ArgumentException) { return false; }
        }

        public object open(string path) { return active = new HostDocument(path); }
        public object openBreadboard(string path) { return open(path); }
        public void closeBreadboard() { active = null; }
        public string pathFromNS(string relPath) { return Path.Combine(Path.GetDirectoryName(typeof(HostApplication).Assembly.Location), relPath); }
        public void restore() { }
        public void setCswMode(int aBool) { }
        public void displayInspector(int display) { }

        // Members that nothing in the project calls.
        static Exception NotCalled() { return new NotImplementedException("Not served by the CaldeNex stand-in."); }
        public object newBreadboard() { throw NotCalled(); }
        public object activateBreadboard(string breadboardName) { throw NotCalled(); }
        public string appTempDirectory() { throw NotCalled(); }
        public object breadboards(string title) { throw NotCalled(); }
        public bool runExecutableWithParameter(string exePath, string parameter) { throw NotCalled(); }
        public void maximize() { throw NotCalled(); }
        public void minimize() { throw NotCalled(); }
        public void sizeWindow(int cx, int cy) { throw NotCalled(); }
        public void moveWindow(int x, int y) { throw NotCalled(); }
        public int horizontalResolution() { throw NotCalled(); }
        public int verticalResolution() { throw NotCalled(); }
        public string pathFromActiveBreadboard(string relPath) { throw NotCalled(); }
        public string pathFromWizard(string wizName, string relPath) { throw NotCalled(); }
        public void setExcelTrainingActive(int aBool) { throw NotCalled(); }
        public int versionLevel() { throw NotCalled(); }
        public bool wantsConsultants(string aMessage, int now) { throw NotCalled(); }
        public bool wantsDLLs(string aMessage, int now) { throw NotCalled(); }
        public bool wantsFlash(string aMessage, int now) { throw NotCalled(); }
        public bool wantsUsers(string aMessage, int now) { throw NotCalled(); }
        public void runWizard(string name, string args) { throw NotCalled(); }
        public bool openApplicationDocument(string path, string parameters) { throw NotCalled(); }
        public bool openDefaultEditorWithFile(string documentPath) { throw NotCalled(); }
        public void closeApplication() { throw NotCalled(); }
        public bool runExecutable(string exePath) { throw NotCalled(); }
        public void setEvalPanelEnabled(int aBool) { throw NotCalled(); }
        public bool isModified() { throw NotCalled(); }
        public void showNoActivate() { throw NotCalled(); }
    }
}
