using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace Temperatura.Tests
{
    /// <summary>Drives Form1 as a user and the serial line would: private members by reflection,
    /// the unit stand-in on a pseudo-terminal, and message boxes closed as a user would.</summary>
    static class Harness
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;

        public static object Call(object target, string method, params object[] args) =>
            target.GetType().GetMethod(method, Any).Invoke(target, args);

        public static T Get<T>(object target, string field) => (T)target.GetType().GetField(field, Any).GetValue(target);

        /// <summary>Starts the temperature unit stand-in behind a pseudo-terminal and returns its path.</summary>
        public static string StandIn(List<Process> started, string args)
        {
            string link = Path.Combine(Path.GetTempPath(), "unit" + Guid.NewGuid().ToString("N"));
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StandIns.exe");
            started.Add(Process.Start(new ProcessStartInfo("socat", $"pty,raw,echo=0,link={link} \"EXEC:mono {exe} unit {args}\"") { UseShellExecute = false }));
            for (int i = 0; i < 100 && !File.Exists(link); i++) Thread.Sleep(50);
            return link;
        }

        /// <summary>Connects the form to the port, as choosing it and clicking Połącz does.</summary>
        public static void Connect(Form form, string port)
        {
            Get<ComboBox>(form, "cmbPortNumer").Text = port;
            Call(form, "btnPolacz_Click", form, EventArgs.Empty);
        }

        /// <summary>One poll: timer2 sends "bb", the frame is awaited and DataReceived raised as the
        /// .NET Framework does, then timer1 shows it.</summary>
        public static void Poll(Form form)
        {
            var port = Get<System.IO.Ports.SerialPort>(form, "serialPort1");
            Call(form, "timer2_Tick", form, EventArgs.Empty);
            for (int i = 0; i < 100 && port.BytesToRead < 10; i++) Thread.Sleep(20);
            Call(form, "serialPort1_DataReceived", port, null);
            Call(form, "timer1_Tick", form, EventArgs.Empty);
        }

        /// <summary>Runs action while a timer clicks away each message box that it opens, and returns
        /// their captions.</summary>
        public static List<string> ClosingBoxes(Action action)
        {
            var captions = new List<string>();
            var before = Application.OpenForms.Cast<Form>().ToList();
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            timer.Tick += (s, e) =>
            {
                foreach (Form box in Application.OpenForms.Cast<Form>().Except(before).Where(f => f.Visible).ToList())
                {
                    captions.Add(box.Text);
                    box.Close();
                }
            };
            timer.Start();
            try { action(); } finally { timer.Dispose(); }
            return captions;
        }
    }
}
