using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO.Ports;
using System.Linq;
using System.Windows.Forms;
using temperatura;
using Xunit;
using static Temperatura.Tests.Harness;

namespace Temperatura.Tests
{
    public class Form1Tests : IDisposable
    {
        /// <summary>
        /// Processes started by StandIn for this test; Dispose kills each one so no pseudo-terminal
        /// outlives the test.
        /// </summary>
        readonly List<Process> standIns = new List<Process>();
        readonly Form1 form = new Form1();
        readonly List<string> startBoxes;

        /// <summary>
        /// Captions of boxes shown while the form first appears; T1 expects a warning only when the
        /// machine has no serial ports.
        /// </summary>
        public Form1Tests() => startBoxes = ClosingBoxes(form.Show);

        public void Dispose()
        {
            form.Dispose();
            // Kill throws if the process has already exited, and that exception is ignored.
            foreach (var p in standIns) { try { p.Kill(); } catch (Exception) { /* it has ended already */ } }
        }

        Label Text(string name) => Get<Label>(form, name);

        [Fact]
        public void T1_StartShowsBrakAndListsThePortsOrWarnsOfNone()
        {
            Assert.Equal("Brak", Text("lbTemp1").Text);
            Assert.Equal("Brak 8", Text("lbStSt8").Text);
            Assert.Equal(SerialPort.GetPortNames(), Get<ComboBox>(form, "cmbPortNumer").Items.Cast<string>());
            Assert.Equal(SerialPort.GetPortNames().Length == 0 ? new[] { "UWAGA BRAK COM" } : new string[0], startBoxes);
        }

        [Fact]
        public void T2_ConnectAndDisconnectOnTheChosenPort()
        {
            Connect(form, StandIn(standIns, "20 20 20"));
            Assert.True(Get<SerialPort>(form, "serialPort1").IsOpen);
            Assert.Equal("Rozłącz", Get<Button>(form, "btnPolacz").Text);
            Call(form, "btnPolacz_Click", form, EventArgs.Empty);
            Assert.False(Get<SerialPort>(form, "serialPort1").IsOpen);
            Assert.Equal("Połącz", Get<Button>(form, "btnPolacz").Text);
        }

        [Fact]
        public void T2_PortThatCannotOpenWarnsAndStaysDisconnected()
        {
            // A path with no device behind it makes opening fail, so the form should warn with
            // this caption and leave the button at Połącz.
            var boxes = ClosingBoxes(() => Connect(form, "/nonexistent/port"));
            Assert.Equal(new[] { "UWAGA ZŁY COM" }, boxes);
            Assert.Equal("Połącz", Get<Button>(form, "btnPolacz").Text);
        }

        [Fact]
        public void T3_ReadingsFromTheUnitAreShown()
        {
            Connect(form, StandIn(standIns, "23.5 -1 brak"));
            Poll(form);
            Assert.Equal(new[] { "+23,5", "-1,0", "Brak" }, new[] { Text("lbTemp1").Text, Text("lbTemp2").Text, Text("lbTemp3").Text });
            Assert.Equal(new[] { 53, 29, 0 }, new[] { Get<ProgressBar>(form, "progBarTemp1").Value, Get<ProgressBar>(form, "progBarTemp2").Value, Get<ProgressBar>(form, "progBarTemp3").Value });
            Assert.Equal(" Brak czujnika 3 ", Text("lbStatus").Text);
        }

        [Fact]
        public void T3_AFrameIsDecodedWhenMoreThanTenBytesWait()
        {
            Connect(form, StandIn(standIns, "23.5 -1 brak"));
            var port = Get<SerialPort>(form, "serialPort1");
            // Two ticks ask for two frames, so up to 20 bytes queue before the read; the loop
            // waits at most 100 × 20 ms for them.
            Call(form, "timer2_Tick", form, EventArgs.Empty);
            Call(form, "timer2_Tick", form, EventArgs.Empty);
            for (int i = 0; i < 100 && port.BytesToRead < 20; i++) System.Threading.Thread.Sleep(20);
            Poll(form);
            Assert.Equal("+23,5", Text("lbTemp1").Text);
        }

        [Fact]
        public void T3_FaultOnSensorThreeIsALostUnitAndAllMissingIsCorrect()
        {
            var frame = new byte[] { 0x24, 0xFF, 0xFF, 0x99, 0x99, 0xFF, 0xFF, 0, 0, 0x24 };
            Call(form, "przetworzDane", frame);
            Call(form, "timer1_Tick", form, EventArgs.Empty);
            Assert.Equal("Błąd", Text("lbTemp1").Text);
            Assert.Equal("Brak komunikacji z centralka", Text("lbStatus").Text);

            // All three sensors missing still counts as a working link.
            Call(form, "przetworzDane", new byte[] { 0x24, 0x99, 0x99, 0x99, 0x99, 0x99, 0x99, 0, 0, 0x24 });
            Call(form, "timer1_Tick", form, EventArgs.Empty);
            Assert.Equal("Poprawna komunikacja Brak czujnika 1  Brak czujnika 2  Brak czujnika 3 ", Text("lbStatus").Text);
        }

        [Fact]
        public void T4_StartStopLabelsFollowByteSeven()
        {
            // 0x41 sets bits 0 and 6, so labels 1 and 7 read Start and the other six Stop.
            Connect(form, StandIn(standIns, "20 20 20 0x41"));
            Poll(form);
            for (int k = 1; k <= 8; k++)
                Assert.Equal((k == 1 || k == 7 ? "Start " : "Stop ") + k, Text("lbStSt" + k).Text);
        }

        [Fact]
        public void T5_MoreThanFortyPollsWithoutAFrameDropTheLink()
        {
            Connect(form, StandIn(standIns, "20 20 20 0 1"));
            Poll(form);
            // Forty-one unanswered polls pass the limit of forty, so the next timer1 tick reports
            // the lost link and disconnects.
            for (int i = 0; i < 41; i++) Call(form, "timer2_Tick", form, EventArgs.Empty);
            Call(form, "timer1_Tick", form, EventArgs.Empty);
            Assert.Equal("Błąd połączenia z rejestratorem", Text("lbStatus").Text);
            Assert.False(Get<SerialPort>(form, "serialPort1").IsOpen);
            Assert.Equal("Połącz", Get<Button>(form, "btnPolacz").Text);
        }

        [Fact]
        public void T6_ClosingStopsTheTimersAndClosesThePort()
        {
            Connect(form, StandIn(standIns, "20 20 20"));
            form.Close();
            Assert.False(Get<Timer>(form, "timer1").Enabled);
            Assert.False(Get<Timer>(form, "timer2").Enabled);
            Assert.False(Get<SerialPort>(form, "serialPort1").IsOpen);
        }
    }
}
