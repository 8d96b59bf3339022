using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace CSharpShell
{
    // Trains the network that the Custom Solution Wizard built on the input and desired data, and
    // tests it on the input data.
    public partial class MainForm : Form
    {
        const string Dll = GlobalConstants.BreadboardName + ".dll";
        const int NS_RECALL_NETWORK = 0, NS_LEARNING_NETWORK = 1;

        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int createNetwork(ref IntPtr aNN, int networkType, string password);
        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int destroyNetwork(IntPtr aNN);
        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int loadWeights(IntPtr aNN, string weightsPathName);
        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int saveWeights(IntPtr aNN, string weightsPathName);
        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int getInputOutputInfo(IntPtr aNN, ref int inputs, ref int outputs);
        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int getResponse(IntPtr aNN, int exemplars, double[] inputData, [Out] double[] outputData);
        [DllImport(Dll, CallingConvention = CallingConvention.Cdecl)] static extern int train(IntPtr aNN, int epochs, int exemplars, double[] inputData, double[] desiredData, int CVExemplars, double[] CVInputData, double[] CVDesiredData);

        IntPtr network;
        readonly string weights = GlobalConstants.BreadboardName + ".nsw";

        public MainForm()
        {
            InitializeComponent();
            trainButton.Enabled = !GlobalConstants.RecallOnlyNetwork;
            int code = createNetwork(ref network, GlobalConstants.RecallOnlyNetwork ? NS_RECALL_NETWORK : NS_LEARNING_NETWORK, null);
            if (code == 0) code = loadWeights(network, weights);
            outputBox.Text = code == 0 ? "Network loaded from " + weights : "Network error " + code;
        }

        // A tab-delimited data file with a heading row, exemplar after exemplar.
        static double[] ReadData(string fileName, out int exemplars)
        {
            var lines = File.ReadAllLines(fileName).Skip(1).Where(line => line.Trim() != "").ToArray();
            exemplars = lines.Length;
            return lines.SelectMany(line => line.Split('\t')).Select(value => double.Parse(value, CultureInfo.InvariantCulture)).ToArray();
        }

        void trainButton_Click(object sender, EventArgs e)
        {
            int exemplars;
            double[] input = ReadData("InputData.txt", out exemplars);
            int code = train(network, GlobalConstants.NumberOfEpochs, exemplars, input, ReadData("DesiredData.txt", out exemplars), 0, null, null);
            if (code == 0) code = saveWeights(network, weights);
            outputBox.Text = code == 0 ? "Trained " + GlobalConstants.NumberOfEpochs + " epochs; best weights in BestWeights.nsw" : "Network error " + code;
        }

        void testButton_Click(object sender, EventArgs e)
        {
            int exemplars, inputs = 0, outputs = 0;
            double[] input = ReadData("InputData.txt", out exemplars);
            getInputOutputInfo(network, ref inputs, ref outputs);
            var output = new double[exemplars * outputs];
            int code = getResponse(network, exemplars, input, output);
            outputBox.Text = code != 0 ? "Network error " + code : string.Join("\r\n", Enumerable.Range(0, exemplars).Select(i => string.Join("\t", output.Skip(i * outputs).Take(outputs))));
        }

        void MainForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            if (network != IntPtr.Zero) destroyNetwork(network);
        }
    }
}
