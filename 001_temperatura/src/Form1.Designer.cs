namespace temperatura
{
    partial class Form1
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label lbTemp1;
        private System.Windows.Forms.Label lbTemp2;
        private System.Windows.Forms.Label lbTemp3;
        private System.Windows.Forms.Button btnPolacz;
        private System.Windows.Forms.ProgressBar progBarTemp1;
        private System.Windows.Forms.ProgressBar progBarTemp2;
        private System.Windows.Forms.ProgressBar progBarTemp3;
        private System.Windows.Forms.ComboBox cmbPortNumer;
        private System.IO.Ports.SerialPort serialPort1;
        private System.Windows.Forms.Timer timer1;
        private System.Windows.Forms.Timer timer2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label lbStSt1;
        private System.Windows.Forms.Label lbStSt2;
        private System.Windows.Forms.Label lbStSt3;
        private System.Windows.Forms.Label lbStSt4;
        private System.Windows.Forms.Label lbStSt5;
        private System.Windows.Forms.Label lbStSt6;
        private System.Windows.Forms.Label lbStSt7;
        private System.Windows.Forms.Label lbStSt8;
        private System.Windows.Forms.Label lbStatus;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.lbTemp1 = new System.Windows.Forms.Label();
            this.lbTemp2 = new System.Windows.Forms.Label();
            this.lbTemp3 = new System.Windows.Forms.Label();
            this.btnPolacz = new System.Windows.Forms.Button();
            this.progBarTemp1 = new System.Windows.Forms.ProgressBar();
            this.progBarTemp2 = new System.Windows.Forms.ProgressBar();
            this.progBarTemp3 = new System.Windows.Forms.ProgressBar();
            this.cmbPortNumer = new System.Windows.Forms.ComboBox();
            this.serialPort1 = new System.IO.Ports.SerialPort(this.components);
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.timer2 = new System.Windows.Forms.Timer(this.components);
            this.label1 = new System.Windows.Forms.Label();
            this.lbStSt1 = new System.Windows.Forms.Label();
            this.lbStSt2 = new System.Windows.Forms.Label();
            this.lbStSt3 = new System.Windows.Forms.Label();
            this.lbStSt4 = new System.Windows.Forms.Label();
            this.lbStSt5 = new System.Windows.Forms.Label();
            this.lbStSt6 = new System.Windows.Forms.Label();
            this.lbStSt7 = new System.Windows.Forms.Label();
            this.lbStSt8 = new System.Windows.Forms.Label();
            this.lbStatus = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lbTemp1
            // 
            this.lbTemp1.AutoSize = true;
            this.lbTemp1.Font = new System.Drawing.Font("Microsoft Sans Serif", 36F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbTemp1.Location = new System.Drawing.Point(379, 30);
            this.lbTemp1.Name = "lbTemp1";
            this.lbTemp1.Size = new System.Drawing.Size(118, 55);
            this.lbTemp1.TabIndex = 1;
            this.lbTemp1.Text = "11,5";
            // 
            // lbTemp2
            // 
            this.lbTemp2.AutoSize = true;
            this.lbTemp2.Font = new System.Drawing.Font("Microsoft Sans Serif", 36F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbTemp2.Location = new System.Drawing.Point(379, 89);
            this.lbTemp2.Name = "lbTemp2";
            this.lbTemp2.Size = new System.Drawing.Size(134, 55);
            this.lbTemp2.TabIndex = 1;
            this.lbTemp2.Text = "-01,5";
            // 
            // lbTemp3
            // 
            this.lbTemp3.AutoSize = true;
            this.lbTemp3.Font = new System.Drawing.Font("Microsoft Sans Serif", 36F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbTemp3.Location = new System.Drawing.Point(379, 150);
            this.lbTemp3.Name = "lbTemp3";
            this.lbTemp3.Size = new System.Drawing.Size(152, 55);
            this.lbTemp3.TabIndex = 1;
            this.lbTemp3.Text = "label1";
            // 
            // btnPolacz
            // 
            this.btnPolacz.BackColor = System.Drawing.SystemColors.Control;
            this.btnPolacz.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.btnPolacz.Location = new System.Drawing.Point(371, 370);
            this.btnPolacz.Name = "btnPolacz";
            this.btnPolacz.Size = new System.Drawing.Size(105, 35);
            this.btnPolacz.TabIndex = 2;
            this.btnPolacz.Text = "Połącz";
            this.btnPolacz.UseVisualStyleBackColor = false;
            this.btnPolacz.Click += new System.EventHandler(this.btnPolacz_Click);
            // 
            // progBarTemp1
            // 
            this.progBarTemp1.Location = new System.Drawing.Point(89, 30);
            this.progBarTemp1.Maximum = 90;
            this.progBarTemp1.Name = "progBarTemp1";
            this.progBarTemp1.Size = new System.Drawing.Size(284, 55);
            this.progBarTemp1.Step = 1;
            this.progBarTemp1.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
            this.progBarTemp1.TabIndex = 3;
            this.progBarTemp1.Value = 80;
            // 
            // progBarTemp2
            // 
            this.progBarTemp2.Location = new System.Drawing.Point(89, 91);
            this.progBarTemp2.Maximum = 90;
            this.progBarTemp2.Name = "progBarTemp2";
            this.progBarTemp2.Size = new System.Drawing.Size(284, 55);
            this.progBarTemp2.Step = 1;
            this.progBarTemp2.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
            this.progBarTemp2.TabIndex = 3;
            // 
            // progBarTemp3
            // 
            this.progBarTemp3.Location = new System.Drawing.Point(89, 152);
            this.progBarTemp3.Maximum = 90;
            this.progBarTemp3.Name = "progBarTemp3";
            this.progBarTemp3.Size = new System.Drawing.Size(284, 55);
            this.progBarTemp3.Step = 1;
            this.progBarTemp3.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
            this.progBarTemp3.TabIndex = 3;
            // 
            // cmbPortNumer
            // 
            this.cmbPortNumer.Font = new System.Drawing.Font("Microsoft Sans Serif", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.cmbPortNumer.FormattingEnabled = true;
            this.cmbPortNumer.ImeMode = System.Windows.Forms.ImeMode.Off;
            this.cmbPortNumer.Location = new System.Drawing.Point(371, 411);
            this.cmbPortNumer.Name = "cmbPortNumer";
            this.cmbPortNumer.Size = new System.Drawing.Size(105, 37);
            this.cmbPortNumer.TabIndex = 4;
            this.cmbPortNumer.TextChanged += new System.EventHandler(this.cmbPortNumer_TextChanged);
            // 
            // serialPort1
            // 
            this.serialPort1.BaudRate = 115200;
            // 
            // timer1
            // 
            this.timer1.Interval = 1000;
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // timer2
            // 
            this.timer2.Enabled = true;
            this.timer2.Tick += new System.EventHandler(this.timer2_Tick);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(89, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(322, 13);
            this.label1.TabIndex = 5;
            this.label1.Text = "-30    -20    -10       0     10       20       30       40       50       60         " +
    "";
            // 
            // lbStSt1
            // 
            this.lbStSt1.AutoSize = true;
            this.lbStSt1.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt1.ForeColor = System.Drawing.Color.Red;
            this.lbStSt1.Location = new System.Drawing.Point(12, 240);
            this.lbStSt1.Name = "lbStSt1";
            this.lbStSt1.Size = new System.Drawing.Size(124, 33);
            this.lbStSt1.TabIndex = 6;
            this.lbStSt1.Text = "STOP 1";
            // 
            // lbStSt2
            // 
            this.lbStSt2.AutoSize = true;
            this.lbStSt2.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt2.ForeColor = System.Drawing.Color.Red;
            this.lbStSt2.Location = new System.Drawing.Point(10, 299);
            this.lbStSt2.Name = "lbStSt2";
            this.lbStSt2.Size = new System.Drawing.Size(124, 33);
            this.lbStSt2.TabIndex = 6;
            this.lbStSt2.Text = "STOP 2";
            // 
            // lbStSt3
            // 
            this.lbStSt3.AutoSize = true;
            this.lbStSt3.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt3.ForeColor = System.Drawing.Color.Red;
            this.lbStSt3.Location = new System.Drawing.Point(12, 357);
            this.lbStSt3.Name = "lbStSt3";
            this.lbStSt3.Size = new System.Drawing.Size(124, 33);
            this.lbStSt3.TabIndex = 6;
            this.lbStSt3.Text = "STOP 3";
            // 
            // lbStSt4
            // 
            this.lbStSt4.AutoSize = true;
            this.lbStSt4.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt4.ForeColor = System.Drawing.Color.Red;
            this.lbStSt4.Location = new System.Drawing.Point(12, 417);
            this.lbStSt4.Name = "lbStSt4";
            this.lbStSt4.Size = new System.Drawing.Size(124, 33);
            this.lbStSt4.TabIndex = 6;
            this.lbStSt4.Text = "STOP 4";
            // 
            // lbStSt5
            // 
            this.lbStSt5.AutoSize = true;
            this.lbStSt5.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt5.ForeColor = System.Drawing.Color.Red;
            this.lbStSt5.Location = new System.Drawing.Point(191, 240);
            this.lbStSt5.Name = "lbStSt5";
            this.lbStSt5.Size = new System.Drawing.Size(124, 33);
            this.lbStSt5.TabIndex = 6;
            this.lbStSt5.Text = "STOP 5";
            // 
            // lbStSt6
            // 
            this.lbStSt6.AutoSize = true;
            this.lbStSt6.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt6.ForeColor = System.Drawing.Color.Red;
            this.lbStSt6.Location = new System.Drawing.Point(191, 299);
            this.lbStSt6.Name = "lbStSt6";
            this.lbStSt6.Size = new System.Drawing.Size(124, 33);
            this.lbStSt6.TabIndex = 6;
            this.lbStSt6.Text = "STOP 6";
            // 
            // lbStSt7
            // 
            this.lbStSt7.AutoSize = true;
            this.lbStSt7.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt7.ForeColor = System.Drawing.Color.Red;
            this.lbStSt7.Location = new System.Drawing.Point(191, 357);
            this.lbStSt7.Name = "lbStSt7";
            this.lbStSt7.Size = new System.Drawing.Size(124, 33);
            this.lbStSt7.TabIndex = 6;
            this.lbStSt7.Text = "STOP 7";
            // 
            // lbStSt8
            // 
            this.lbStSt8.AutoSize = true;
            this.lbStSt8.Font = new System.Drawing.Font("Microsoft Sans Serif", 21.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStSt8.ForeColor = System.Drawing.Color.Red;
            this.lbStSt8.Location = new System.Drawing.Point(191, 417);
            this.lbStSt8.Name = "lbStSt8";
            this.lbStSt8.Size = new System.Drawing.Size(124, 33);
            this.lbStSt8.TabIndex = 6;
            this.lbStSt8.Text = "STOP 8";
            // 
            // lbStatus
            // 
            this.lbStatus.AutoSize = true;
            this.lbStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.lbStatus.Location = new System.Drawing.Point(18, 480);
            this.lbStatus.Name = "lbStatus";
            this.lbStatus.Size = new System.Drawing.Size(0, 24);
            this.lbStatus.TabIndex = 7;
            this.lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label2.Location = new System.Drawing.Point(1, 58);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(82, 20);
            this.label2.TabIndex = 8;
            this.label2.Text = "Czujnik 1";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label3.Location = new System.Drawing.Point(1, 117);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(82, 20);
            this.label3.TabIndex = 8;
            this.label3.Text = "Czujnik 2";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label4.Location = new System.Drawing.Point(1, 178);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(82, 20);
            this.label4.TabIndex = 8;
            this.label4.Text = "Czujnik 3";
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(544, 539);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.lbStatus);
            this.Controls.Add(this.lbStSt8);
            this.Controls.Add(this.lbStSt7);
            this.Controls.Add(this.lbStSt6);
            this.Controls.Add(this.lbStSt5);
            this.Controls.Add(this.lbStSt4);
            this.Controls.Add(this.lbStSt3);
            this.Controls.Add(this.lbStSt2);
            this.Controls.Add(this.lbStSt1);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.cmbPortNumer);
            this.Controls.Add(this.progBarTemp3);
            this.Controls.Add(this.progBarTemp2);
            this.Controls.Add(this.progBarTemp1);
            this.Controls.Add(this.btnPolacz);
            this.Controls.Add(this.lbTemp3);
            this.Controls.Add(this.lbTemp2);
            this.Controls.Add(this.lbTemp1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(550, 564);
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(550, 564);
            this.Name = "Form1";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.Text = "Centralka TM ver 1.01";
            this.TopMost = true;
            this.Load += new System.EventHandler(this.Form1_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Form1_FormClosing);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
