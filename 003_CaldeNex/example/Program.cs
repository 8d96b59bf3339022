// Example of 003_CaldeNex: drives the host application through its typed interop. It opens the
// breadboard named on the command line, or takes the one active in a running CaldeNex.
namespace CaldeNexExample
{
    using System;
    using CaldeNex;
    using Microsoft.VisualBasic;

    static class Program
    {
        static int Main(string[] args)
        {
            var app = (Application)Interaction.CreateObject("CaldeNex.Application");
            var bb = (Document)(args.Length > 0 ? app.open(args[0]) : app.activeBreadboard());
            Console.WriteLine("CaldeNex version " + app.versionNumber());
            if (bb == null)
            {
                Console.WriteLine("No active breadboard.");
                return 1;
            }
            Console.WriteLine("Breadboard " + bb.title() + " (" + bb.pathName() + ")");
            bb.SimulationStatus += (generation, evaluation, epoch, exemplar) => Console.WriteLine("Status: epoch " + epoch + ", exemplar " + exemplar);
            bb.RunComplete += stoppedByUser => Console.WriteLine("RunComplete, stopped by user: " + stoppedByUser);
            bb.selectKind("StaticControl", 0);
            var control = (string)((object[,])bb.getSelection())[0, 0];
            Console.WriteLine("Control " + control + ": " + bb.send(control + ".exemplars ( )") + " exemplars");
            bb.send(control + ".run()");
            return 0;
        }
    }
}
