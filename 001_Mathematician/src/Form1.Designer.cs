namespace Mathematician
{
    partial class Form1
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private void InitializeComponent()
        {
            this.TextBox1 = new System.Windows.Forms.TextBox();
            this.TextBox2 = new System.Windows.Forms.TextBox();
            this.RadioButton1 = new System.Windows.Forms.RadioButton();
            this.RadioButton2 = new System.Windows.Forms.RadioButton();
            this.RadioButton3 = new System.Windows.Forms.RadioButton();
            this.RadioButton4 = new System.Windows.Forms.RadioButton();
            this.RadioButton5 = new System.Windows.Forms.RadioButton();
            this.Label1 = new System.Windows.Forms.Label();
            this.Button1 = new System.Windows.Forms.Button();
            this.RadioButton6 = new System.Windows.Forms.RadioButton();
            this.RadioButton11 = new System.Windows.Forms.RadioButton();
            this.RadioButton12 = new System.Windows.Forms.RadioButton();
            this.RadioButton13 = new System.Windows.Forms.RadioButton();
            this.RadioButton14 = new System.Windows.Forms.RadioButton();
            this.RadioButton15 = new System.Windows.Forms.RadioButton();
            this.RadioButton16 = new System.Windows.Forms.RadioButton();
            this.TextBox3 = new System.Windows.Forms.TextBox();
            this.Button2 = new System.Windows.Forms.Button();
            this.Button3 = new System.Windows.Forms.Button();
            this.Label2 = new System.Windows.Forms.Label();
            this.TextBox4 = new System.Windows.Forms.TextBox();
            this.TextBox6 = new System.Windows.Forms.TextBox();
            this.RadioButton8 = new System.Windows.Forms.RadioButton();
            this.RadioButton10 = new System.Windows.Forms.RadioButton();
            this.RadioButton7 = new System.Windows.Forms.RadioButton();
            this.Button4 = new System.Windows.Forms.Button();
            this.RadioButton9 = new System.Windows.Forms.RadioButton();
            this.RadioButton22 = new System.Windows.Forms.RadioButton();
            this.RadioButton21 = new System.Windows.Forms.RadioButton();
            this.RadioButton20 = new System.Windows.Forms.RadioButton();
            this.RadioButton19 = new System.Windows.Forms.RadioButton();
            this.RadioButton18 = new System.Windows.Forms.RadioButton();
            this.RadioButton17 = new System.Windows.Forms.RadioButton();
            this.RadioButton28 = new System.Windows.Forms.RadioButton();
            this.RadioButton27 = new System.Windows.Forms.RadioButton();
            this.RadioButton26 = new System.Windows.Forms.RadioButton();
            this.RadioButton25 = new System.Windows.Forms.RadioButton();
            this.RadioButton24 = new System.Windows.Forms.RadioButton();
            this.RadioButton23 = new System.Windows.Forms.RadioButton();
            this.RadioButton34 = new System.Windows.Forms.RadioButton();
            this.RadioButton33 = new System.Windows.Forms.RadioButton();
            this.RadioButton32 = new System.Windows.Forms.RadioButton();
            this.RadioButton31 = new System.Windows.Forms.RadioButton();
            this.RadioButton30 = new System.Windows.Forms.RadioButton();
            this.RadioButton29 = new System.Windows.Forms.RadioButton();
            this.TextBox7 = new System.Windows.Forms.TextBox();
            this.TextBox8 = new System.Windows.Forms.TextBox();
            this.TextBox9 = new System.Windows.Forms.TextBox();
            this.Button7 = new System.Windows.Forms.Button();
            this.Button6 = new System.Windows.Forms.Button();
            this.Button9 = new System.Windows.Forms.Button();
            this.Button10 = new System.Windows.Forms.Button();
            this.Button12 = new System.Windows.Forms.Button();
            this.Button13 = new System.Windows.Forms.Button();
            this.Button8 = new System.Windows.Forms.Button();
            this.Button11 = new System.Windows.Forms.Button();
            this.Button14 = new System.Windows.Forms.Button();
            this.Button5 = new System.Windows.Forms.Button();
            this.Label3 = new System.Windows.Forms.Label();
            this.TextBox5 = new System.Windows.Forms.TextBox();
            this.RadioButton35 = new System.Windows.Forms.RadioButton();
            this.Button15 = new System.Windows.Forms.Button();
            this.RadioButton36 = new System.Windows.Forms.RadioButton();
            this.SuspendLayout();
            //
            // TextBox1
            //
            this.TextBox1.Location = new System.Drawing.Point(12, 12);
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.Size = new System.Drawing.Size(938, 19);
            this.TextBox1.TabIndex = 0;
            this.TextBox1.Text = "0#0(10)";
            //
            // TextBox2
            //
            this.TextBox2.Location = new System.Drawing.Point(12, 103);
            this.TextBox2.Name = "TextBox2";
            this.TextBox2.Size = new System.Drawing.Size(938, 19);
            this.TextBox2.TabIndex = 1;
            this.TextBox2.Text = "0#0(10)";
            //
            // RadioButton1
            //
            this.RadioButton1.AutoSize = true;
            this.RadioButton1.Location = new System.Drawing.Point(12, 37);
            this.RadioButton1.Name = "RadioButton1";
            this.RadioButton1.Size = new System.Drawing.Size(29, 16);
            this.RadioButton1.TabIndex = 19;
            this.RadioButton1.TabStop = true;
            this.RadioButton1.Text = "+";
            this.RadioButton1.UseVisualStyleBackColor = true;
            this.RadioButton1.CheckedChanged += new System.EventHandler(this.RadioButton1_CheckedChanged);
            //
            // RadioButton2
            //
            this.RadioButton2.AutoSize = true;
            this.RadioButton2.Location = new System.Drawing.Point(47, 37);
            this.RadioButton2.Name = "RadioButton2";
            this.RadioButton2.Size = new System.Drawing.Size(29, 16);
            this.RadioButton2.TabIndex = 20;
            this.RadioButton2.TabStop = true;
            this.RadioButton2.Text = "-";
            this.RadioButton2.UseVisualStyleBackColor = true;
            this.RadioButton2.CheckedChanged += new System.EventHandler(this.RadioButton2_CheckedChanged);
            //
            // RadioButton3
            //
            this.RadioButton3.AutoSize = true;
            this.RadioButton3.Location = new System.Drawing.Point(82, 37);
            this.RadioButton3.Name = "RadioButton3";
            this.RadioButton3.Size = new System.Drawing.Size(29, 16);
            this.RadioButton3.TabIndex = 21;
            this.RadioButton3.TabStop = true;
            this.RadioButton3.Text = "*";
            this.RadioButton3.UseVisualStyleBackColor = true;
            this.RadioButton3.CheckedChanged += new System.EventHandler(this.RadioButton3_CheckedChanged);
            //
            // RadioButton4
            //
            this.RadioButton4.AutoSize = true;
            this.RadioButton4.Location = new System.Drawing.Point(117, 37);
            this.RadioButton4.Name = "RadioButton4";
            this.RadioButton4.Size = new System.Drawing.Size(29, 16);
            this.RadioButton4.TabIndex = 22;
            this.RadioButton4.TabStop = true;
            this.RadioButton4.Text = "/";
            this.RadioButton4.UseVisualStyleBackColor = true;
            this.RadioButton4.CheckedChanged += new System.EventHandler(this.RadioButton4_CheckedChanged);
            //
            // RadioButton5
            //
            this.RadioButton5.AutoSize = true;
            this.RadioButton5.Location = new System.Drawing.Point(152, 37);
            this.RadioButton5.Name = "RadioButton5";
            this.RadioButton5.Size = new System.Drawing.Size(29, 16);
            this.RadioButton5.TabIndex = 23;
            this.RadioButton5.TabStop = true;
            this.RadioButton5.Text = "%";
            this.RadioButton5.UseVisualStyleBackColor = true;
            this.RadioButton5.CheckedChanged += new System.EventHandler(this.RadioButton5_CheckedChanged);
            //
            // Label1
            //
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(12, 131);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(85, 12);
            this.Label1.TabIndex = 59;
            this.Label1.Text = "=Cardinal(2-36)";
            //
            // Button1
            //
            this.Button1.Location = new System.Drawing.Point(956, 55);
            this.Button1.Name = "Button1";
            this.Button1.Size = new System.Drawing.Size(144, 24);
            this.Button1.TabIndex = 7;
            this.Button1.Text = "Calculate";
            this.Button1.UseVisualStyleBackColor = true;
            this.Button1.Click += new System.EventHandler(this.Button1_Click);
            //
            // RadioButton6
            //
            this.RadioButton6.AutoSize = true;
            this.RadioButton6.Location = new System.Drawing.Point(187, 37);
            this.RadioButton6.Name = "RadioButton6";
            this.RadioButton6.Size = new System.Drawing.Size(28, 16);
            this.RadioButton6.TabIndex = 24;
            this.RadioButton6.TabStop = true;
            this.RadioButton6.Text = "^";
            this.RadioButton6.UseVisualStyleBackColor = true;
            this.RadioButton6.CheckedChanged += new System.EventHandler(this.RadioButton6_CheckedChanged);
            //
            // RadioButton11
            //
            this.RadioButton11.AutoSize = true;
            this.RadioButton11.Location = new System.Drawing.Point(12, 59);
            this.RadioButton11.Name = "RadioButton11";
            this.RadioButton11.Size = new System.Drawing.Size(39, 16);
            this.RadioButton11.TabIndex = 31;
            this.RadioButton11.TabStop = true;
            this.RadioButton11.Text = "Sin";
            this.RadioButton11.UseVisualStyleBackColor = true;
            this.RadioButton11.CheckedChanged += new System.EventHandler(this.RadioButton11_CheckedChanged);
            //
            // RadioButton12
            //
            this.RadioButton12.AutoSize = true;
            this.RadioButton12.Location = new System.Drawing.Point(57, 59);
            this.RadioButton12.Name = "RadioButton12";
            this.RadioButton12.Size = new System.Drawing.Size(43, 16);
            this.RadioButton12.TabIndex = 32;
            this.RadioButton12.TabStop = true;
            this.RadioButton12.Text = "Cos";
            this.RadioButton12.UseVisualStyleBackColor = true;
            this.RadioButton12.CheckedChanged += new System.EventHandler(this.RadioButton12_CheckedChanged);
            //
            // RadioButton13
            //
            this.RadioButton13.AutoSize = true;
            this.RadioButton13.Location = new System.Drawing.Point(106, 59);
            this.RadioButton13.Name = "RadioButton13";
            this.RadioButton13.Size = new System.Drawing.Size(42, 16);
            this.RadioButton13.TabIndex = 33;
            this.RadioButton13.TabStop = true;
            this.RadioButton13.Text = "Tan";
            this.RadioButton13.UseVisualStyleBackColor = true;
            this.RadioButton13.CheckedChanged += new System.EventHandler(this.RadioButton13_CheckedChanged);
            //
            // RadioButton14
            //
            this.RadioButton14.AutoSize = true;
            this.RadioButton14.Location = new System.Drawing.Point(154, 59);
            this.RadioButton14.Name = "RadioButton14";
            this.RadioButton14.Size = new System.Drawing.Size(46, 16);
            this.RadioButton14.TabIndex = 34;
            this.RadioButton14.TabStop = true;
            this.RadioButton14.Text = "Asin";
            this.RadioButton14.UseVisualStyleBackColor = true;
            this.RadioButton14.CheckedChanged += new System.EventHandler(this.RadioButton14_CheckedChanged);
            //
            // RadioButton15
            //
            this.RadioButton15.AutoSize = true;
            this.RadioButton15.Location = new System.Drawing.Point(206, 59);
            this.RadioButton15.Name = "RadioButton15";
            this.RadioButton15.Size = new System.Drawing.Size(49, 16);
            this.RadioButton15.TabIndex = 35;
            this.RadioButton15.TabStop = true;
            this.RadioButton15.Text = "Acos";
            this.RadioButton15.UseVisualStyleBackColor = true;
            this.RadioButton15.CheckedChanged += new System.EventHandler(this.RadioButton15_CheckedChanged);
            //
            // RadioButton16
            //
            this.RadioButton16.AutoSize = true;
            this.RadioButton16.Location = new System.Drawing.Point(261, 59);
            this.RadioButton16.Name = "RadioButton16";
            this.RadioButton16.Size = new System.Drawing.Size(47, 16);
            this.RadioButton16.TabIndex = 36;
            this.RadioButton16.TabStop = true;
            this.RadioButton16.Text = "Atan";
            this.RadioButton16.UseVisualStyleBackColor = true;
            this.RadioButton16.CheckedChanged += new System.EventHandler(this.RadioButton16_CheckedChanged);
            //
            // TextBox3
            //
            this.TextBox3.Location = new System.Drawing.Point(103, 128);
            this.TextBox3.Name = "TextBox3";
            this.TextBox3.Size = new System.Drawing.Size(112, 19);
            this.TextBox3.TabIndex = 2;
            this.TextBox3.Text = "10";
            //
            // Button2
            //
            this.Button2.Location = new System.Drawing.Point(956, 9);
            this.Button2.Name = "Button2";
            this.Button2.Size = new System.Drawing.Size(144, 24);
            this.Button2.TabIndex = 5;
            this.Button2.Text = "PI";
            this.Button2.UseVisualStyleBackColor = true;
            this.Button2.Click += new System.EventHandler(this.Button2_Click);
            //
            // Button3
            //
            this.Button3.Location = new System.Drawing.Point(956, 100);
            this.Button3.Name = "Button3";
            this.Button3.Size = new System.Drawing.Size(144, 24);
            this.Button3.TabIndex = 6;
            this.Button3.Text = "PI";
            this.Button3.UseVisualStyleBackColor = true;
            this.Button3.Click += new System.EventHandler(this.Button3_Click);
            //
            // Label2
            //
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(221, 131);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(15, 12);
            this.Label2.TabIndex = 60;
            this.Label2.Text = "fp";
            //
            // TextBox4
            //
            this.TextBox4.Location = new System.Drawing.Point(242, 128);
            this.TextBox4.Name = "TextBox4";
            this.TextBox4.Size = new System.Drawing.Size(478, 19);
            this.TextBox4.TabIndex = 3;
            this.TextBox4.Text = "20";
            //
            // TextBox6
            //
            this.TextBox6.Location = new System.Drawing.Point(12, 153);
            this.TextBox6.Name = "TextBox6";
            this.TextBox6.ReadOnly = true;
            this.TextBox6.Size = new System.Drawing.Size(938, 19);
            this.TextBox6.TabIndex = 55;
            this.TextBox6.Text = "0#0(10)";
            //
            // RadioButton8
            //
            this.RadioButton8.AutoSize = true;
            this.RadioButton8.Location = new System.Drawing.Point(253, 37);
            this.RadioButton8.Name = "RadioButton8";
            this.RadioButton8.Size = new System.Drawing.Size(41, 16);
            this.RadioButton8.TabIndex = 26;
            this.RadioButton8.TabStop = true;
            this.RadioButton8.Text = "Log";
            this.RadioButton8.UseVisualStyleBackColor = true;
            this.RadioButton8.CheckedChanged += new System.EventHandler(this.RadioButton8_CheckedChanged);
            //
            // RadioButton10
            //
            this.RadioButton10.AutoSize = true;
            this.RadioButton10.Location = new System.Drawing.Point(373, 37);
            this.RadioButton10.Name = "RadioButton10";
            this.RadioButton10.Size = new System.Drawing.Size(42, 16);
            this.RadioButton10.TabIndex = 28;
            this.RadioButton10.TabStop = true;
            this.RadioButton10.Text = "Exp";
            this.RadioButton10.UseVisualStyleBackColor = true;
            this.RadioButton10.CheckedChanged += new System.EventHandler(this.RadioButton10_CheckedChanged);
            //
            // RadioButton7
            //
            this.RadioButton7.AutoSize = true;
            this.RadioButton7.Location = new System.Drawing.Point(221, 37);
            this.RadioButton7.Name = "RadioButton7";
            this.RadioButton7.Size = new System.Drawing.Size(26, 16);
            this.RadioButton7.TabIndex = 25;
            this.RadioButton7.TabStop = true;
            this.RadioButton7.Text = "!";
            this.RadioButton7.UseVisualStyleBackColor = true;
            this.RadioButton7.CheckedChanged += new System.EventHandler(this.RadioButton7_CheckedChanged);
            //
            // Button4
            //
            this.Button4.Location = new System.Drawing.Point(956, 150);
            this.Button4.Name = "Button4";
            this.Button4.Size = new System.Drawing.Size(70, 24);
            this.Button4.TabIndex = 8;
            this.Button4.Text = "Copy1";
            this.Button4.UseVisualStyleBackColor = true;
            this.Button4.Click += new System.EventHandler(this.Button4_Click);
            //
            // RadioButton9
            //
            this.RadioButton9.AutoSize = true;
            this.RadioButton9.Location = new System.Drawing.Point(300, 37);
            this.RadioButton9.Name = "RadioButton9";
            this.RadioButton9.Size = new System.Drawing.Size(67, 16);
            this.RadioButton9.TabIndex = 27;
            this.RadioButton9.TabStop = true;
            this.RadioButton9.Text = "LogBase";
            this.RadioButton9.UseVisualStyleBackColor = true;
            this.RadioButton9.CheckedChanged += new System.EventHandler(this.RadioButton9_CheckedChanged);
            //
            // RadioButton22
            //
            this.RadioButton22.AutoSize = true;
            this.RadioButton22.Location = new System.Drawing.Point(593, 59);
            this.RadioButton22.Name = "RadioButton22";
            this.RadioButton22.Size = new System.Drawing.Size(53, 16);
            this.RadioButton22.TabIndex = 42;
            this.RadioButton22.TabStop = true;
            this.RadioButton22.Text = "Atanh";
            this.RadioButton22.UseVisualStyleBackColor = true;
            this.RadioButton22.CheckedChanged += new System.EventHandler(this.RadioButton22_CheckedChanged);
            //
            // RadioButton21
            //
            this.RadioButton21.AutoSize = true;
            this.RadioButton21.Location = new System.Drawing.Point(532, 59);
            this.RadioButton21.Name = "RadioButton21";
            this.RadioButton21.Size = new System.Drawing.Size(55, 16);
            this.RadioButton21.TabIndex = 41;
            this.RadioButton21.TabStop = true;
            this.RadioButton21.Text = "Acosh";
            this.RadioButton21.UseVisualStyleBackColor = true;
            this.RadioButton21.CheckedChanged += new System.EventHandler(this.RadioButton21_CheckedChanged);
            //
            // RadioButton20
            //
            this.RadioButton20.AutoSize = true;
            this.RadioButton20.Location = new System.Drawing.Point(474, 59);
            this.RadioButton20.Name = "RadioButton20";
            this.RadioButton20.Size = new System.Drawing.Size(52, 16);
            this.RadioButton20.TabIndex = 40;
            this.RadioButton20.TabStop = true;
            this.RadioButton20.Text = "Asinh";
            this.RadioButton20.UseVisualStyleBackColor = true;
            this.RadioButton20.CheckedChanged += new System.EventHandler(this.RadioButton20_CheckedChanged);
            //
            // RadioButton19
            //
            this.RadioButton19.AutoSize = true;
            this.RadioButton19.Location = new System.Drawing.Point(420, 59);
            this.RadioButton19.Name = "RadioButton19";
            this.RadioButton19.Size = new System.Drawing.Size(48, 16);
            this.RadioButton19.TabIndex = 39;
            this.RadioButton19.TabStop = true;
            this.RadioButton19.Text = "Tanh";
            this.RadioButton19.UseVisualStyleBackColor = true;
            this.RadioButton19.CheckedChanged += new System.EventHandler(this.RadioButton19_CheckedChanged);
            //
            // RadioButton18
            //
            this.RadioButton18.AutoSize = true;
            this.RadioButton18.Location = new System.Drawing.Point(365, 59);
            this.RadioButton18.Name = "RadioButton18";
            this.RadioButton18.Size = new System.Drawing.Size(49, 16);
            this.RadioButton18.TabIndex = 38;
            this.RadioButton18.TabStop = true;
            this.RadioButton18.Text = "Cosh";
            this.RadioButton18.UseVisualStyleBackColor = true;
            this.RadioButton18.CheckedChanged += new System.EventHandler(this.RadioButton18_CheckedChanged);
            //
            // RadioButton17
            //
            this.RadioButton17.AutoSize = true;
            this.RadioButton17.Location = new System.Drawing.Point(314, 59);
            this.RadioButton17.Name = "RadioButton17";
            this.RadioButton17.Size = new System.Drawing.Size(45, 16);
            this.RadioButton17.TabIndex = 37;
            this.RadioButton17.TabStop = true;
            this.RadioButton17.Text = "Sinh";
            this.RadioButton17.UseVisualStyleBackColor = true;
            this.RadioButton17.CheckedChanged += new System.EventHandler(this.RadioButton17_CheckedChanged);
            //
            // RadioButton28
            //
            this.RadioButton28.AutoSize = true;
            this.RadioButton28.Location = new System.Drawing.Point(261, 81);
            this.RadioButton28.Name = "RadioButton28";
            this.RadioButton28.Size = new System.Drawing.Size(47, 16);
            this.RadioButton28.TabIndex = 48;
            this.RadioButton28.TabStop = true;
            this.RadioButton28.Text = "Acot";
            this.RadioButton28.UseVisualStyleBackColor = true;
            this.RadioButton28.CheckedChanged += new System.EventHandler(this.RadioButton28_CheckedChanged);
            //
            // RadioButton27
            //
            this.RadioButton27.AutoSize = true;
            this.RadioButton27.Location = new System.Drawing.Point(206, 81);
            this.RadioButton27.Name = "RadioButton27";
            this.RadioButton27.Size = new System.Drawing.Size(49, 16);
            this.RadioButton27.TabIndex = 47;
            this.RadioButton27.TabStop = true;
            this.RadioButton27.Text = "Asec";
            this.RadioButton27.UseVisualStyleBackColor = true;
            this.RadioButton27.CheckedChanged += new System.EventHandler(this.RadioButton27_CheckedChanged);
            //
            // RadioButton26
            //
            this.RadioButton26.AutoSize = true;
            this.RadioButton26.Location = new System.Drawing.Point(154, 81);
            this.RadioButton26.Name = "RadioButton26";
            this.RadioButton26.Size = new System.Drawing.Size(49, 16);
            this.RadioButton26.TabIndex = 46;
            this.RadioButton26.TabStop = true;
            this.RadioButton26.Text = "Acsc";
            this.RadioButton26.UseVisualStyleBackColor = true;
            this.RadioButton26.CheckedChanged += new System.EventHandler(this.RadioButton26_CheckedChanged);
            //
            // RadioButton25
            //
            this.RadioButton25.AutoSize = true;
            this.RadioButton25.Location = new System.Drawing.Point(106, 81);
            this.RadioButton25.Name = "RadioButton25";
            this.RadioButton25.Size = new System.Drawing.Size(41, 16);
            this.RadioButton25.TabIndex = 45;
            this.RadioButton25.TabStop = true;
            this.RadioButton25.Text = "Cot";
            this.RadioButton25.UseVisualStyleBackColor = true;
            this.RadioButton25.CheckedChanged += new System.EventHandler(this.RadioButton25_CheckedChanged);
            //
            // RadioButton24
            //
            this.RadioButton24.AutoSize = true;
            this.RadioButton24.Location = new System.Drawing.Point(57, 81);
            this.RadioButton24.Name = "RadioButton24";
            this.RadioButton24.Size = new System.Drawing.Size(42, 16);
            this.RadioButton24.TabIndex = 44;
            this.RadioButton24.TabStop = true;
            this.RadioButton24.Text = "Sec";
            this.RadioButton24.UseVisualStyleBackColor = true;
            this.RadioButton24.CheckedChanged += new System.EventHandler(this.RadioButton24_CheckedChanged);
            //
            // RadioButton23
            //
            this.RadioButton23.AutoSize = true;
            this.RadioButton23.Location = new System.Drawing.Point(12, 81);
            this.RadioButton23.Name = "RadioButton23";
            this.RadioButton23.Size = new System.Drawing.Size(43, 16);
            this.RadioButton23.TabIndex = 43;
            this.RadioButton23.TabStop = true;
            this.RadioButton23.Text = "Csc";
            this.RadioButton23.UseVisualStyleBackColor = true;
            this.RadioButton23.CheckedChanged += new System.EventHandler(this.RadioButton23_CheckedChanged);
            //
            // RadioButton34
            //
            this.RadioButton34.AutoSize = true;
            this.RadioButton34.Location = new System.Drawing.Point(593, 81);
            this.RadioButton34.Name = "RadioButton34";
            this.RadioButton34.Size = new System.Drawing.Size(53, 16);
            this.RadioButton34.TabIndex = 54;
            this.RadioButton34.TabStop = true;
            this.RadioButton34.Text = "Acoth";
            this.RadioButton34.UseVisualStyleBackColor = true;
            this.RadioButton34.CheckedChanged += new System.EventHandler(this.RadioButton34_CheckedChanged);
            //
            // RadioButton33
            //
            this.RadioButton33.AutoSize = true;
            this.RadioButton33.Location = new System.Drawing.Point(532, 81);
            this.RadioButton33.Name = "RadioButton33";
            this.RadioButton33.Size = new System.Drawing.Size(55, 16);
            this.RadioButton33.TabIndex = 53;
            this.RadioButton33.TabStop = true;
            this.RadioButton33.Text = "Asech";
            this.RadioButton33.UseVisualStyleBackColor = true;
            this.RadioButton33.CheckedChanged += new System.EventHandler(this.RadioButton33_CheckedChanged);
            //
            // RadioButton32
            //
            this.RadioButton32.AutoSize = true;
            this.RadioButton32.Location = new System.Drawing.Point(474, 81);
            this.RadioButton32.Name = "RadioButton32";
            this.RadioButton32.Size = new System.Drawing.Size(55, 16);
            this.RadioButton32.TabIndex = 52;
            this.RadioButton32.TabStop = true;
            this.RadioButton32.Text = "Acsch";
            this.RadioButton32.UseVisualStyleBackColor = true;
            this.RadioButton32.CheckedChanged += new System.EventHandler(this.RadioButton32_CheckedChanged);
            //
            // RadioButton31
            //
            this.RadioButton31.AutoSize = true;
            this.RadioButton31.Location = new System.Drawing.Point(420, 81);
            this.RadioButton31.Name = "RadioButton31";
            this.RadioButton31.Size = new System.Drawing.Size(47, 16);
            this.RadioButton31.TabIndex = 51;
            this.RadioButton31.TabStop = true;
            this.RadioButton31.Text = "Coth";
            this.RadioButton31.UseVisualStyleBackColor = true;
            this.RadioButton31.CheckedChanged += new System.EventHandler(this.RadioButton31_CheckedChanged);
            //
            // RadioButton30
            //
            this.RadioButton30.AutoSize = true;
            this.RadioButton30.Location = new System.Drawing.Point(365, 81);
            this.RadioButton30.Name = "RadioButton30";
            this.RadioButton30.Size = new System.Drawing.Size(48, 16);
            this.RadioButton30.TabIndex = 50;
            this.RadioButton30.TabStop = true;
            this.RadioButton30.Text = "Sech";
            this.RadioButton30.UseVisualStyleBackColor = true;
            this.RadioButton30.CheckedChanged += new System.EventHandler(this.RadioButton30_CheckedChanged);
            //
            // RadioButton29
            //
            this.RadioButton29.AutoSize = true;
            this.RadioButton29.Location = new System.Drawing.Point(314, 81);
            this.RadioButton29.Name = "RadioButton29";
            this.RadioButton29.Size = new System.Drawing.Size(49, 16);
            this.RadioButton29.TabIndex = 49;
            this.RadioButton29.TabStop = true;
            this.RadioButton29.Text = "Csch";
            this.RadioButton29.UseVisualStyleBackColor = true;
            this.RadioButton29.CheckedChanged += new System.EventHandler(this.RadioButton29_CheckedChanged);
            //
            // TextBox7
            //
            this.TextBox7.Location = new System.Drawing.Point(14, 180);
            this.TextBox7.Name = "TextBox7";
            this.TextBox7.ReadOnly = true;
            this.TextBox7.Size = new System.Drawing.Size(936, 19);
            this.TextBox7.TabIndex = 56;
            this.TextBox7.Text = "0#0(10)";
            //
            // TextBox8
            //
            this.TextBox8.Location = new System.Drawing.Point(12, 205);
            this.TextBox8.Name = "TextBox8";
            this.TextBox8.ReadOnly = true;
            this.TextBox8.Size = new System.Drawing.Size(938, 19);
            this.TextBox8.TabIndex = 57;
            this.TextBox8.Text = "0#0(10)";
            //
            // TextBox9
            //
            this.TextBox9.Location = new System.Drawing.Point(14, 230);
            this.TextBox9.Name = "TextBox9";
            this.TextBox9.ReadOnly = true;
            this.TextBox9.Size = new System.Drawing.Size(936, 19);
            this.TextBox9.TabIndex = 58;
            this.TextBox9.Text = "0#0(10)";
            //
            // Button7
            //
            this.Button7.Location = new System.Drawing.Point(1002, 177);
            this.Button7.Name = "Button7";
            this.Button7.Size = new System.Drawing.Size(46, 24);
            this.Button7.TabIndex = 11;
            this.Button7.Text = "Copy1";
            this.Button7.UseVisualStyleBackColor = true;
            this.Button7.Click += new System.EventHandler(this.Button7_Click);
            //
            // Button6
            //
            this.Button6.Location = new System.Drawing.Point(956, 177);
            this.Button6.Name = "Button6";
            this.Button6.Size = new System.Drawing.Size(40, 24);
            this.Button6.TabIndex = 10;
            this.Button6.Text = "Mem";
            this.Button6.UseVisualStyleBackColor = true;
            this.Button6.Click += new System.EventHandler(this.Button6_Click);
            //
            // Button9
            //
            this.Button9.Location = new System.Drawing.Point(956, 202);
            this.Button9.Name = "Button9";
            this.Button9.Size = new System.Drawing.Size(40, 24);
            this.Button9.TabIndex = 13;
            this.Button9.Text = "Mem";
            this.Button9.UseVisualStyleBackColor = true;
            this.Button9.Click += new System.EventHandler(this.Button9_Click);
            //
            // Button10
            //
            this.Button10.Location = new System.Drawing.Point(1002, 202);
            this.Button10.Name = "Button10";
            this.Button10.Size = new System.Drawing.Size(46, 24);
            this.Button10.TabIndex = 14;
            this.Button10.Text = "Copy1";
            this.Button10.UseVisualStyleBackColor = true;
            this.Button10.Click += new System.EventHandler(this.Button10_Click);
            //
            // Button12
            //
            this.Button12.Location = new System.Drawing.Point(956, 227);
            this.Button12.Name = "Button12";
            this.Button12.Size = new System.Drawing.Size(40, 24);
            this.Button12.TabIndex = 16;
            this.Button12.Text = "Mem";
            this.Button12.UseVisualStyleBackColor = true;
            this.Button12.Click += new System.EventHandler(this.Button12_Click);
            //
            // Button13
            //
            this.Button13.Location = new System.Drawing.Point(1002, 227);
            this.Button13.Name = "Button13";
            this.Button13.Size = new System.Drawing.Size(46, 24);
            this.Button13.TabIndex = 17;
            this.Button13.Text = "Copy1";
            this.Button13.UseVisualStyleBackColor = true;
            this.Button13.Click += new System.EventHandler(this.Button13_Click);
            //
            // Button8
            //
            this.Button8.Location = new System.Drawing.Point(1054, 177);
            this.Button8.Name = "Button8";
            this.Button8.Size = new System.Drawing.Size(46, 24);
            this.Button8.TabIndex = 12;
            this.Button8.Text = "Copy2";
            this.Button8.UseVisualStyleBackColor = true;
            this.Button8.Click += new System.EventHandler(this.Button8_Click);
            //
            // Button11
            //
            this.Button11.Location = new System.Drawing.Point(1054, 202);
            this.Button11.Name = "Button11";
            this.Button11.Size = new System.Drawing.Size(46, 24);
            this.Button11.TabIndex = 15;
            this.Button11.Text = "Copy2";
            this.Button11.UseVisualStyleBackColor = true;
            this.Button11.Click += new System.EventHandler(this.Button11_Click);
            //
            // Button14
            //
            this.Button14.Location = new System.Drawing.Point(1054, 227);
            this.Button14.Name = "Button14";
            this.Button14.Size = new System.Drawing.Size(46, 24);
            this.Button14.TabIndex = 18;
            this.Button14.Text = "Copy2";
            this.Button14.UseVisualStyleBackColor = true;
            this.Button14.Click += new System.EventHandler(this.Button14_Click);
            //
            // Button5
            //
            this.Button5.Location = new System.Drawing.Point(1032, 150);
            this.Button5.Name = "Button5";
            this.Button5.Size = new System.Drawing.Size(68, 24);
            this.Button5.TabIndex = 9;
            this.Button5.Text = "Copy2";
            this.Button5.UseVisualStyleBackColor = true;
            this.Button5.Click += new System.EventHandler(this.Button5_Click);
            //
            // Label3
            //
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(726, 131);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(54, 12);
            this.Label3.TabIndex = 61;
            this.Label3.Text = "Maclaurin";
            //
            // TextBox5
            //
            this.TextBox5.Location = new System.Drawing.Point(786, 128);
            this.TextBox5.Name = "TextBox5";
            this.TextBox5.Size = new System.Drawing.Size(164, 19);
            this.TextBox5.TabIndex = 4;
            this.TextBox5.Text = "30";
            //
            // RadioButton35
            //
            this.RadioButton35.AutoSize = true;
            this.RadioButton35.Location = new System.Drawing.Point(420, 37);
            this.RadioButton35.Name = "RadioButton35";
            this.RadioButton35.Size = new System.Drawing.Size(98, 16);
            this.RadioButton35.TabIndex = 29;
            this.RadioButton35.TabStop = true;
            this.RadioButton35.Text = "Decomposition";
            this.RadioButton35.UseVisualStyleBackColor = true;
            this.RadioButton35.CheckedChanged += new System.EventHandler(this.RadioButton35_CheckedChanged);
            //
            // Button15
            //
            this.Button15.Location = new System.Drawing.Point(806, 55);
            this.Button15.Name = "Button15";
            this.Button15.Size = new System.Drawing.Size(144, 24);
            this.Button15.TabIndex = 62;
            this.Button15.Text = "Table";
            this.Button15.UseVisualStyleBackColor = true;
            this.Button15.Click += new System.EventHandler(this.Button15_Click);
            //
            // RadioButton36
            //
            this.RadioButton36.AutoSize = true;
            this.RadioButton36.Location = new System.Drawing.Point(524, 37);
            this.RadioButton36.Name = "RadioButton36";
            this.RadioButton36.Size = new System.Drawing.Size(61, 16);
            this.RadioButton36.TabIndex = 30;
            this.RadioButton36.TabStop = true;
            this.RadioButton36.Text = "isPrime";
            this.RadioButton36.UseVisualStyleBackColor = true;
            this.RadioButton36.CheckedChanged += new System.EventHandler(this.RadioButton36_CheckedChanged);
            //
            // Form1
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1119, 266);
            this.Controls.Add(this.RadioButton36);
            this.Controls.Add(this.Button15);
            this.Controls.Add(this.RadioButton35);
            this.Controls.Add(this.TextBox5);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.Button5);
            this.Controls.Add(this.Button14);
            this.Controls.Add(this.Button11);
            this.Controls.Add(this.Button8);
            this.Controls.Add(this.Button12);
            this.Controls.Add(this.Button13);
            this.Controls.Add(this.Button9);
            this.Controls.Add(this.Button10);
            this.Controls.Add(this.Button6);
            this.Controls.Add(this.Button7);
            this.Controls.Add(this.TextBox9);
            this.Controls.Add(this.TextBox8);
            this.Controls.Add(this.TextBox7);
            this.Controls.Add(this.RadioButton34);
            this.Controls.Add(this.RadioButton33);
            this.Controls.Add(this.RadioButton32);
            this.Controls.Add(this.RadioButton31);
            this.Controls.Add(this.RadioButton30);
            this.Controls.Add(this.RadioButton29);
            this.Controls.Add(this.RadioButton28);
            this.Controls.Add(this.RadioButton27);
            this.Controls.Add(this.RadioButton26);
            this.Controls.Add(this.RadioButton25);
            this.Controls.Add(this.RadioButton24);
            this.Controls.Add(this.RadioButton23);
            this.Controls.Add(this.RadioButton22);
            this.Controls.Add(this.RadioButton21);
            this.Controls.Add(this.RadioButton20);
            this.Controls.Add(this.RadioButton19);
            this.Controls.Add(this.RadioButton18);
            this.Controls.Add(this.RadioButton17);
            this.Controls.Add(this.RadioButton9);
            this.Controls.Add(this.Button4);
            this.Controls.Add(this.RadioButton7);
            this.Controls.Add(this.RadioButton10);
            this.Controls.Add(this.RadioButton8);
            this.Controls.Add(this.TextBox6);
            this.Controls.Add(this.TextBox4);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.Button3);
            this.Controls.Add(this.Button2);
            this.Controls.Add(this.TextBox3);
            this.Controls.Add(this.RadioButton16);
            this.Controls.Add(this.RadioButton15);
            this.Controls.Add(this.RadioButton14);
            this.Controls.Add(this.RadioButton13);
            this.Controls.Add(this.RadioButton12);
            this.Controls.Add(this.RadioButton11);
            this.Controls.Add(this.RadioButton6);
            this.Controls.Add(this.Button1);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.RadioButton5);
            this.Controls.Add(this.RadioButton4);
            this.Controls.Add(this.RadioButton3);
            this.Controls.Add(this.RadioButton2);
            this.Controls.Add(this.RadioButton1);
            this.Controls.Add(this.TextBox2);
            this.Controls.Add(this.TextBox1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.Name = "Form1";
            this.Text = "Mathematician";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.TextBox TextBox1;
        internal System.Windows.Forms.TextBox TextBox2;
        internal System.Windows.Forms.RadioButton RadioButton1;
        internal System.Windows.Forms.RadioButton RadioButton2;
        internal System.Windows.Forms.RadioButton RadioButton3;
        internal System.Windows.Forms.RadioButton RadioButton4;
        internal System.Windows.Forms.RadioButton RadioButton5;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Button Button1;
        internal System.Windows.Forms.RadioButton RadioButton6;
        internal System.Windows.Forms.RadioButton RadioButton11;
        internal System.Windows.Forms.RadioButton RadioButton12;
        internal System.Windows.Forms.RadioButton RadioButton13;
        internal System.Windows.Forms.RadioButton RadioButton14;
        internal System.Windows.Forms.RadioButton RadioButton15;
        internal System.Windows.Forms.RadioButton RadioButton16;
        internal System.Windows.Forms.TextBox TextBox3;
        internal System.Windows.Forms.Button Button2;
        internal System.Windows.Forms.Button Button3;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.TextBox TextBox4;
        internal System.Windows.Forms.TextBox TextBox6;
        internal System.Windows.Forms.RadioButton RadioButton8;
        internal System.Windows.Forms.RadioButton RadioButton10;
        internal System.Windows.Forms.RadioButton RadioButton7;
        internal System.Windows.Forms.Button Button4;
        internal System.Windows.Forms.RadioButton RadioButton9;
        internal System.Windows.Forms.RadioButton RadioButton22;
        internal System.Windows.Forms.RadioButton RadioButton21;
        internal System.Windows.Forms.RadioButton RadioButton20;
        internal System.Windows.Forms.RadioButton RadioButton19;
        internal System.Windows.Forms.RadioButton RadioButton18;
        internal System.Windows.Forms.RadioButton RadioButton17;
        internal System.Windows.Forms.RadioButton RadioButton28;
        internal System.Windows.Forms.RadioButton RadioButton27;
        internal System.Windows.Forms.RadioButton RadioButton26;
        internal System.Windows.Forms.RadioButton RadioButton25;
        internal System.Windows.Forms.RadioButton RadioButton24;
        internal System.Windows.Forms.RadioButton RadioButton23;
        internal System.Windows.Forms.RadioButton RadioButton34;
        internal System.Windows.Forms.RadioButton RadioButton33;
        internal System.Windows.Forms.RadioButton RadioButton32;
        internal System.Windows.Forms.RadioButton RadioButton31;
        internal System.Windows.Forms.RadioButton RadioButton30;
        internal System.Windows.Forms.RadioButton RadioButton29;
        internal System.Windows.Forms.TextBox TextBox7;
        internal System.Windows.Forms.TextBox TextBox8;
        internal System.Windows.Forms.TextBox TextBox9;
        internal System.Windows.Forms.Button Button7;
        internal System.Windows.Forms.Button Button6;
        internal System.Windows.Forms.Button Button9;
        internal System.Windows.Forms.Button Button10;
        internal System.Windows.Forms.Button Button12;
        internal System.Windows.Forms.Button Button13;
        internal System.Windows.Forms.Button Button8;
        internal System.Windows.Forms.Button Button11;
        internal System.Windows.Forms.Button Button14;
        internal System.Windows.Forms.Button Button5;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.TextBox TextBox5;
        internal System.Windows.Forms.RadioButton RadioButton35;
        internal System.Windows.Forms.Button Button15;
        internal System.Windows.Forms.RadioButton RadioButton36;
    }
}
