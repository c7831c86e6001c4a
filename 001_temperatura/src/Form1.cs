/*
 * Reads three temperatures and eight on/off states from a device on a serial port and shows them
 * on the form. A click on btnPolacz opens the chosen port and sets Start. While Start is true,
 * timer2 writes "bb" on each tick and counts the attempt. serialPort1_DataReceived reads 10-byte
 * frames, decodes them through przetworzDane into the shared fields and resets the count. timer1
 * copies those fields to the bars and labels once a second, and drops the connection after more
 * than 40 polls without a valid frame.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.IO.Ports;


namespace temperatura
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Display text for each sensor: "Brak", "Błąd", or a signed whole number followed by ",0"
        /// or ",5". These stay null until the first frame or a disconnect sets them.
        /// </summary>
        private string TempString1;
        private string TempString2;
        private string TempString3;
        /// <summary>
        /// Bar positions: the reading plus 30, so 0..90 on the bars matches the -30..60 scale
        /// printed in label1.
        /// </summary>
        private int Temperatura1 = 0;
        private int Temperatura2 = 0;
        private int Temperatura3 = 0;
        /// <summary>
        /// Polling switch read by timer2_Tick. It is set on connect, cleared on disconnect or
        /// timeout, and after each valid frame it follows byte 8 of that frame.
        /// </summary>
        private bool Start = false;
        /// <summary>
        /// Holds one received frame. Bytes 0 and 9 are 0x24 markers, bytes 1-6 are three sensor
        /// pairs, byte 7 is a bitmask and byte 8 is compared against 10.
        /// </summary>
        private byte[] bufor = new byte[10];
        /// <summary>
        /// Tracks which way the next btnPolacz click goes; the button text follows it ("Połącz"
        /// when false, "Rozłącz" when true).
        /// </summary>
        private bool polaczony = false;
        private bool blad = false;
        /// <summary>
        /// Number of polls sent since the last valid frame; timer1_Tick disconnects once it passes
        /// 40.
        /// </summary>
        private int probyPolaczenia = 0;
        /// <summary>
        /// Bit n-1 of this byte decides whether lbStSt n shows "Start n" or "Stop n"; it is 0 until
        /// the first valid frame.
        /// </summary>
        private byte StartStopTemp = 0;

        public Form1()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Resets the display to "Brak" placeholders and fills the port list.
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {
            progBarTemp1.Value = 0;
            progBarTemp2.Value = 0;
            progBarTemp3.Value = 0;
            lbTemp1.Text = "Brak";
            lbTemp2.Text = "Brak";
            lbTemp3.Text = "Brak";
            lbStSt1.Text = "Brak 1";
            lbStSt2.Text = "Brak 2";
            lbStSt3.Text = "Brak 3";
            lbStSt4.Text = "Brak 4";
            lbStSt5.Text = "Brak 5";
            lbStSt6.Text = "Brak 6";
            lbStSt7.Text = "Brak 7";
            lbStSt8.Text = "Brak 8";

            lbStatus.Text = "Wybierz port i kliknij w Połącz";

            cmbPortNumer.Items.Clear();
            foreach (string s in System.IO.Ports.SerialPort.GetPortNames())
                cmbPortNumer.Items.Add(s);
            // The DataReceived handler is attached only when at least one port exists, so with no
            // ports no frame can ever be decoded.
            if (cmbPortNumer.Items.Count > 0)
            {
                cmbPortNumer.SelectedIndex = 0;
                serialPort1.DataReceived += new System.IO.Ports.SerialDataReceivedEventHandler(serialPort1_DataReceived);
            }
            else
            {
                MessageBox.Show(this, "Nie wykryto zadnych portow COM. \nZamknij aplikacje i zainstaluj porty COM.", "UWAGA BRAK COM", MessageBoxButtons.OK, MessageBoxIcon.Hand);

            }
        }

        /// <summary>
        /// Writes each byte as two uppercase hex digits with no separator, so {0x24, 0x0A} gives
        /// "240A" and an empty array gives "".
        /// </summary>
        private string ByteArrayToHexString(byte[] data)
        {
            StringBuilder sb = new StringBuilder(data.Length * 3);

            foreach (byte b in data)
                sb.Append(Convert.ToString(b, 16).PadLeft(2, '0'));

            return sb.ToString().ToUpper();
        }

        /// <summary>
        /// Toggles the connection: an open port is closed, and a closed port is opened. The state
        /// fields change only when that step did not fail.
        /// </summary>
        private void btnPolacz_Click(object sender, EventArgs e)
        {
            // timer1 is started on every click and never stopped here, so the display keeps
            // refreshing after a disconnect.
            blad = false;
            timer1.Enabled = true;
            // The port name is taken from the combo box only while disconnected, because
            // SerialPort does not allow changing PortName on an open port.
            if (!polaczony) serialPort1.PortName = cmbPortNumer.Text;
            if (serialPort1.IsOpen)
                serialPort1.Close();
            else
            {
                try
                {
                    serialPort1.Open();
                }
                catch
                {
                    MessageBox.Show(this, "Wybierz właściwy COM . \n Spróbuj ponownie", "UWAGA ZŁY COM", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    blad = true;
                }
            }
            // On a failed Open, blad stays true and polaczony, Start and the button text keep
            // their old values.
            if (!blad)
            {
                if (polaczony)
                {
                    polaczony = false;
                    btnPolacz.Text = "Połącz";
                    Start = false;
                    Temperatura1 = 0;
                    Temperatura2 = 0;
                    Temperatura3 = 0;
                    TempString1 = "";
                    TempString2 = "";
                    TempString3 = "";
                    lbStSt1.Text = "Brak 1";
                    lbStSt2.Text = "Brak 2";
                    lbStSt3.Text = "Brak 3";
                    lbStSt4.Text = "Brak 4";
                    lbStSt5.Text = "Brak 5";
                    lbStSt6.Text = "Brak 6";
                    lbStSt7.Text = "Brak 7";
                    lbStSt8.Text = "Brak 8";
                }
                else
                {
                    polaczony = true;
                    btnPolacz.Text = "Rozłącz";
                    Start = true;
                    // The button stays disabled after connecting until serialPort1_DataReceived
                    // reads at least 10 bytes, or until timer1_Tick times out.
                    btnPolacz.Enabled = false;
                }
            }
        }

        /// <summary>
        /// Decodes the three sensor pairs at bytes 1-2, 3-4 and 5-6 in the same way. 0x99 0x99
        /// gives "Brak" and 0xFF 0xFF gives "Błąd", both with bar 0. Otherwise the tens digit is
        /// the low nibble of the first byte, the units digit is the high nibble of the second, any
        /// nonzero high nibble of the first byte means negative, and any nonzero low nibble of the
        /// second adds a half. Example: 0x02, 0x35 gives 3 + 20 = 23, "+23,5" and bar 53; 0x81,
        /// 0x50 gives 15, "-15,0" and bar 15.
        /// </summary>
        private void przetworzDane(byte[] bufor)
        {
            int Temperatura = 0;
            if ((bufor[1] == 0x99) && (bufor[2] == 0x99))
            {
                TempString1 = "Brak";
                Temperatura1 = 0;
            }
            else
            {
                if ((bufor[1] == 0xFF) && (bufor[2] == 0xFF))
                {
                    TempString1 = "Błąd";
                    Temperatura1 = 0;
                }
                else
                {
                    Temperatura = bufor[2] >> 4;
                    Temperatura = Temperatura + ((bufor[1] & 0x0F) * 10);
                    if ((bufor[1] & 0xf0) > 0)
                    {
                        // Below zero the bar moves left of the 30 mark. A reading above 30 makes
                        // this negative, and timer1_Tick then resets it to 0.
                        Temperatura1 = 30 - Temperatura;
                        TempString1 = "-" + Temperatura.ToString();
                    }
                    else
                    {
                        Temperatura1 = 30 + Temperatura;
                        TempString1 = "+" + Temperatura.ToString();
                    }
                    // Only the half-degree step is shown, so any nonzero low nibble gives ",5".
                    if ((bufor[2] & 0x0F) > 0)
                    {
                        TempString1 += ",5";
                    }
                    else
                    {
                        TempString1 += ",0";
                    }
                }
            }
            // Sensor 2 uses the same rules on bytes 3 and 4.
            if ((bufor[3] == 0x99) && (bufor[4] == 0x99))
            {
                TempString2 = "Brak";
                Temperatura2 = 0;
            }
            else
            {
                if ((bufor[3] == 0xFF) && (bufor[4] == 0xFF))
                {
                    TempString2 = "Błąd";
                    Temperatura2 = 0;
                }
                else
                {
                    Temperatura = bufor[4] >> 4;
                    Temperatura = Temperatura + ((bufor[3] & 0x0F) * 10);
                    if ((bufor[3] & 0xf0) > 0)
                    {
                        Temperatura2 = 30 - Temperatura;
                        TempString2 = "-" + Temperatura.ToString();
                    }
                    else
                    {
                        Temperatura2 = 30 + Temperatura;
                        TempString2 = "+" + Temperatura.ToString();
                    }
                    if ((bufor[4] & 0x0F) > 0)
                    {
                        TempString2 += ",5";
                    }
                    else
                    {
                        TempString2 += ",0";
                    }
                }
            }
            // Sensor 3 uses the same rules on bytes 5 and 6.
            if ((bufor[5] == 0x99) && (bufor[6] == 0x99))
            {
                TempString3 = "Brak";
                Temperatura3 = 0;
            }
            else
            {
                if ((bufor[5] == 0xFF) && (bufor[6] == 0xFF))
                {
                    TempString3 = "Błąd";
                    Temperatura3 = 0;
                }
                else
                {
                    Temperatura = bufor[6] >> 4;
                    Temperatura = Temperatura + ((bufor[5] & 0x0F) * 10);
                    if ((bufor[5] & 0xf0) > 0)
                    {
                        Temperatura3 = 30 - Temperatura;
                        TempString3 = "-" + Temperatura.ToString();
                    }
                    else
                    {
                        Temperatura3 = 30 + Temperatura;
                        TempString3 = "+" + Temperatura.ToString();
                    }
                    if ((bufor[6] & 0x0F) > 0)
                    {
                        TempString3 += ",5";
                    }
                    else
                    {
                        TempString3 += ",0";
                    }
                }
            }
        }

        /// <summary>
        /// This runs on a thread-pool thread, not the UI thread. Fewer than 10 bytes are left in the
        /// driver buffer until a later event; from 10 bytes on, the first 10 are read as one frame.
        /// </summary>
        private void serialPort1_DataReceived(object sender, System.IO.Ports.SerialDataReceivedEventArgs e)
        {
            int ile;
            ile = serialPort1.BytesToRead;
            if (ile >= 10)
            {
                serialPort1.Read(bufor, 0, 10);
                // Any bytes after the first 10 are dropped, so the next event reads only data that
                // arrives after this one.
                serialPort1.DiscardInBuffer();
                // The frame must start and end with 0x24. Any other frame is not decoded, does not
                // reset the retry counter and leaves Start as it is.
                if ((bufor[0] == 0x24) && (bufor[9] == 0x24))
                {
                    przetworzDane(bufor);
                    StartStopTemp = bufor[7];
                    // A valid frame stops polling and clears the miss count. The check on bufor[8]
                    // below can set Start again.
                    Start = false;
                    probyPolaczenia = 0;
                    // With byte 8 below 10, polling continues on the next timer2 tick; otherwise
                    // it stops until the next click.
                    if (bufor[8] < 10)
                    {
                        Start = true;
                    }
                    else
                    {
                        Start = false;
                    }
                }
                // The button is re-enabled after any 10-byte read, valid or not. Invoke is needed
                // because this handler is not on the UI thread.
                if (!btnPolacz.Enabled)
                    btnPolacz.Invoke((Action)(() => btnPolacz.Enabled = true));
                
            }
        }

        /// <summary>
        /// Runs every 1000 ms once btnPolacz has been clicked. It copies the shared fields to the
        /// controls, sets the status line, checks the poll count and shows the eight states.
        /// </summary>
        private void timer1_Tick(object sender, EventArgs e)
        {
            progBarTemp1.Invoke((Action)(() =>
            {
                // A value outside 0..Maximum (90) would make ProgressBar.Value throw, so it is
                // reset to 0. Temperatures above +60 or below -30 therefore show an empty bar.
                if ((Temperatura1 > progBarTemp1.Maximum) || (Temperatura1 < 0))
                {
                    Temperatura1 = 0;
                }
                progBarTemp1.Value = Temperatura1;
                // Values below 30 (below zero degrees) are drawn blue and the rest red.
                if (Temperatura1 < 30)
                {
                    progBarTemp1.ForeColor = System.Drawing.Color.Blue;
                }
                else
                {
                    progBarTemp1.ForeColor = System.Drawing.Color.Red;
                }
            }));
            lbTemp1.Invoke((Action)(() =>
            {
                lbTemp1.Text = TempString1;
            }));
            progBarTemp2.Invoke((Action)(() =>
            {

                if ((Temperatura2 > progBarTemp2.Maximum) || (Temperatura2 < 0))
                {
                    Temperatura2 = 0;
                }
                progBarTemp2.Value = Temperatura2;
                if (Temperatura2 < 30)
                {
                    progBarTemp2.ForeColor = System.Drawing.Color.Blue;
                }
                else
                {
                    progBarTemp2.ForeColor = System.Drawing.Color.Red;
                }
            }));
            lbTemp2.Invoke((Action)(() =>
            {
                lbTemp2.Text = TempString2;
            }));
            progBarTemp3.Invoke((Action)(() =>
            {

                if ((Temperatura3 > progBarTemp3.Maximum) || (Temperatura3 < 0))
                {
                    Temperatura3 = 0;
                }
                progBarTemp3.Value = Temperatura3;
                if (Temperatura3 < 30)
                {
                    progBarTemp3.ForeColor = System.Drawing.Color.Blue;
                }
                else
                {
                    progBarTemp3.ForeColor = System.Drawing.Color.Red;
                }
            }));
            lbTemp3.Invoke((Action)(() =>
            {
                lbTemp3.Text = TempString3;
            }));
            // "Błąd" on sensor 3 alone sets the no-communication message, and the per-sensor notes
            // below are then skipped.
            if (TempString3 == "Błąd")
            {
                lbStatus.Invoke((Action)(() =>
                    {
                        lbStatus.Text = "Brak komunikacji z centralka";
                    }));
            }
            else
            {
                lbStatus.Text = String.Empty;
                // "Poprawna komunikacja" is shown only when all three sensors read "Brak". In that
                // case the three notes below are appended to it.
                if ((TempString3 != "Błąd") && ((TempString1 == "Brak") && (TempString2 == "Brak") && (TempString3 == "Brak")))
                {
                    lbStatus.Invoke((Action)(() =>
                    {
                        lbStatus.Text = "Poprawna komunikacja";
                    }));
                }
                if (TempString1 == "Brak")
                {
                    lbStatus.Invoke((Action)(() =>
                    {
                        lbStatus.Text += " Brak czujnika 1 ";
                    }));
                }
                if (TempString2 == "Brak")
                {
                    lbStatus.Invoke((Action)(() =>
                    {
                        lbStatus.Text += " Brak czujnika 2 ";
                    }));
                }
                if (TempString3 == "Brak")
                {
                    lbStatus.Invoke((Action)(() =>
                    {
                        lbStatus.Text += " Brak czujnika 3 ";
                    }));
                }
            }

            // More than 40 polls without a valid frame close the port and reset the state as a
            // disconnect does, and the button is enabled so the user can reconnect.
            if (probyPolaczenia > 40)
            {
                polaczony = false;
                btnPolacz.Text = "Połącz";
                Start = false;
                probyPolaczenia = 0;
                if (serialPort1.IsOpen)
                    serialPort1.Close();
                lbStatus.Invoke((Action)(() =>
                {
                    lbStatus.Text = "Błąd połączenia z rejestratorem";
                }));
                btnPolacz.Enabled = true;
            }
            // Each of the eight checks tests one bit, from 0x01 for lbStSt1 up to 0x80 for
            // lbStSt8: a clear bit shows "Stop n" and a set bit shows "Start n". StartStopTemp is
            // not cleared on disconnect, so these labels show the last frame's states.
            if ((StartStopTemp & 0x01) == 0)
            {
                lbStSt1.Invoke((Action)(() =>
                    {
                        lbStSt1.Text = "Stop 1";
                    }));
            }
            else
            {
                lbStSt1.Invoke((Action)(() =>
                    {
                        lbStSt1.Text = "Start 1";
                    }));
            }
            if ((StartStopTemp & 0x02) == 0)
            {
                lbStSt2.Invoke((Action)(() =>
                    {
                        lbStSt2.Text = "Stop 2";
                    }));
            }
            else
            {
                lbStSt2.Invoke((Action)(() =>
                    {
                        lbStSt2.Text = "Start 2";
                    }));
            }
            if ((StartStopTemp & 0x04) == 0)
            {
                lbStSt3.Invoke((Action)(() =>
                    {
                        lbStSt3.Text = "Stop 3";
                    }));
            }
            else
            {
                lbStSt3.Invoke((Action)(() =>
                    {
                        lbStSt3.Text = "Start 3";
                    }));
            }
            if ((StartStopTemp & 0x08) == 0)
            {
                lbStSt4.Invoke((Action)(() =>
                    {
                        lbStSt4.Text = "Stop 4";
                    }));
            }
            else
            {
                lbStSt4.Invoke((Action)(() =>
                    {
                        lbStSt4.Text = "Start 4";
                    }));
            }
            if ((StartStopTemp & 0x10) == 0)
            {
                lbStSt5.Invoke((Action)(() =>
                    {
                        lbStSt5.Text = "Stop 5";
                    }));
            }
            else
            {
                lbStSt5.Invoke((Action)(() =>
                    {
                        lbStSt5.Text = "Start 5";
                    }));
            }
            if ((StartStopTemp & 0x20) == 0)
            {
                lbStSt6.Invoke((Action)(() =>
                    {
                        lbStSt6.Text = "Stop 6";
                    }));
            }
            else
            {
                lbStSt6.Invoke((Action)(() =>
                    {
                        lbStSt6.Text = "Start 6";
                    }));
            }
            if ((StartStopTemp & 0x40) == 0)
            {
                lbStSt7.Invoke((Action)(() =>
                    {
                        lbStSt7.Text = "Stop 7";
                    }));
            }
            else
            {
                lbStSt7.Invoke((Action)(() =>
                    {
                        lbStSt7.Text = "Start 7";
                    }));
            }
            if ((StartStopTemp & 0x80) == 0)
            {
                lbStSt8.Invoke((Action)(() =>
                    {
                        lbStSt8.Text = "Stop 8";
                    }));
            }
            else
            {
                lbStSt8.Invoke((Action)(() =>
                    {
                        lbStSt8.Text = "Start 8";
                    }));
            }
        }

        /// <summary>
        /// timer2 is enabled from the start with the default 100 ms interval, so while Start holds
        /// a poll goes out about ten times a second. Each poll counts toward the 40-poll timeout
        /// until a valid frame resets the count.
        /// </summary>
        private void timer2_Tick(object sender, EventArgs e)
        {
            if (Start)
            {
                serialPort1.Write("bb");
                probyPolaczenia++;
            }
        }

        /// <summary>
        /// Removes the receive handler and stops both timers before the port is closed. It then
        /// blocks the UI thread for one second before calling Close.
        /// </summary>
        private void Form1_FormClosing(object sender, FormClosingEventArgs e)
        {
            serialPort1.DataReceived -= new System.IO.Ports.SerialDataReceivedEventHandler(serialPort1_DataReceived);
            timer1.Enabled = false;
            timer2.Enabled = false;
            Start = false;
            System.Threading.Thread.Sleep(1000);
            if (serialPort1.IsOpen)
                serialPort1.Close();
        }

        private void cmbPortNumer_TextChanged(object sender, EventArgs e)
        {

        }

    }
}
