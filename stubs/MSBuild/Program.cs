// Stand-in for MSBuild.exe as 001_CustomSolutionWizard runs it: `MSBuild.exe "<folder>\Win32Project1.sln"`.
// There is no C++ compiler here. It reads the solution and each Visual C++ project it names,
// checks that every source (ClCompile) and library (AdditionalDependencies) they name exists
// beside the project, and writes the project's DLL to <Platform>\<Configuration>\<TargetName>.dll
// beside the solution, for the solution's first configuration. That DLL lists the sources it was
// built from; it holds no machine code. Exit code 0 on success, 1 with an error line when a named
// file is missing.
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;

static class Program
{
    static string Local(string path)
    {
        return path.Replace('\\', Path.DirectorySeparatorChar);
    }

    static int Main(string[] args)
    {
        if (args.Length == 0) { Console.Error.WriteLine("MSBUILD : error MSB1003: Specify a project or solution file."); return 1; }
        string sln = Path.GetFullPath(Local(args[0]));
        if (!File.Exists(sln)) { Console.Error.WriteLine("MSBUILD : error MSB1009: Project file does not exist: " + args[0]); return 1; }
        string slnDir = Path.GetDirectoryName(sln);
        string text = File.ReadAllText(sln);

        Match cfg = Regex.Match(text, @"GlobalSection\(SolutionConfigurationPlatforms\)[^\n]*\n\s*([^|=\s]+)\|([^=\s]+)");
        string configuration = cfg.Success ? cfg.Groups[1].Value : "Debug";
        string platform = cfg.Success ? cfg.Groups[2].Value : "x64";
        int errors = 0;
        foreach (Match p in Regex.Matches(text, @"^Project\(""[^""]*""\)\s*=\s*""([^""]*)"",\s*""([^""]*\.vcxproj)""", RegexOptions.Multiline))
            errors += Build(Path.Combine(slnDir, Local(p.Groups[2].Value)), slnDir, configuration, platform);
        Console.WriteLine(errors == 0 ? "Build succeeded." : "Build FAILED.");
        return errors == 0 ? 0 : 1;
    }

    static int Build(string project, string slnDir, string configuration, string platform)
    {
        if (!File.Exists(project)) { Console.Error.WriteLine("error MSB3202: The project file \"" + project + "\" was not found."); return 1; }
        string dir = Path.GetDirectoryName(project);
        XDocument doc = XDocument.Load(project);
        XNamespace ns = doc.Root.Name.Namespace;
        Func<XElement, bool> applies = e => e.AncestorsAndSelf().All(a => Holds((string)a.Attribute("Condition"), dir));

        var sources = doc.Descendants(ns + "ClCompile").Where(e => e.Attribute("Include") != null && applies(e)).Select(e => (string)e.Attribute("Include")).ToList();
        var named = sources.Concat(doc.Descendants(ns + "AdditionalDependencies").Where(applies).SelectMany(e => e.Value.Split(';')).Select(s => s.Trim()).Where(s => s != "" && !s.StartsWith("%(")));
        int errors = 0;
        foreach (string file in named.Where(f => !File.Exists(Path.Combine(dir, Local(f)))))
        {
            Console.Error.WriteLine(project + ": fatal error C1083: Cannot open file: '" + file + "': No such file or directory");
            errors++;
        }
        if (errors > 0) return errors;

        string target = doc.Descendants(ns + "TargetName").Select(e => e.Value).FirstOrDefault() ?? Path.GetFileNameWithoutExtension(project);
        string outDir = Path.Combine(slnDir, platform, configuration);
        Directory.CreateDirectory(outDir);
        var dll = new StringBuilder("Stand-in build of " + Path.GetFileName(project) + " (" + configuration + "|" + platform + ") from:\n");
        foreach (string s in sources) dll.AppendLine(s + " " + new FileInfo(Path.Combine(dir, Local(s))).Length + " bytes");
        File.WriteAllText(Path.Combine(outDir, target + ".dll"), dll.ToString());
        Console.WriteLine(Path.GetFileNameWithoutExtension(project) + " -> " + Path.Combine(outDir, target + ".dll"));
        return 0;
    }

    // Item conditions in the project shells: none, Exists('file') or !Exists('file').
    static bool Holds(string condition, string dir)
    {
        if (string.IsNullOrEmpty(condition)) return true;
        Match m = Regex.Match(condition, @"^\s*(!?)\s*Exists\('([^']*)'\)\s*$");
        if (!m.Success) return true;
        return File.Exists(Path.Combine(dir, Local(m.Groups[2].Value))) != (m.Groups[1].Value == "!");
    }
}
