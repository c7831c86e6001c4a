// Stand-in for the three-sensor temperature unit of 001_temperatura. It reads the program's bytes on
// standard input and, on each poll "bb", writes one 10-byte frame on standard output:
// 0x24, s1a, s1b, s2a, s2b, s3a, s3b, start/stop bits, 0, 0x24.
// Arguments: t1 t2 t3 [start/stop byte, e.g. 0x41] [polls to answer before it falls silent].
// A temperature is a number such as 23.5 or -1, "brak" (no sensor) or "blad" (sensor fault).
using System;
using System.Globalization;
using System.IO;

namespace StandIns
{
    static class TemperatureUnit
    {
        public static int Run(string[] args)
        {
            var frame = new byte[10];
            frame[0] = frame[9] = 0x24;
            for (int n = 0; n < 3; n++)
            {
                var pair = Encode(args.Length > n ? args[n] : "brak");
                frame[1 + 2 * n] = pair[0];
                frame[2 + 2 * n] = pair[1];
            }
            if (args.Length > 3)
                frame[7] = Convert.ToByte(args[3], args[3].StartsWith("0x") ? 16 : 10);
            int answers = args.Length > 4 ? int.Parse(args[4]) : int.MaxValue;

            Stream input = Console.OpenStandardInput(), output = Console.OpenStandardOutput();
            int b, seen = 0;
            while ((b = input.ReadByte()) != -1)
            {
                if (b != 'b' || ++seen % 2 != 0 || answers-- <= 0)
                    continue;
                output.Write(frame, 0, frame.Length);
                output.Flush();
            }
            return 0;
        }

        // Tens digit in the low nibble of the first byte, 0x10 in its high nibble below zero;
        // units digit in the high nibble of the second byte, 0x05 in its low nibble for a half degree.
        static byte[] Encode(string text)
        {
            if (text == "brak") return new byte[] { 0x99, 0x99 };
            if (text == "blad") return new byte[] { 0xFF, 0xFF };
            double t = double.Parse(text.Replace(',', '.'), CultureInfo.InvariantCulture);
            int whole = (int)Math.Abs(t);
            bool half = Math.Abs(t) - whole >= 0.5;
            return new byte[] { (byte)((t < 0 ? 0x10 : 0) | (whole / 10 % 10)), (byte)((whole % 10) << 4 | (half ? 0x05 : 0)) };
        }
    }
}
