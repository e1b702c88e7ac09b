/*
 * Collects the settings for a new test. Prime fills the template list from the store at the given
 * path and enables OK only if at least one template was added. A failed read shows its message and
 * leaves OK disabled when nothing was added. On OK the checked radio button is mapped to m_Type
 * and the form hides, while Cancel only hides it. The properties pass control values straight
 * through, with two exceptions: Template parses the leading digits of the chosen line, and the
 * Duration setter clamps into the spinner's range. The form opens with the function test chosen
 * and a duration of 5 minutes.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DaliSupportMDB;
using DaliUtils;

namespace Controllers
{
    /// <summary>
    /// Asks for a new test: its template, name, date, notes and type, the minutes a function test
    /// is given, and whether to run it now and close the program at its end. The caller reads the
    /// properties and m_Type after OK.
    /// </summary>
    public class dlgTest : Form
    {
        /// <summary>
        /// Assigned only in cmdOK_Click, so Cancel leaves it unchanged.
        /// </summary>
        public modDALI.EMTestType m_Type;

        private IContainer components;
        private Label label1;
        private Label label2;
        private Label label3;
        private Label label4;
        private Label label5;
        private ComboBox cbTemplates;
        private TextBox txtName;
        private DateTimePicker dtpDate;
        private TextBox txtNote;
        private GroupBox groupBox1;
        private RadioButton rbStatus;
        private RadioButton rbDuration;
        private RadioButton rbFunction;
        private RadioButton rbOpen;
        private NumericUpDown nudDuration;
        private CheckBox chkRunTest;
        private CheckBox chkCloseAtEnd;
        private Button cmdOK;
        private Button cmdCancel;

        public dlgTest()
        {
            InitializeComponent();
        }

        /// <summary>
        /// A status test needs the status licence.
        /// </summary>
        public bool DongleAllowStatus
        {
            // Disabling only stops the user choosing a status test. It is never checked at the
            // start, because the function test is the default.
            get { return rbStatus.Enabled; }
            set { rbStatus.Enabled = value; }
        }

        /// <summary>
        /// Minutes a function test is given before its result is read.
        /// </summary>
        public int Duration
        {
            get { return (int)nudDuration.Value; }
            // Clamps to the spinner's 1 to 1440 range, so 0 becomes 1 and 2000 becomes 1440
            // instead of the control rejecting the value.
            set { nudDuration.Value = Math.Max(nudDuration.Minimum, Math.Min(nudDuration.Maximum, value)); }
        }

        public string TestName
        {
            get { return txtName.Text; }
        }

        /// <summary>
        /// The chosen template's ID, read from its "NNN:Name" line.
        /// </summary>
        public int Template
        {
            // Relies on Prime's three-digit padding: "007:Night" gives 7.
            get { return int.Parse(cbTemplates.Text.Substring(0, 3)); }
        }

        public DateTime TestDate
        {
            get { return dtpDate.Value; }
        }

        public string Note
        {
            get { return txtNote.Text; }
        }

        public bool RunTest
        {
            get { return chkRunTest.Checked; }
        }

        public bool CloseAtEnd
        {
            get { return chkCloseAtEnd.Checked; }
        }

        /// <summary>
        /// Lists the templates of the store; OK needs one.
        /// </summary>
        public void Prime(string Path)
        {
            try
            {
                OPCSupport opc = new OPCSupport();
                opc.Open(Path);
                ArrayList arrTemplates = opc.ListTemplates(99);
                opc.Close();
                foreach (EMTemplates emTemplate in arrTemplates)
                {
                    // Pads the ID to three digits so Template can read it back from the first
                    // three characters.
                    cbTemplates.Items.Add(emTemplate.ID.ToString("000") + ":" + emTemplate.Name);
                }
            }
            catch (Exception er)
            {
                MessageBox.Show(er.Message);
            }
            // Selecting the first line gives Template text to parse as soon as OK is enabled.
            if (cbTemplates.Items.Count > 0)
            {
                cbTemplates.SelectedIndex = 0;
            }
            cmdOK.Enabled = cbTemplates.Items.Count > 0;
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            // The four radios share groupBox1, so at most one is checked; the final else covers
            // rbOpen.
            if (rbStatus.Checked)
            {
                m_Type = modDALI.EMTestType.TEST_STATUS;
            }
            else if (rbDuration.Checked)
            {
                m_Type = modDALI.EMTestType.TEST_DURATION;
            }
            else if (rbFunction.Checked)
            {
                m_Type = modDALI.EMTestType.TEST_FUNCTION;
            }
            else
            {
                m_Type = modDALI.EMTestType.TEST_OPEN;
            }
            Hide();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Hide();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Every label sits at x 12, and only its height on the form varies.
        /// </summary>
        private static Label NewLabel(string sText, int y)
        {
            Label label = new Label();
            label.AutoSize = true;
            label.Location = new Point(12, y);
            label.Text = sText;
            return label;
        }

        /// <summary>
        /// Each radio is 96 wide and placed 100 apart, so the four sit side by side in the group
        /// box.
        /// </summary>
        private static RadioButton NewRadio(string sName, string sText, int x, int y, int nTab)
        {
            RadioButton rb = new RadioButton();
            rb.Location = new Point(x, y);
            rb.Size = new Size(96, 24);
            rb.Name = sName;
            rb.TabIndex = nTab;
            rb.Text = sText;
            return rb;
        }

        /// <summary>
        /// Labels and radios come from the helpers above. rbFunction is checked here, which sets
        /// the default test type.
        /// </summary>
        private void InitializeComponent()
        {
            label1 = NewLabel("Template:", 15);
            label2 = NewLabel("Test name:", 42);
            label3 = NewLabel("Date:", 69);
            label4 = NewLabel("Notes:", 96);
            label5 = NewLabel("Function test (minutes):", 210);
            cbTemplates = new ComboBox();
            txtName = new TextBox();
            dtpDate = new DateTimePicker();
            txtNote = new TextBox();
            groupBox1 = new GroupBox();
            rbStatus = NewRadio("rbStatus", "Status test", 6, 20, 0);
            rbDuration = NewRadio("rbDuration", "Duration test", 100, 20, 1);
            rbFunction = NewRadio("rbFunction", "Function test", 200, 20, 2);
            rbOpen = NewRadio("rbOpen", "Extract data", 300, 20, 3);
            nudDuration = new NumericUpDown();
            chkRunTest = new CheckBox();
            chkCloseAtEnd = new CheckBox();
            cmdOK = new Button();
            cmdCancel = new Button();
            groupBox1.SuspendLayout();
            SuspendLayout();
            // 
            // cbTemplates
            // 
            cbTemplates.DropDownStyle = ComboBoxStyle.DropDownList;
            cbTemplates.Location = new Point(100, 12);
            cbTemplates.Name = "cbTemplates";
            cbTemplates.Size = new Size(300, 21);
            cbTemplates.TabIndex = 0;
            // 
            // txtName
            // 
            txtName.Location = new Point(100, 39);
            txtName.Name = "txtName";
            txtName.Size = new Size(300, 20);
            txtName.TabIndex = 1;
            // 
            // dtpDate
            // 
            dtpDate.Location = new Point(100, 66);
            dtpDate.Name = "dtpDate";
            dtpDate.Size = new Size(200, 20);
            dtpDate.TabIndex = 2;
            // 
            // txtNote
            // 
            txtNote.Location = new Point(100, 93);
            txtNote.Multiline = true;
            txtNote.Name = "txtNote";
            txtNote.Size = new Size(300, 50);
            txtNote.TabIndex = 3;
            // 
            // groupBox1
            // 
            groupBox1.Controls.Add(rbStatus);
            groupBox1.Controls.Add(rbDuration);
            groupBox1.Controls.Add(rbFunction);
            groupBox1.Controls.Add(rbOpen);
            groupBox1.Location = new Point(12, 152);
            groupBox1.Name = "groupBox1";
            groupBox1.Size = new Size(410, 48);
            groupBox1.TabIndex = 4;
            groupBox1.TabStop = false;
            groupBox1.Text = "Test";
            rbFunction.Checked = true;
            // 
            // nudDuration
            // 
            nudDuration.Location = new Point(150, 208);
            nudDuration.Maximum = 1440;
            nudDuration.Minimum = 1;
            nudDuration.Name = "nudDuration";
            nudDuration.Size = new Size(60, 20);
            nudDuration.TabIndex = 5;
            nudDuration.Value = 5;
            // 
            // chkRunTest
            // 
            chkRunTest.Location = new Point(12, 234);
            chkRunTest.Size = new Size(130, 24);
            chkRunTest.Name = "chkRunTest";
            chkRunTest.TabIndex = 6;
            chkRunTest.Text = "Run the test now";
            // 
            // chkCloseAtEnd
            // 
            chkCloseAtEnd.Location = new Point(150, 234);
            chkCloseAtEnd.Size = new Size(220, 24);
            chkCloseAtEnd.Name = "chkCloseAtEnd";
            chkCloseAtEnd.TabIndex = 7;
            chkCloseAtEnd.Text = "Close the program at the end";
            // 
            // cmdOK
            // 
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(266, 270);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 8;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += new EventHandler(cmdOK_Click);
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(347, 270);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 9;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // dlgTest
            // 
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(434, 303);
            Controls.Add(label1);
            Controls.Add(cbTemplates);
            Controls.Add(label2);
            Controls.Add(txtName);
            Controls.Add(label3);
            Controls.Add(dtpDate);
            Controls.Add(label4);
            Controls.Add(txtNote);
            Controls.Add(groupBox1);
            Controls.Add(label5);
            Controls.Add(nudDuration);
            Controls.Add(chkRunTest);
            Controls.Add(chkCloseAtEnd);
            Controls.Add(cmdOK);
            Controls.Add(cmdCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "dlgTest";
            StartPosition = FormStartPosition.CenterParent;
            Text = "New test";
            groupBox1.ResumeLayout(false);
            groupBox1.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
