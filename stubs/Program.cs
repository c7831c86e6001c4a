// Entry of the stand-ins in stubs/: "unit" (temperature unit), "probe" (fuel probe) and "launch"
// (runs temperatura.exe with DataReceived raised as the .NET Framework does). Each is in its own file.
using System;
using System.Linq;

namespace StandIns
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            string[] rest = args.Skip(1).ToArray();
            switch (args.Length > 0 ? args[0] : "")
            {
                case "unit": return TemperatureUnit.Run(rest);
                case "probe": return FuelProbe.Run(rest);
                case "launch": return Launcher.Run(rest);
            }
            Console.Error.WriteLine("usage: StandIns.exe unit|probe|launch ...");
            return 2;
        }
    }
}
