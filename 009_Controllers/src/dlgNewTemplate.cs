/*
 * Edits one template in a modal form. Prime loads the template's fields into the controls, and
 * cmdOK_Click writes the controls back into m_Template; Cancel leaves m_Template as it was primed.
 * Prime also records a text snapshot of every edited control, so IsDirty can tell whether the form
 * now differs from what was loaded. The filter mode is one of three radio buttons, stored as 0 for
 * files, 1 for level and 2 for an ID range. m_DongleNetworks must be set before AllowedFiles, so
 * that the group caption shows the licensed count.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DaliSupportMDB;

namespace Controllers
{
    /// <summary>
    /// Edits a template's settings: its name, what it runs, and which network files it covers
    /// (up to three file patterns picked from the admitted files, a level, or a range of
    /// controller IDs). After OK the caller reads m_Template.
    /// </summary>
    public class dlgNewTemplate : Form
    {
        public int m_DongleNetworks;
        public EMTemplates m_Template;
        /// <summary>
        /// Describe's text of the controls taken right after Prime; IsDirty compares the current
        /// text against it.
        /// </summary>
        private string m_Original;

        private IContainer components;
        private Label label1;
        private Label label2;
        private TextBox txtName;
        private TextBox txtDescription;
        private GroupBox groupBox1;
        private RadioButton rbStatus;
        private RadioButton rbEmergency;
        private Label label3;
        private NumericUpDown nudDuration;
        private GroupBox groupBox2;
        private RadioButton rbFilterFiles;
        private RadioButton rbFilterLevel;
        private RadioButton rbFilterRange;
        private TextBox txtFilter1;
        private TextBox txtFilter2;
        private TextBox txtFilter3;
        private ListBox lbFiles;
        private NumericUpDown nudLevel;
        private NumericUpDown nudStartID;
        private NumericUpDown nudEndID;
        private Label label4;
        private Label label5;
        private NumericUpDown nudSiteCode;
        private Button cmdOK;
        private Button cmdCancel;

        public dlgNewTemplate()
        {
            InitializeComponent();
        }

        /// <summary>
        /// A status template needs the status licence, so without it only emergency templates
        /// can be made.
        /// </summary>
        public bool DongleAllowStatus
        {
            get { return rbStatus.Enabled; }
            set { rbStatus.Enabled = value; }
        }

        /// <summary>
        /// The network files the licence admits, offered as filters.
        /// </summary>
        public string[] AllowedFiles
        {
            set
            {
                lbFiles.Items.Clear();
                lbFiles.Items.AddRange(value);
                groupBox2.Text = "Network files (" + m_DongleNetworks.ToString() + " licensed)";
            }
        }

        /// <summary>
        /// A new template: level 0, every controller ID and a 180 minute duration test.
        /// </summary>
        public void Prime()
        {
            EMTemplates emTemplate = new EMTemplates();
            emTemplate.Name = string.Empty;
            emTemplate.Description = string.Empty;
            emTemplate.Filter1 = string.Empty;
            emTemplate.Filter2 = string.Empty;
            emTemplate.Filter3 = string.Empty;
            emTemplate.Path = string.Empty;
            emTemplate.Section = string.Empty;
            // A stored level of 20 shows as level 0, because levels are kept plus 20. RunOptions 1
            // checks Emergency.
            emTemplate.Level = 20;
            emTemplate.EndID = 255;
            emTemplate.RunOptions = 1;
            emTemplate.TestDuration = 180;
            Prime(emTemplate);
        }

        public void Prime(EMTemplates emTemplate)
        {
            m_Template = emTemplate;
            txtName.Text = emTemplate.Name;
            txtDescription.Text = emTemplate.Description;
            // Any RunOptions other than 0 shows as Emergency, so cmdOK_Click saves it back as 1;
            // for example, a stored 2 becomes 1.
            rbStatus.Checked = emTemplate.RunOptions == 0;
            rbEmergency.Checked = emTemplate.RunOptions != 0;
            // The duration is clamped to the box's 1 to 1440 range, because setting Value outside
            // Minimum and Maximum throws; for example, a stored 0 shows as 1.
            nudDuration.Value = Math.Max(nudDuration.Minimum, Math.Min(nudDuration.Maximum, emTemplate.TestDuration));
            // A FilterOptions outside 0 to 2 checks no button, and FilterOption then reports 0
            // (files).
            rbFilterFiles.Checked = emTemplate.FilterOptions == 0;
            rbFilterLevel.Checked = emTemplate.FilterOptions == 1;
            rbFilterRange.Checked = emTemplate.FilterOptions == 2;
            txtFilter1.Text = emTemplate.Filter1;
            txtFilter2.Text = emTemplate.Filter2;
            txtFilter3.Text = emTemplate.Filter3;
            // Levels are stored plus 20, as in the network databases.
            nudLevel.Value = emTemplate.Level - 20;
            nudStartID.Value = emTemplate.StartID;
            nudEndID.Value = emTemplate.EndID;
            // A negative site code shows as 0, the value for every site.
            nudSiteCode.Value = Math.Max(0, emTemplate.SiteCode);
            // The snapshot is taken after every control is set, so IsDirty stays false until the
            // user edits something.
            m_Original = Describe();
        }

        /// <summary>
        /// True when OK leaves the template other than it was primed.
        /// </summary>
        public bool IsDirty()
        {
            // Compares the controls, not m_Template, so a value clamped by Prime counts as
            // unchanged even though OK would save the clamped value.
            return Describe() != m_Original;
        }

        private string Describe()
        {
            // Fields are joined in a fixed order, and the filter mode enters as its number, so
            // switching radio buttons changes the text.
            return string.Join("|", new string[] { txtName.Text, txtDescription.Text, rbStatus.Checked.ToString(),
                nudDuration.Value.ToString(), FilterOption().ToString(), txtFilter1.Text, txtFilter2.Text, txtFilter3.Text,
                nudLevel.Value.ToString(), nudStartID.Value.ToString(), nudEndID.Value.ToString(), nudSiteCode.Value.ToString() });
        }

        private short FilterOption()
        {
            // Level takes precedence over range, and files is the fallback when neither is
            // checked.
            if (rbFilterLevel.Checked)
            {
                return 1;
            }
            return (short)(rbFilterRange.Checked ? 2 : 0);
        }

        /// <summary>
        /// A double-clicked file goes into the first empty file pattern.
        /// </summary>
        private void lbFiles_DoubleClick(object sender, EventArgs e)
        {
            if (lbFiles.SelectedIndex < 0)
            {
                return;
            }
            string sFile = lbFiles.Items[lbFiles.SelectedIndex].ToString();
            foreach (TextBox txtFilter in new TextBox[] { txtFilter1, txtFilter2, txtFilter3 })
            {
                // When all three patterns are already filled, the file is not added.
                if (txtFilter.Text.Length == 0)
                {
                    txtFilter.Text = sFile;
                    // Adding a pattern also switches the filter mode to files.
                    rbFilterFiles.Checked = true;
                    return;
                }
            }
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            m_Template.Name = txtName.Text;
            m_Template.Description = txtDescription.Text;
            m_Template.RunOptions = (short)(rbStatus.Checked ? 0 : 1);
            m_Template.TestDuration = (int)nudDuration.Value;
            m_Template.FilterOptions = FilterOption();
            m_Template.Filter1 = txtFilter1.Text;
            m_Template.Filter2 = txtFilter2.Text;
            m_Template.Filter3 = txtFilter3.Text;
            // The stored level is the shown level plus 20: shown -20 gives 0 and 235 gives 255, so
            // the whole box range fits a byte.
            m_Template.Level = (byte)(nudLevel.Value + 20);
            m_Template.StartID = (byte)nudStartID.Value;
            m_Template.EndID = (byte)nudEndID.Value;
            m_Template.SiteCode = (int)nudSiteCode.Value;
            // The button's DialogResult of OK ends ShowDialog, and the form is only hidden, so
            // m_Template stays readable.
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
        /// The Minimum and Maximum set here are what Prime's clamps and cmdOK_Click's byte casts
        /// rely on.
        /// </summary>
        private static NumericUpDown NewNumber(int nMinimum, int nMaximum, int x, int y, int nTab)
        {
            NumericUpDown nud = new NumericUpDown();
            nud.Minimum = nMinimum;
            nud.Maximum = nMaximum;
            nud.Location = new Point(x, y);
            nud.Size = new Size(60, 20);
            nud.TabIndex = nTab;
            return nud;
        }

        private static Label NewLabel(string sText, int x, int y)
        {
            Label label = new Label();
            label.AutoSize = true;
            label.Location = new Point(x, y);
            label.Text = sText;
            return label;
        }

        /// <summary>
        /// nudLevel's range of -20 to 235 mirrors stored levels 0 to 255 less 20. The ID boxes span
        /// one byte, and the site code box reaches int.MaxValue.
        /// </summary>
        private void InitializeComponent()
        {
            label1 = NewLabel("Name:", 12, 15);
            label2 = NewLabel("Description:", 12, 41);
            txtName = new TextBox();
            txtDescription = new TextBox();
            groupBox1 = new GroupBox();
            rbStatus = new RadioButton();
            rbEmergency = new RadioButton();
            label3 = NewLabel("Duration test (minutes):", 200, 22);
            nudDuration = NewNumber(1, 1440, 330, 20, 2);
            groupBox2 = new GroupBox();
            rbFilterFiles = new RadioButton();
            rbFilterLevel = new RadioButton();
            rbFilterRange = new RadioButton();
            txtFilter1 = new TextBox();
            txtFilter2 = new TextBox();
            txtFilter3 = new TextBox();
            lbFiles = new ListBox();
            nudLevel = NewNumber(-20, 235, 130, 126, 7);
            nudStartID = NewNumber(0, 255, 130, 152, 9);
            nudEndID = NewNumber(0, 255, 220, 152, 10);
            label4 = NewLabel("to", 196, 154);
            label5 = NewLabel("Site code (0 for every site):", 6, 182);
            nudSiteCode = NewNumber(0, int.MaxValue, 160, 180, 11);
            cmdOK = new Button();
            cmdCancel = new Button();
            groupBox1.SuspendLayout();
            groupBox2.SuspendLayout();
            SuspendLayout();
            // 
            // txtName
            // 
            txtName.Location = new Point(90, 12);
            txtName.Name = "txtName";
            txtName.Size = new Size(300, 20);
            txtName.TabIndex = 0;
            // 
            // txtDescription
            // 
            txtDescription.Location = new Point(90, 38);
            txtDescription.Name = "txtDescription";
            txtDescription.Size = new Size(410, 20);
            txtDescription.TabIndex = 1;
            // 
            // groupBox1
            // 
            groupBox1.Controls.Add(rbStatus);
            groupBox1.Controls.Add(rbEmergency);
            groupBox1.Controls.Add(label3);
            groupBox1.Controls.Add(nudDuration);
            groupBox1.Location = new Point(12, 66);
            groupBox1.Name = "groupBox1";
            groupBox1.Size = new Size(488, 50);
            groupBox1.TabIndex = 2;
            groupBox1.TabStop = false;
            groupBox1.Text = "Runs";
            // 
            // rbStatus
            // 
            rbStatus.Location = new Point(6, 18);
            rbStatus.Size = new Size(70, 24);
            rbStatus.Name = "rbStatus";
            rbStatus.TabIndex = 0;
            rbStatus.Text = "Status";
            // 
            // rbEmergency
            // 
            rbEmergency.Location = new Point(80, 18);
            rbEmergency.Size = new Size(100, 24);
            rbEmergency.Name = "rbEmergency";
            rbEmergency.TabIndex = 1;
            rbEmergency.Text = "Emergency";
            nudDuration.Name = "nudDuration";
            // 
            // groupBox2
            // 
            groupBox2.Controls.Add(rbFilterFiles);
            groupBox2.Controls.Add(txtFilter1);
            groupBox2.Controls.Add(txtFilter2);
            groupBox2.Controls.Add(txtFilter3);
            groupBox2.Controls.Add(lbFiles);
            groupBox2.Controls.Add(rbFilterLevel);
            groupBox2.Controls.Add(nudLevel);
            groupBox2.Controls.Add(rbFilterRange);
            groupBox2.Controls.Add(nudStartID);
            groupBox2.Controls.Add(label4);
            groupBox2.Controls.Add(nudEndID);
            groupBox2.Controls.Add(label5);
            groupBox2.Controls.Add(nudSiteCode);
            groupBox2.Location = new Point(12, 122);
            groupBox2.Name = "groupBox2";
            groupBox2.Size = new Size(488, 212);
            groupBox2.TabIndex = 3;
            groupBox2.TabStop = false;
            groupBox2.Text = "Network files";
            // 
            // rbFilterFiles
            // 
            rbFilterFiles.Location = new Point(6, 17);
            rbFilterFiles.Size = new Size(110, 24);
            rbFilterFiles.Name = "rbFilterFiles";
            rbFilterFiles.TabIndex = 0;
            rbFilterFiles.Text = "Files:";
            // 
            // txtFilter1
            // 
            txtFilter1.Location = new Point(130, 19);
            txtFilter1.Name = "txtFilter1";
            txtFilter1.Size = new Size(150, 20);
            txtFilter1.TabIndex = 1;
            // 
            // txtFilter2
            // 
            txtFilter2.Location = new Point(130, 45);
            txtFilter2.Name = "txtFilter2";
            txtFilter2.Size = new Size(150, 20);
            txtFilter2.TabIndex = 2;
            // 
            // txtFilter3
            // 
            txtFilter3.Location = new Point(130, 71);
            txtFilter3.Name = "txtFilter3";
            txtFilter3.Size = new Size(150, 20);
            txtFilter3.TabIndex = 3;
            // 
            // lbFiles
            // 
            lbFiles.FormattingEnabled = true;
            lbFiles.Location = new Point(296, 19);
            lbFiles.Name = "lbFiles";
            lbFiles.Size = new Size(180, 160);
            lbFiles.TabIndex = 4;
            lbFiles.DoubleClick += new EventHandler(lbFiles_DoubleClick);
            // 
            // rbFilterLevel
            // 
            rbFilterLevel.Location = new Point(6, 123);
            rbFilterLevel.Size = new Size(110, 24);
            rbFilterLevel.Name = "rbFilterLevel";
            rbFilterLevel.TabIndex = 6;
            rbFilterLevel.Text = "Level:";
            nudLevel.Name = "nudLevel";
            // 
            // rbFilterRange
            // 
            rbFilterRange.Location = new Point(6, 149);
            rbFilterRange.Size = new Size(110, 24);
            rbFilterRange.Name = "rbFilterRange";
            rbFilterRange.TabIndex = 8;
            rbFilterRange.Text = "Controller IDs:";
            nudStartID.Name = "nudStartID";
            nudEndID.Name = "nudEndID";
            nudSiteCode.Name = "nudSiteCode";
            // 
            // cmdOK
            // 
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(344, 342);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 4;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += new EventHandler(cmdOK_Click);
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(425, 342);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 5;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // dlgNewTemplate
            // 
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(512, 375);
            Controls.Add(label1);
            Controls.Add(txtName);
            Controls.Add(label2);
            Controls.Add(txtDescription);
            Controls.Add(groupBox1);
            Controls.Add(groupBox2);
            Controls.Add(cmdOK);
            Controls.Add(cmdCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "dlgNewTemplate";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Template";
            groupBox1.ResumeLayout(false);
            groupBox1.PerformLayout();
            groupBox2.ResumeLayout(false);
            groupBox2.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
