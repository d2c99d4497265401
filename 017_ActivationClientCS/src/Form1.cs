/*
 * A Windows Forms client that applies a remoting configuration file chosen by the user, then
 * creates and uses four kinds of ActivationObjectsCS objects. Register (Button1) must run first,
 * because it applies the file and turns on the four Create buttons. Each Create handler stores a
 * new object in its field and only then enables that kind's Get and Set buttons, so Get and Set
 * never find a null field. All four kinds share one text box: Get copies the object's MyString
 * into it, and Set writes the box's text back.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime.Remoting;
using ActivationObjectsCS;
namespace ActivationClientCS {
    public class Form1 : System.Windows.Forms.Form {
        /// <summary>
        /// Button numbers do not follow the layout. Button11, Button12, Button13 and Button8 create
        /// the Singleton, Published, SingleCall and ClientActivated objects. Button2/3, Button6/7,
        /// Button4/5 and Button9/10 are their Get/Set pairs. Button6 and Button13 sit on the form
        /// itself, not inside their group boxes.
        /// </summary>
        private System.Windows.Forms.GroupBox GroupBox3;
        private System.Windows.Forms.Button Button5;
        private System.Windows.Forms.Button Button4;
        private System.Windows.Forms.GroupBox GroupBox2;
        private System.Windows.Forms.Button Button7;
        private System.Windows.Forms.Button Button12;
        private System.Windows.Forms.Button Button13;
        private System.Windows.Forms.GroupBox GroupBox4;
        private System.Windows.Forms.Button Button10;
        private System.Windows.Forms.Button Button9;
        private System.Windows.Forms.Button Button8;
        private System.Windows.Forms.GroupBox GroupBox1;
        private System.Windows.Forms.Button Button3;
        private System.Windows.Forms.Button Button2;
        private System.Windows.Forms.Button Button11;
        private System.Windows.Forms.Button Button1;
        private System.Windows.Forms.Label Label1;
        private System.Windows.Forms.Button Button6;
        private System.Windows.Forms.TextBox TextBox1;
        private System.ComponentModel.Container components;

        /// <summary>
        /// Each field stays null until its Create button is clicked, and clicking Create again
        /// replaces the reference with a new object.
        /// </summary>
        private ActivationObjectsCS.Singleton Singleton;
        private ActivationObjectsCS.Published Published;
        private ActivationObjectsCS.SingleCall SingleCall;
        private ActivationObjectsCS.ClientActivated ClientActivated;

        public Form1() {
            //
            // Required for Windows Form designer support
            //
            components = null;
            InitializeComponent();
        }
        
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing) {
            if(disposing && components != null) {
                components.Dispose();
            }

            base.Dispose(disposing);

        }
        private void InitializeComponent() {
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.Button3 = new System.Windows.Forms.Button();
            this.Button2 = new System.Windows.Forms.Button();
            this.Button11 = new System.Windows.Forms.Button();
            this.Button1 = new System.Windows.Forms.Button();
            this.Label1 = new System.Windows.Forms.Label();
            this.Button6 = new System.Windows.Forms.Button();
            this.TextBox1 = new System.Windows.Forms.TextBox();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.Button7 = new System.Windows.Forms.Button();
            this.Button12 = new System.Windows.Forms.Button();
            this.Button13 = new System.Windows.Forms.Button();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.Button5 = new System.Windows.Forms.Button();
            this.Button4 = new System.Windows.Forms.Button();
            this.GroupBox4 = new System.Windows.Forms.GroupBox();
            this.Button8 = new System.Windows.Forms.Button();
            this.Button10 = new System.Windows.Forms.Button();
            this.Button9 = new System.Windows.Forms.Button();
            this.GroupBox1.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.GroupBox4.SuspendLayout();
            this.SuspendLayout();
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                                    this.Button3,
                                                                                    this.Button2,
                                                                                    this.Button11});
            this.GroupBox1.Location = new System.Drawing.Point(64, 70);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(112, 144);
            this.GroupBox1.TabIndex = 19;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Singleton";
            // 
            // Button3
            // 
            this.Button3.Enabled = false;
            this.Button3.Location = new System.Drawing.Point(16, 96);
            this.Button3.Name = "Button3";
            this.Button3.Size = new System.Drawing.Size(72, 23);
            this.Button3.TabIndex = 2;
            this.Button3.Text = "Set";
            this.Button3.Click += new System.EventHandler(this.Button3_Click);
            // 
            // Button2
            // 
            this.Button2.Enabled = false;
            this.Button2.Location = new System.Drawing.Point(16, 64);
            this.Button2.Name = "Button2";
            this.Button2.Size = new System.Drawing.Size(72, 23);
            this.Button2.TabIndex = 1;
            this.Button2.Text = "Get";
            this.Button2.Click += new System.EventHandler(this.Button2_Click);
            // 
            // Button11
            // 
            this.Button11.Enabled = false;
            this.Button11.Location = new System.Drawing.Point(16, 32);
            this.Button11.Name = "Button11";
            this.Button11.Size = new System.Drawing.Size(72, 23);
            this.Button11.TabIndex = 12;
            this.Button11.Text = "Create";
            this.Button11.Click += new System.EventHandler(this.Button11_Click);
            // 
            // Button1
            // 
            this.Button1.Location = new System.Drawing.Point(48, 22);
            this.Button1.Name = "Button1";
            this.Button1.TabIndex = 16;
            this.Button1.Text = "Register";
            this.Button1.Click += new System.EventHandler(this.Button1_Click);
            // 
            // Label1
            // 
            this.Label1.Location = new System.Drawing.Point(160, 14);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(280, 23);
            this.Label1.TabIndex = 24;
            this.Label1.Text = "Object\'s text string property goes here";
            // 
            // Button6
            // 
            this.Button6.Enabled = false;
            this.Button6.Location = new System.Drawing.Point(272, 134);
            this.Button6.Name = "Button6";
            this.Button6.Size = new System.Drawing.Size(72, 23);
            this.Button6.TabIndex = 18;
            this.Button6.Text = "Get";
            this.Button6.Click += new System.EventHandler(this.Button6_Click);
            // 
            // TextBox1
            // 
            this.TextBox1.Location = new System.Drawing.Point(160, 38);
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.Size = new System.Drawing.Size(272, 20);
            this.TextBox1.TabIndex = 17;
            this.TextBox1.Text = "";
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                                    this.Button7,
                                                                                    this.Button12});
            this.GroupBox2.Location = new System.Drawing.Point(256, 70);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new System.Drawing.Size(112, 144);
            this.GroupBox2.TabIndex = 21;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "Published";
            // 
            // Button7
            // 
            this.Button7.Enabled = false;
            this.Button7.Location = new System.Drawing.Point(16, 96);
            this.Button7.Name = "Button7";
            this.Button7.Size = new System.Drawing.Size(72, 23);
            this.Button7.TabIndex = 7;
            this.Button7.Text = "Set";
            this.Button7.Click += new System.EventHandler(this.Button7_Click);
            // 
            // Button12
            // 
            this.Button12.Enabled = false;
            this.Button12.Location = new System.Drawing.Point(16, 32);
            this.Button12.Name = "Button12";
            this.Button12.Size = new System.Drawing.Size(72, 23);
            this.Button12.TabIndex = 12;
            this.Button12.Text = "Create";
            this.Button12.Click += new System.EventHandler(this.Button12_Click);
            // 
            // Button13
            // 
            this.Button13.Enabled = false;
            this.Button13.Location = new System.Drawing.Point(80, 262);
            this.Button13.Name = "Button13";
            this.Button13.Size = new System.Drawing.Size(72, 23);
            this.Button13.TabIndex = 20;
            this.Button13.Text = "Create";
            this.Button13.Click += new System.EventHandler(this.Button13_Click);
            // 
            // GroupBox3
            // 
            this.GroupBox3.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                                    this.Button5,
                                                                                    this.Button4});
            this.GroupBox3.Location = new System.Drawing.Point(64, 238);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Size = new System.Drawing.Size(112, 136);
            this.GroupBox3.TabIndex = 22;
            this.GroupBox3.TabStop = false;
            this.GroupBox3.Text = "Single-call";
            // 
            // Button5
            // 
            this.Button5.Enabled = false;
            this.Button5.Location = new System.Drawing.Point(16, 96);
            this.Button5.Name = "Button5";
            this.Button5.Size = new System.Drawing.Size(72, 23);
            this.Button5.TabIndex = 5;
            this.Button5.Text = "Set";
            this.Button5.Click += new System.EventHandler(this.Button5_Click);
            // 
            // Button4
            // 
            this.Button4.Enabled = false;
            this.Button4.Location = new System.Drawing.Point(16, 64);
            this.Button4.Name = "Button4";
            this.Button4.Size = new System.Drawing.Size(72, 23);
            this.Button4.TabIndex = 4;
            this.Button4.Text = "Get";
            this.Button4.Click += new System.EventHandler(this.Button4_Click);
            // 
            // GroupBox4
            // 
            this.GroupBox4.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                                    this.Button8,
                                                                                    this.Button10,
                                                                                    this.Button9});
            this.GroupBox4.Location = new System.Drawing.Point(256, 238);
            this.GroupBox4.Name = "GroupBox4";
            this.GroupBox4.Size = new System.Drawing.Size(112, 136);
            this.GroupBox4.TabIndex = 23;
            this.GroupBox4.TabStop = false;
            this.GroupBox4.Text = "Client-activated";
            // 
            // Button8
            // 
            this.Button8.Enabled = false;
            this.Button8.Location = new System.Drawing.Point(16, 24);
            this.Button8.Name = "Button8";
            this.Button8.TabIndex = 8;
            this.Button8.Text = "Create";
            this.Button8.Click += new System.EventHandler(this.Button8_Click);
            // 
            // Button10
            // 
            this.Button10.Enabled = false;
            this.Button10.Location = new System.Drawing.Point(16, 96);
            this.Button10.Name = "Button10";
            this.Button10.TabIndex = 10;
            this.Button10.Text = "Set";
            this.Button10.Click += new System.EventHandler(this.Button10_Click);
            // 
            // Button9
            // 
            this.Button9.Enabled = false;
            this.Button9.Location = new System.Drawing.Point(16, 64);
            this.Button9.Name = "Button9";
            this.Button9.TabIndex = 9;
            this.Button9.Text = "Get";
            this.Button9.Click += new System.EventHandler(this.Button9_Click);
            // 
            // Form1
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(488, 389);
            this.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                                          this.GroupBox1,
                                                                          this.Button1,
                                                                          this.Label1,
                                                                          this.Button6,
                                                                          this.TextBox1,
                                                                          this.GroupBox2,
                                                                          this.Button13,
                                                                          this.GroupBox3,
                                                                          this.GroupBox4});
            this.Name = "Form1";
            this.Text = "Remoting Activation Types Client C#";
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox4.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        static void Main() {
            System.Windows.Forms.Application.Run(new Form1());
        }
        
        private void Button1_Click(object sender, System.EventArgs e) {
            OpenFileDialog OpenFileDialog1 = new OpenFileDialog();
            if (OpenFileDialog1.ShowDialog() == DialogResult.OK) {
                // Configure registers the client types the file lists, so later new expressions
                // for those types can yield remote proxies instead of local objects. A cancelled
                // dialog skips this step.
                RemotingConfiguration.Configure(OpenFileDialog1.FileName);
                // The types are now registered, and a second Configure of them would throw.
                Button1.Enabled = false;
           // The Create buttons are enabled only once a file is applied.
           Button8.Enabled  = true;
           Button11.Enabled = true;
           Button12.Enabled = true;
           Button13.Enabled = true;
           }
        }

        private void Button11_Click(object sender, System.EventArgs e) {
            // Get and Set are enabled only after this assignment, which is what keeps Singleton
            // non-null in their handlers.
            Singleton = new ActivationObjectsCS.Singleton();
            Button2.Enabled = true;
            Button3.Enabled = true;
        }

        private void Button2_Click(object sender, System.EventArgs e) {
            // Get overwrites whatever the text box holds, including text typed for another kind's
            // Set.
            TextBox1.Text = Singleton.MyString;
        }

        private void Button3_Click(object sender, System.EventArgs e) {
            Singleton.MyString = TextBox1.Text;
        }

        private void Button12_Click(object sender, System.EventArgs e) {
            Published = new ActivationObjectsCS.Published();
            Button6.Enabled  = true;
            Button7.Enabled = true;
        }

        private void Button6_Click(object sender, System.EventArgs e) {
            TextBox1.Text = Published.MyString;
        }

        private void Button7_Click(object sender, System.EventArgs e) {
            Published.MyString = TextBox1.Text;
        }

        private void Button13_Click(object sender, System.EventArgs e) {
            SingleCall = new ActivationObjectsCS.SingleCall();
            Button4.Enabled = true;
            Button5.Enabled = true;
        }

        private void Button4_Click(object sender, System.EventArgs e) {
            TextBox1.Text = SingleCall.MyString;
        }

        private void Button5_Click(object sender, System.EventArgs e) {
            SingleCall.MyString = TextBox1.Text;
        }

        private void Button8_Click(object sender, System.EventArgs e) {
            ClientActivated = new ActivationObjectsCS.ClientActivated();
            Button9.Enabled = true;
            Button10.Enabled = true;
        }

        private void Button9_Click(object sender, System.EventArgs e) {
            TextBox1.Text = ClientActivated.MyString;
        }

        private void Button10_Click(object sender, System.EventArgs e) {
            // Set sends the text box's current contents unchanged, including an empty string.
            ClientActivated.MyString = TextBox1.Text;
        }
    }
}
