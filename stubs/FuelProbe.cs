// Stand-in for the digital fuel probe (and, with --test, its registrar) of 002_SondaConfig. It reads
// the program's bytes on standard input and writes its replies on standard output.
// Arguments: HEIGHTFILE, a file holding the current height in mm (e.g. 512.3), or "status N"
// (N 1 to 4); it is read again at each query, so the height can be changed while it runs.
//   "#?!"                 -> 0x0A 0x0D and five digits, the height in tenths of a mm (status: 0000N)
//   "$BEGIN!...$END!"     -> "$OK!" and the table is kept, or "$ERR" for a malformed string
//   Chr(2) "?" Chr(3)     -> 0x06 0x30 and two ASCII hex digits of the value the kept table gives
//                            at the current height, or 0x15 while it holds no table
// With "--test B1 [B2 B3]" (hex bytes, e.g. 7f or fb) it instead sends those bytes every 200 ms.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace StandIns
{
    static class FuelProbe
    {
        static readonly Regex Table = new Regex(
            @"^\$BEGIN!WYS_\$H(\d{5})!OBJ_\$V(\d{5,})!(?:\$NEXT!WYS_\$H(\d{5})!OBJ_\$V(\d{5,})!)*\$REJESTR!\$\w+!\$END!$");

        public static int Run(string[] args)
        {
            Stream input = Console.OpenStandardInput(), output = Console.OpenStandardOutput();
            if (args.Length > 1 && args[1] == "--test")
            {
                var bytes = args.Skip(2).Select(a => Convert.ToByte(a, 16)).ToArray();
                new Thread(() =>
                {
                    while (true)
                    {
                        output.Write(bytes, 0, bytes.Length);
                        output.Flush();
                        Thread.Sleep(200);
                    }
                }) { IsBackground = true }.Start();
                while (input.ReadByte() != -1) { }
                return 0;
            }
            string heightFile = args[0];
            var heights = new List<int>();   // tenths of a mm, rising
            var volumes = new List<int>();
            var line = new StringBuilder();
            int b;
            while ((b = input.ReadByte()) != -1)
            {
                line.Append((char)b);
                string text = line.ToString();
                byte[] reply = null;
                if (text.Contains("$BEGIN!"))
                {
                    if (!text.EndsWith("$END!"))
                        continue;
                    var m = Table.Match(text.Substring(text.IndexOf("$BEGIN!")));
                    if (m.Success)
                    {
                        heights = new[] { m.Groups[1] }.Concat(m.Groups[3].Captures.Cast<Capture>()).Select(c => int.Parse(c.Value)).ToList();
                        volumes = new[] { m.Groups[2] }.Concat(m.Groups[4].Captures.Cast<Capture>()).Select(c => int.Parse(c.Value)).ToList();
                    }
                    reply = Encoding.ASCII.GetBytes(m.Success ? "$OK!" : "$ERR");
                }
                else if (text.EndsWith("#?!"))
                    reply = Encoding.ASCII.GetBytes("\n\r" + Height(heightFile).ToString("00000"));
                else if (text.EndsWith("\u0002?\u0003"))
                    reply = heights.Count == 0 ? new byte[] { 0x15 }
                        : Encoding.ASCII.GetBytes("\u00060" + Volume(heights, volumes, Height(heightFile)).ToString("X2"));
                else if (!text.EndsWith("$CLEAR!"))
                    continue;
                line.Clear();
                if (reply != null)
                {
                    output.Write(reply, 0, reply.Length);
                    output.Flush();
                }
            }
            return 0;
        }

        static int Height(string file)
        {
            string text = File.ReadAllText(file).Trim();
            if (text.StartsWith("status"))
                return int.Parse(text.Substring(6));
            return (int)Math.Round(double.Parse(text.Replace(',', '.'), CultureInfo.InvariantCulture) * 10);
        }

        // Linear between the two table points around the height, held at the ends.
        static int Volume(List<int> heights, List<int> volumes, int height)
        {
            int i = heights.FindIndex(h => h >= height);
            if (i < 0) return Math.Min(volumes[volumes.Count - 1], 255);
            if (i == 0) return volumes[0];
            double share = (double)(height - heights[i - 1]) / (heights[i] - heights[i - 1]);
            return Math.Min((int)Math.Round(volumes[i - 1] + share * (volumes[i] - volumes[i - 1])), 255);
        }
    }
}
