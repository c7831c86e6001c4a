// Stand-in for what the .NET Framework does and Mono does not: raising SerialPort.DataReceived.
// It runs temperatura.exe in this process and, while it runs, raises DataReceived (Mono's internal
// OnDataReceived) on a worker thread for every open SerialPort of its forms that has bytes waiting.
// Argument: the path of temperatura.exe.
using System;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace StandIns
{
    static class Launcher
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;

        public static int Run(string[] args)
        {
            var program = Assembly.LoadFrom(args[0]);
            new Thread(Watch) { IsBackground = true }.Start();
            program.EntryPoint.Invoke(null, null);
            return 0;
        }

        static void Watch()
        {
            var raise = typeof(SerialPort).GetMethod("OnDataReceived", Any, null, new[] { typeof(SerialDataReceivedEventArgs) }, null);
            var chars = (SerialDataReceivedEventArgs)typeof(SerialDataReceivedEventArgs)
                .GetConstructors(Any)[0].Invoke(new object[] { SerialData.Chars });
            while (true)
            {
                Thread.Sleep(20);
                try
                {
                    foreach (Form form in Application.OpenForms.Cast<Form>().ToArray())
                        foreach (var field in form.GetType().GetFields(Any).Where(f => f.FieldType == typeof(SerialPort)))
                        {
                            var port = (SerialPort)field.GetValue(form);
                            if (port != null && port.IsOpen && port.BytesToRead > 0)
                                raise.Invoke(port, new object[] { chars });
                        }
                }
                catch (Exception e)
                {
                    Console.Error.WriteLine(e.Message);
                }
            }
        }
    }
}
