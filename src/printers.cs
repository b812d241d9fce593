/*
 * Lets the user pick a receipt printer, a country code and a currency code, and writes each choice
 * into the running application's own config file. The constructor reads the three appSettings
 * values, and the Load handler copies them into the text boxes. Each SET button checks its one
 * field and passes a key and value to setconfig.UpdateAppSettings, which rewrites the matching
 * entry in the XML file. Every successful save raises the changed flag, so closing the form warns
 * that a restart is needed.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Configuration;
using System.Xml;

namespace paypalcc
{
    public class printers : Form
    {
        public printers()
        {
            FormClosing += new FormClosingEventHandler(printers_FormClosing);
            Load += new EventHandler(printers_Load);

            // These are read once, before the controls exist. printers_Load later copies them into
            // the boxes, and the form never rereads them after a save. A missing key gives null,
            // which leaves its box empty.
            RECEIPT = ConfigurationManager.AppSettings["RECEIPT"];
            MYCURRENCY = ConfigurationManager.AppSettings["MYCURRENCY"];
            MYCOUNTRY = ConfigurationManager.AppSettings["MYCOUNTRY"];

            // Once set to true, this stays true for the life of the form, and printers_FormClosing
            // checks it to decide whether to show the restart warning.
            changed = false;
            InitializeComponent();
        }

        private System.ComponentModel.IContainer components;
        internal Label Label1;
        internal Button Button3;
        internal TextBox kprinter;
        internal Button Button1;
        internal Button Button2;
        internal Label Label2;
        internal TextBox TextBox1;
        internal Label Label3;
        internal TextBox TextBox2;
        internal Label Label4;
        internal Label Label5;
        internal Button Button4;
        internal Button Button5;

        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(printers));
            Label1 = new Label();
            Button3 = new Button();
            kprinter = new TextBox();
            Button2 = new Button();
            Button1 = new Button();
            Label2 = new Label();
            TextBox1 = new TextBox();
            Label3 = new Label();
            TextBox2 = new TextBox();
            Label4 = new Label();
            Label5 = new Label();
            Button4 = new Button();
            Button5 = new Button();
            SuspendLayout();

            Label1.AutoSize = true;
            Label1.Location = new Point(12, 20);
            Label1.Name = "Label1";
            Label1.Size = new Size(96, 13);
            Label1.TabIndex = 7;
            Label1.Text = "Receipt Printer:";

            Button3.Location = new Point(284, 17);
            Button3.Name = "Button3";
            Button3.Size = new Size(43, 21);
            Button3.TabIndex = 9;
            Button3.Text = "...";
            Button3.UseVisualStyleBackColor = true;
            Button3.Click += new EventHandler(Button3_Click);

            kprinter.Location = new Point(114, 17);
            kprinter.Name = "kprinter";
            kprinter.Size = new Size(164, 21);
            kprinter.TabIndex = 8;

            Button2.BackColor = SystemColors.ButtonHighlight;
            Button2.Font = new Font("Verdana", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
            Button2.Image = paypalcc.My.Resources.Resources.icon5;
            Button2.ImageAlign = ContentAlignment.MiddleLeft;
            Button2.Location = new Point(412, 9);
            Button2.Name = "Button2";
            Button2.Size = new Size(84, 37);
            Button2.TabIndex = 11;
            Button2.Text = "SET";
            Button2.TextAlign = ContentAlignment.MiddleRight;
            Button2.UseVisualStyleBackColor = false;
            Button2.Click += new EventHandler(Button2_Click);

            Button1.BackColor = SystemColors.ButtonHighlight;
            Button1.Font = new Font("Verdana", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
            Button1.Image = paypalcc.My.Resources.Resources.door2;
            Button1.ImageAlign = ContentAlignment.MiddleLeft;
            Button1.Location = new Point(243, 207);
            Button1.Name = "Button1";
            Button1.Size = new Size(84, 37);
            Button1.TabIndex = 10;
            Button1.Text = "CLOSE";
            Button1.TextAlign = ContentAlignment.MiddleRight;
            Button1.UseVisualStyleBackColor = false;
            Button1.Click += new EventHandler(Button1_Click);

            Label2.AutoSize = true;
            Label2.Location = new Point(12, 73);
            Label2.Name = "Label2";
            Label2.Size = new Size(58, 13);
            Label2.TabIndex = 12;
            Label2.Text = "Country:";

            TextBox1.CharacterCasing = CharacterCasing.Upper;
            TextBox1.Location = new Point(114, 70);
            TextBox1.MaxLength = 3;
            TextBox1.Name = "TextBox1";
            TextBox1.Size = new Size(99, 21);
            TextBox1.TabIndex = 13;
            TextBox1.TextAlign = HorizontalAlignment.Center;

            Label3.AutoSize = true;
            Label3.Location = new Point(12, 131);
            Label3.Name = "Label3";
            Label3.Size = new Size(65, 13);
            Label3.TabIndex = 14;
            Label3.Text = "Currency:";

            TextBox2.CharacterCasing = CharacterCasing.Upper;
            TextBox2.Location = new Point(114, 128);
            TextBox2.MaxLength = 3;
            TextBox2.Name = "TextBox2";
            TextBox2.Size = new Size(99, 21);
            TextBox2.TabIndex = 15;
            TextBox2.TextAlign = HorizontalAlignment.Center;

            Label4.AutoSize = true;
            Label4.Location = new Point(219, 73);
            Label4.Name = "Label4";
            Label4.Size = new Size(78, 13);
            Label4.TabIndex = 16;
            Label4.Text = "(US or CAN)";

            Label5.AutoSize = true;
            Label5.Location = new Point(219, 131);
            Label5.Name = "Label5";
            Label5.Size = new Size(88, 13);
            Label5.TabIndex = 17;
            Label5.Text = "(USD or CAD)";

            Button4.BackColor = SystemColors.ButtonHighlight;
            Button4.Font = new Font("Verdana", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
            Button4.Image = paypalcc.My.Resources.Resources.icon5;
            Button4.ImageAlign = ContentAlignment.MiddleLeft;
            Button4.Location = new Point(412, 61);
            Button4.Name = "Button4";
            Button4.Size = new Size(84, 37);
            Button4.TabIndex = 18;
            Button4.Text = "SET";
            Button4.TextAlign = ContentAlignment.MiddleRight;
            Button4.UseVisualStyleBackColor = false;
            Button4.Click += new EventHandler(Button4_Click);

            Button5.BackColor = SystemColors.ButtonHighlight;
            Button5.Font = new Font("Verdana", 8.25f, FontStyle.Bold, GraphicsUnit.Point, (byte)0);
            Button5.Image = paypalcc.My.Resources.Resources.icon5;
            Button5.ImageAlign = ContentAlignment.MiddleLeft;
            Button5.Location = new Point(412, 119);
            Button5.Name = "Button5";
            Button5.Size = new Size(84, 37);
            Button5.TabIndex = 19;
            Button5.Text = "SET";
            Button5.TextAlign = ContentAlignment.MiddleRight;
            Button5.UseVisualStyleBackColor = false;
            Button5.Click += new EventHandler(Button5_Click);

            AutoScaleDimensions = new SizeF(7f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(535, 256);
            Controls.Add(Button5);
            Controls.Add(Button4);
            Controls.Add(Label5);
            Controls.Add(Label4);
            Controls.Add(Label3);
            Controls.Add(TextBox2);
            Controls.Add(Label2);
            Controls.Add(TextBox1);
            Controls.Add(Button2);
            Controls.Add(Button1);
            Controls.Add(Label1);
            Controls.Add(Button3);
            Controls.Add(kprinter);
            Font = new Font("Verdana", 8.25f, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
            Icon = (Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "printers";
            StartPosition = FormStartPosition.CenterScreen;
            Text = "Setup Software";
            ResumeLayout(false);
            PerformLayout();
        }

        string RECEIPT;
        string MYCURRENCY;
        string MYCOUNTRY;

        private void Button3_Click(object sender, EventArgs e)
        {
            set_my_printer(kprinter);
        }

        /// <summary>
        /// Opens the system print dialog with page-range, selection and print-to-file options off.
        /// The chosen printer name is copied into the given box only on OK, so Cancel leaves the
        /// box as it was. Nothing is saved until Button2 is pressed.
        /// </summary>
        private void set_my_printer(TextBox prntr)
        {
            PrintDialog pd = new PrintDialog();
            pd.AllowCurrentPage = false;
            pd.AllowPrintToFile = false;
            pd.AllowSelection = false;
            pd.AllowSomePages = false;
            pd.PrintToFile = false;
            pd.ShowHelp = false;
            pd.ShowNetwork = true;
            DialogResult result = pd.ShowDialog();
            if (result == DialogResult.OK)
            {
                prntr.Text = pd.PrinterSettings.PrinterName;
            }
        }

        bool changed;

        private void printers_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (changed)
            {
                MessageBox.Show("You have made changes in your software parameters. Please make sure to restart it in order for changes to take place.", "Restart",
                MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            // The warning only informs the user, and closing always goes ahead.
            e.Cancel = false;
        }

        private void printers_Load(object sender, EventArgs e)
        {
            TextBox1.Text = MYCOUNTRY;
            TextBox2.Text = MYCURRENCY;
            kprinter.Text = RECEIPT;
        }

        /// <summary>
        /// Saves only the RECEIPT key. Any exception from loading or saving the config file is
        /// shown in an error box instead of being passed up.
        /// </summary>
        private void set_printer_values()
        {
            try
            {

                setconfig.UpdateAppSettings("RECEIPT", kprinter.Text);

                MessageBox.Show("Printers setup successful.", "Setup",
                MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error",
                MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void Button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void Button2_Click(object sender, EventArgs e)
        {
            // An empty printer name is refused, and focus returns to the box so the user can
            // browse again with the "..." button.
            if (kprinter.Text == "" | kprinter == null)
            {
                MessageBox.Show("Please selecta printer and try again! ", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                kprinter.SelectAll();
                kprinter.Focus();
            }
            else
            {
                set_printer_values();
                changed = true;
            }
        }

        private void Button4_Click(object sender, EventArgs e)
        {
            // The match is exact and case-sensitive. TextBox1 upper-cases input and accepts at
            // most three characters, so typing "us" becomes "US" and passes, while "USA" or "CA"
            // is refused and selected for retyping.
            if (TextBox1.Text.Length > 0 & (TextBox1.Text == "US" | TextBox1.Text == "CAN"))
            {
                try
                {

                    setconfig.UpdateAppSettings("MYCOUNTRY", TextBox1.Text);

                    MessageBox.Show("Country setup successful.", "Setup",
                     MessageBoxButtons.OK, MessageBoxIcon.Information);

                    changed = true;

                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message, "Error",
                     MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("Valid values for country field are : US (If you have a US account) or CAN (if you have a Canadian account)", "Invalid Country code",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                TextBox1.SelectAll();
                TextBox1.Focus();
                return;
            }
        }

        private void Button5_Click(object sender, EventArgs e)
        {
            // This uses the same exact check as the country field: "cad" is upper-cased to "CAD"
            // and passes, and anything other than USD or CAD is refused.
            if (TextBox2.Text.Length > 0 & (TextBox2.Text == "USD" | TextBox2.Text == "CAD"))
            {
                try
                {

                    setconfig.UpdateAppSettings("MYCURRENCY", TextBox2.Text);

                    MessageBox.Show("Currency setup successful.", "Setup",
                     MessageBoxButtons.OK, MessageBoxIcon.Information);

                    changed = true;

                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message, "Error",
                     MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            else
            {
                MessageBox.Show("Valid values for currency field are : USD (If you have a US account) or CAD (if you have a Canadian account)", "Invalid Currency code",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                TextBox2.SelectAll();
                TextBox2.Focus();
                return;
            }
        }
    }

    public class setconfig
    {
        /// <summary>
        /// Loads the current application's config file and looks at each child of the root for one
        /// named appSettings. For every entry whose first attribute value equals KeyName, it
        /// overwrites the value of the second attribute. In &lt;add key="RECEIPT" value="X"/&gt;
        /// that second attribute is value. Matching goes by attribute position, not by attribute
        /// name. If no entry matches, the file is saved back unchanged and no exception is raised.
        /// </summary>
        public static void UpdateAppSettings(string KeyName, string KeyValue)
        {
        XmlDocument doc = new XmlDocument();
        // With no resolver, Load does not fetch any external DTD or entity the file refers to.
        doc.XmlResolver = null;

        doc.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile);

        foreach (XmlElement elem in doc.DocumentElement.SelectNodes("*"))
        {
            if (elem.Name == "appSettings")
            {
                foreach (XmlNode node in elem.SelectNodes("*"))
                {
                    if (node.Attributes[0].Value == KeyName)
                    {
                        node.Attributes[1].Value = KeyValue;
                    }
                }
            }
        }

        // Saves over the same path. ConfigurationManager keeps sections it has already read, so
        // this process goes on seeing the old values, which matches the restart warning.
        doc.Save(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile);
        }
    }
}
