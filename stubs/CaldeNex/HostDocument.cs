// Stand-in for a breadboard (network document) of the CaldeNex host application, behind
// 003_CaldeNex's CaldeNex.Document. It is not the host: it reads and writes a plain-text
// breadboard format of its own and answers the calls that the project's code makes.
//
// Breadboard format (*.nsb), one section per component, in the order the components fire:
//   # comment
//   [hiddenAxon]
//   kind = TanhAxon Axon Soma Engine      class name first, then every kind it belongs to
//   left = 300                            any other line is a value: key = value
//   nextName = outputSynapse, other       names it feeds (lastName is worked out from these)
//   engineAtAccessPoint(Pre-Activity) = inputFile
//   data = 0 0; 0 1                       rows of a stream (File), rows split by ';'
// send("name.method(args)") answers: isKindOf, className, nextName, lastName,
// isBackpropComponent (kind Backprop), channels (columns of data), saveWeightsEval(path),
// saveStreamAsASCII(path, all, comma, headings) and run() by themselves; any other method
// answers the value stored under "method" or "method(arg,...)" (TRUE/FALSE, numbers, text);
// setX(value) stores value under x; flashEnabled, fireNext default to TRUE, flashClass to the
// class name; what is not stored answers Nothing.
namespace CaldeNexHost
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Text;
    using System.Text.RegularExpressions;
    using CaldeNex;

    public class Component
    {
        public string Name;
        public List<string> Kinds = new List<string>();
        public Dictionary<string, string> Values = new Dictionary<string, string>();

        public string ClassName { get { return Kinds.Count > 0 ? Kinds[0] : ""; } }
        public bool Is(string kind) { return Kinds.Contains(kind); }
        public string Get(string key) { string v; return Values.TryGetValue(key, out v) ? v : null; }
        public string[] Names(string key) { return (Get(key) ?? "").Split(',').Select(n => n.Trim()).Where(n => n != "").ToArray(); }
    }

    public class HostDocument : Document
    {
        readonly List<Component> components = new List<Component>();
        readonly List<Component> selection = new List<Component>();
        string path = "";
        bool modified;

        public event IEventNotifySink_RunCompleteEventHandler RunComplete;
        public event IEventNotifySink_SimulationStatusEventHandler SimulationStatus;

        public HostDocument(string path) { open(path); }

        public IList<Component> Components { get { return components; } }

        Component Find(string name) { return components.FirstOrDefault(c => c.Name == name); }

        Component Named(string name)
        {
            Component c = Find(name);
            if (c == null) throw new ArgumentException("No component named '" + name + "' on the breadboard " + title() + ".");
            return c;
        }

        public void open(string lpszPathName)
        {
            components.Clear();
            selection.Clear();
            Component c = null;
            foreach (string raw in File.ReadAllLines(lpszPathName))
            {
                string line = raw.Trim();
                if (line == "" || line.StartsWith("#")) continue;
                if (line.StartsWith("[") && line.EndsWith("]"))
                    components.Add(c = new Component { Name = line.Substring(1, line.Length - 2).Trim() });
                else if (c != null && line.Contains("="))
                {
                    int eq = line.IndexOf('=');
                    string key = line.Substring(0, eq).Trim(), value = line.Substring(eq + 1).Trim();
                    if (key == "kind") c.Kinds.AddRange(value.Split((char[])null, StringSplitOptions.RemoveEmptyEntries));
                    else c.Values[key] = value;
                }
                else throw new FormatException("Not a breadboard line: " + raw);
            }
            path = Path.GetFullPath(lpszPathName);
            modified = false;
        }

        public void saveAs(string lpszPathName)
        {
            var text = new StringBuilder("# CaldeNex breadboard\n");
            foreach (Component c in components)
            {
                text.Append("\n[" + c.Name + "]\nkind = " + string.Join(" ", c.Kinds) + "\n");
                foreach (var kv in c.Values) text.Append(kv.Key + " = " + kv.Value + "\n");
            }
            File.WriteAllText(lpszPathName, text.ToString());
            path = Path.GetFullPath(lpszPathName);
            modified = false;
        }

        public void save() { saveAs(path); }
        public string pathName() { return path; }
        public string fileName() { return Path.GetFileName(path); }
        public string title() { return Path.GetFileNameWithoutExtension(path); }
        public string breadboardName() { return title(); }
        public bool isModified() { return modified; }
        public void setIsModified(int isModified) { modified = isModified != 0; }

        // Selection
        public bool selectKind(string name, int keep)
        {
            if (keep == 0) selection.Clear();
            var found = components.Where(c => c.Is(name)).ToList();
            selection.AddRange(found.Except(selection));
            return found.Count > 0;
        }

        public bool deselectKind(string name) { return selection.RemoveAll(c => c.Is(name)) > 0; }

        public void select(string name, int keep)
        {
            if (keep == 0) selection.Clear();
            Component c = Find(name);
            if (c != null && !selection.Contains(c)) selection.Add(c);
        }

        public bool deselect(string name) { return selection.RemoveAll(c => c.Name == name) > 0; }

        public object getSelection()
        {
            var result = new object[selection.Count, 2];
            for (int i = 0; i < selection.Count; i++)
            {
                result[i, 0] = selection[i].Name;
                result[i, 1] = selection[i].ClassName;
            }
            return result;
        }

        public bool onBreadboard(string name) { return Find(name) != null; }

        public void removeComponentFromStack(string name)
        {
            Component c = Named(name);
            components.Remove(c);
            selection.Remove(c);
            modified = true;
        }

        public void deleteSelection()
        {
            foreach (Component c in selection) components.Remove(c);
            modified |= selection.Count > 0;
            selection.Clear();
        }

        // Licence answers: those of the application, unlicensed unless a test sets them.
        public bool customSolutionEvaluationMode() { return HostApplication.CustomSolutionEvaluationModeAnswer; }
        public bool customSolutionLearningMode() { return HostApplication.CustomSolutionLearningModeAnswer; }
        public short customSolutionLevel() { return HostApplication.CustomSolutionLevelAnswer; }
        public bool evaluationMode() { return HostApplication.EvaluationModeAnswer; }

        // Commands: "name.method(args)", spaces allowed around the parts.
        static readonly Regex Command = new Regex(@"^\s*(?<c>[^.\s]+)\s*\.\s*(?<m>\w+)\s*\((?<a>.*)\)\s*$", RegexOptions.Singleline);

        public object send(string method)
        {
            Match m = Command.Match(method);
            if (!m.Success) throw new ArgumentException("Not a command: " + method);
            Component c = Named(m.Groups["c"].Value);
            string methodName = m.Groups["m"].Value;
            List<string> args = Arguments(m.Groups["a"].Value);
            switch (methodName)
            {
                case "isKindOf": return c.Is(args[0]);
                case "className": return c.ClassName;
                case "isBackpropComponent": return c.Is("Backprop");
                case "nextName": return c.Names("nextName");
                case "lastName": return components.Where(o => o.Names("nextName").Contains(c.Name)).Select(o => o.Name).ToArray();
                case "saveWeightsEval": SaveWeights(args[0]); return true;
                case "saveStreamAsASCII": return SaveStream(c, args[0], args[2] == "TRUE", args[3] == "TRUE");
                case "run": Run(c); return true;
            }
            string key = args.Count == 0 ? methodName : methodName + "(" + string.Join(",", args) + ")";
            string value = c.Get(key);
            if (value != null) return Value(value);
            if (methodName.StartsWith("set") && methodName.Length > 3 && args.Count == 1)
            {
                c.Values[char.ToLowerInvariant(methodName[3]) + methodName.Substring(4)] = args[0];
                modified = true;
                return null;
            }
            switch (methodName)
            {
                case "flashEnabled": case "fireNext": return true;
                case "flashClass": return c.ClassName;
                case "channels": return Rows(c).Select(r => r.Length).FirstOrDefault();
            }
            return null;
        }

        static List<string> Arguments(string text)
        {
            var args = new List<string>();
            var current = new StringBuilder();
            bool quoted = false, any = false;
            foreach (char ch in text)
            {
                if (ch == '"') { quoted = !quoted; any = true; }
                else if (ch == ',' && !quoted) { args.Add(current.ToString().Trim()); current.Clear(); any = true; }
                else { current.Append(ch); any |= !char.IsWhiteSpace(ch); }
            }
            if (any) args.Add(current.ToString().Trim());
            return args;
        }

        static object Value(string v)
        {
            int i;
            double d;
            if (v.Equals("TRUE", StringComparison.OrdinalIgnoreCase)) return true;
            if (v.Equals("FALSE", StringComparison.OrdinalIgnoreCase)) return false;
            if (int.TryParse(v, NumberStyles.Integer, CultureInfo.InvariantCulture, out i)) return i;
            if (double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, out d)) return d;
            return v;
        }

        static string[][] Rows(Component c)
        {
            return (c.Get("data") ?? "").Split(';').Select(r => r.Split((char[])null, StringSplitOptions.RemoveEmptyEntries)).Where(r => r.Length > 0).ToArray();
        }

        void SaveWeights(string file)
        {
            var text = new StringBuilder("#CaldeNex weights " + title() + "\n");
            foreach (Component c in components.Where(c => Equals(Value(c.Get("isWeightedComponent") ?? ""), true)))
                text.Append("#" + c.ClassName + " " + c.Name + "\n" + (c.Get("weights") ?? "") + "\n");
            File.WriteAllText(file, text.ToString());
        }

        bool SaveStream(Component c, string file, bool comma, bool headings)
        {
            string[][] rows = Rows(c);
            string separator = comma ? "," : "\t";
            var text = new StringBuilder();
            if (headings && rows.Length > 0)
                text.Append(string.Join(separator, rows[0].Select((v, i) => "Ch" + (i + 1))) + "\r\n");
            foreach (string[] row in rows) text.Append(string.Join(separator, row) + "\r\n");
            File.WriteAllText(file, text.ToString());
            return true;
        }

        // A run of the control: reports its epochs and exemplars, then that it completed.
        void Run(Component control)
        {
            int epochs = Convert.ToInt32(Value(control.Get("epochs") ?? "0")), exemplars = Convert.ToInt32(Value(control.Get("exemplars") ?? "0"));
            if (SimulationStatus != null) SimulationStatus(0, 0, epochs, exemplars);
            if (RunComplete != null) RunComplete(false);
        }

        // C++ fragments for the Custom Solution Wizard, built from names, kinds and links.
        public bool flashGetReady() { return true; }
        public void flashConclude() { }

        public string getFireStrings(string Component, string Prefix)
        {
            bool back = Named(Component).Is("Backprop");
            return string.Concat(components.Where(c => (c.Is("Axon") || c.Is("Synapse")) && c.Is("Backprop") == back)
                .Select(c => "\t" + Prefix + c.Name + "->fire();\r\n"));
        }

        public string getFlashConstruction(string Component, string Prefix)
        {
            return "\t" + send(Component + ".flashClass()") + " *" + Prefix + Component + ";\r\n";
        }

        public string getFlashInitialization(string Component, string Prefix)
        {
            Named(Component);
            return "\t" + Prefix + Component + "->setName(\"" + Component + "\");\r\n";
        }

        public string getFlashInterconnections(string Component, string Prefix)
        {
            return string.Concat(Named(Component).Names("nextName").Select(n => "\t" + Prefix + Component + "->setNext(" + Prefix + n + ");\r\n"));
        }

        public string getFlashPostInterconnection(string Component, string Prefix)
        {
            string gradient = Named(Component).Get("gradientName");
            return gradient == null ? "" : "\t" + Prefix + gradient + "->setErrorSoma(" + Prefix + Component + ");\r\n";
        }

        public string getFlashPreInterconnection(string Component, string Prefix) { Named(Component); return ""; }
        public string getFlashFireConclude(string Component) { return "\t" + Named(Component).Name + "->fireConclude();\r\n"; }
        public string getFlashPreRunGetReady(string Component) { Named(Component); return ""; }
        public string getFlashResetNetwork(string Component) { Named(Component); return ""; }
        public string getFunctionPrototypes(string Component) { Named(Component); return ""; }
        public string getFlashFunctions(string Component) { Named(Component); return ""; }

        // Components of the stand-in carry no DLL of their own: their DLL fragments are empty.
        public string getFlashDLLInitialization(string Component) { return ""; }
        public string getFlashDLLFunctionPrototypes(string Component) { return ""; }
        public string getFlashDLLCSWPrototypes(string Component) { return ""; }
        public string getFlashDLLFunctions(string Component, string className) { return ""; }
        public string getFlashDLLFireConclude(string Component) { return ""; }
        public string getFlashDLLEpochEnded(string Component) { return ""; }
        public string getFlashDLLExemplarEnded(string Component) { return ""; }
        public string getFlashDLLFireGetReady(string Component) { return ""; }
        public string getFlashDLLFireIsReady(string Component) { return ""; }
        public string getFlashDLLGlobalVariables() { return ""; }

        // Members that nothing in the project calls.
        static Exception NotCalled() { return new NotImplementedException("Not served by the CaldeNex stand-in."); }
        public void setStampPoint(int x, int y) { throw NotCalled(); }
        public void setAnimatePoint(int x, int y) { throw NotCalled(); }
        public void setAnimateDelta(int x, int y) { throw NotCalled(); }
        public void moveWindow(int x, int y) { throw NotCalled(); }
        public void freeAllOfKind(string className) { throw NotCalled(); }
        public void deleteObject(string name) { throw NotCalled(); }
        public void moveSelectionBy(int cx, int cy) { throw NotCalled(); }
        public void moveAnimatePointBy(int cx, int cy) { throw NotCalled(); }
        public void alignTop() { throw NotCalled(); }
        public void alignBottom() { throw NotCalled(); }
        public void alignLeft() { throw NotCalled(); }
        public void alignRight() { throw NotCalled(); }
        public void distributeHorizontal() { throw NotCalled(); }
        public void distributeVertical() { throw NotCalled(); }
        public void centerHorizontal() { throw NotCalled(); }
        public void centerVertical() { throw NotCalled(); }
        public void centerObjects() { throw NotCalled(); }
        public void moveToBack() { throw NotCalled(); }
        public void moveToFront() { throw NotCalled(); }
        public bool copyToFile(string path) { throw NotCalled(); }
        public bool pasteFromFile(string path) { throw NotCalled(); }
        public void replaceWith(string aName, string aClass) { throw NotCalled(); }
        public int animatePointX() { throw NotCalled(); }
        public int animatePointY() { throw NotCalled(); }
        public int animateDeltaX() { throw NotCalled(); }
        public int animateDeltaY() { throw NotCalled(); }
        public void maximize() { throw NotCalled(); }
        public void minimize() { throw NotCalled(); }
        public void restore() { throw NotCalled(); }
        public void copySelection() { throw NotCalled(); }
        public void cutSelection() { throw NotCalled(); }
        public void pasteToSelection() { throw NotCalled(); }
        public void setAnimatePointBottomLeft(int x, int y) { throw NotCalled(); }
        public string stampOnAndMove(string className, string onName) { throw NotCalled(); }
        public void showOpenProbes(int show) { throw NotCalled(); }
        public void sizeWindow(int cx, int cy) { throw NotCalled(); }
        public void selectMembers(string name, int keep) { throw NotCalled(); }
        public void selectRespondingTo(int forYes, string action, int keep) { throw NotCalled(); }
        public void setTitle(string name) { throw NotCalled(); }
        public void setPathName(string name) { throw NotCalled(); }
        public bool lockWindowUpdate() { throw NotCalled(); }
        public void unlockWindowUpdate() { throw NotCalled(); }
        public void runMacro(string path) { throw NotCalled(); }
        public void unselect(string name) { throw NotCalled(); }
        public void setEditModeEnabledForTextAndButtons(int aBool) { throw NotCalled(); }
        public void setPromptToSaveModifications(int aBool) { throw NotCalled(); }
        public bool promptToSaveModifications() { throw NotCalled(); }
        public string stampAndMove(string className, string name) { throw NotCalled(); }
        public string stampOnAndMoveAtAccessPoint(string aClassString, string onName, string anAccess) { throw NotCalled(); }
        public void sendDataToEngine(ref object varData, string engineName) { throw NotCalled(); }
        public bool excelEvaluationMode() { throw NotCalled(); }
        public void prepareForWizardCodeGen(string Component) { throw NotCalled(); }
        public string getFlashRunReportSpatialAccess() { throw NotCalled(); }
        public string getFlashRunSetData() { throw NotCalled(); }
        public string getFlashSetTestingTrue() { throw NotCalled(); }
        public string getFlashSetTestingFalse() { throw NotCalled(); }
        public string classNameForComponent(string Component) { throw NotCalled(); }
        public string getFlashTrainNetwork() { throw NotCalled(); }
        public string stampOnMoveAndName(string className, string onName, string newName) { throw NotCalled(); }
        public string getFlashSetUnsupervisedLearning(int aBool) { throw NotCalled(); }
        public string getFlashDLLPrepareToUpdate(string Component) { throw NotCalled(); }
        public string getFlashDLLUpdateWeights(string Component) { throw NotCalled(); }
        public string getFlashRunGetReady() { throw NotCalled(); }
        public string getFlashEpochEnded() { throw NotCalled(); }
        public void forceEvaluationMode() { throw NotCalled(); }
        public bool componentRespondsTo(string Component, string method, string parameter) { throw NotCalled(); }
        public void disableEvaluationMessages() { throw NotCalled(); }
        public string dataDirectory() { throw NotCalled(); }
        public void setWizardBuilding(int isBuilding, int excelMode) { throw NotCalled(); }
        public string getFlashDLLIncludes() { throw NotCalled(); }
        public string getFlashPrepareToFire(int isLearning) { throw NotCalled(); }
        public string getFlashPreFireGetReady(int isLearning) { throw NotCalled(); }
        public string getFlashPostFireGetReady() { throw NotCalled(); }
        public string getFlashRun(string Component) { throw NotCalled(); }
        public bool programExpired() { throw NotCalled(); }
    }
}
