/*
 * Lets the user pick one stored test from the store at the given path and, unless m_ListOnly is
 * set, the type to open it as. Prime reads the tests once into the list view, tags each row with
 * its test object and shows the test's stored type by name. Selecting a row copies that type into
 * the combo box. OK, or a double-click, copies the selected test and the chosen type into the
 * public fields and hides the form, so the caller reads them after ShowDialog returns.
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
    /// Lists the store's tests, newest first. After OK the caller reads m_Test and m_Type, the
    /// type to open it as: its stored type unless the user picks another. With m_ListOnly set
    /// before Prime, a test is only picked and no type is offered.
    /// </summary>
    public class dlgListTests : Form
    {
        public bool m_ListOnly;
        public EMTests m_Test;
        public modDALI.EMTestType m_Type;

        private IContainer components;
        private ListView lvwTests;
        private Label label1;
        private ComboBox cbType;
        private Button cmdOK;
        private Button cmdCancel;

        public dlgListTests()
        {
            InitializeComponent();
        }

        public void Prime(string Path, frmMain pParent)
        {
            // In list-only mode the type picker is hidden but still follows the selection, so
            // m_Type then holds the test's stored type.
            label1.Visible = !m_ListOnly;
            cbType.Visible = !m_ListOnly;
            try
            {
                OPCSupport opc = new OPCSupport();
                opc.Open(Path);
                ArrayList arrTests = opc.ListTests(99);
                opc.Close();
                foreach (EMTests emTest in arrTests)
                {
                    ListViewItem item = lvwTests.Items.Add(emTest.ID.ToString());
                    item.Tag = emTest;
                    item.SubItems.Add(emTest.Name);
                    item.SubItems.Add(emTest.TestDate.ToString());
                    item.SubItems.Add(TypeText(emTest.RunOptions));
                    item.SubItems.Add(emTest.Notes);
                }
            }
            catch (Exception er)
            {
                // A failed read is only reported. The list keeps any rows added so far, and OK
                // stays disabled when the list is empty.
                MessageBox.Show(er.Message);
            }
            if (lvwTests.Items.Count > 0)
            {
                // Selecting the first row fires lvwTests_SelectedIndexChanged, which preselects
                // that test's stored type.
                lvwTests.Items[0].Selected = true;
            }
            cmdOK.Enabled = lvwTests.Items.Count > 0;
        }

        /// <summary>
        /// Maps a stored type number to its combo box text: for example, 1 gives "Duration test",
        /// and a number outside 0 to 3 gives an empty cell.
        /// </summary>
        private string TypeText(int nType)
        {
            return (nType >= 0 && nType < cbType.Items.Count) ? cbType.Items[nType].ToString() : string.Empty;
        }

        private void lvwTests_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (lvwTests.SelectedItems.Count > 0)
            {
                int nType = ((EMTests)lvwTests.SelectedItems[0].Tag).RunOptions;
                // A stored type with no matching entry clears the picker, so cmdOK_Click falls
                // back to the stored number.
                cbType.SelectedIndex = (nType >= 0 && nType < cbType.Items.Count) ? nType : -1;
            }
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            if (lvwTests.SelectedItems.Count == 0)
            {
                // None keeps the modal dialog open when no row is selected.
                DialogResult = DialogResult.None;
                return;
            }
            m_Test = (EMTests)lvwTests.SelectedItems[0].Tag;
            m_Type = (cbType.SelectedIndex >= 0) ? (modDALI.EMTestType)cbType.SelectedIndex : (modDALI.EMTestType)m_Test.RunOptions;
            DialogResult = DialogResult.OK;
            Hide();
        }

        private void lvwTests_DoubleClick(object sender, EventArgs e)
        {
            // A double-click takes the same path as OK, including its check for a selection.
            cmdOK_Click(sender, e);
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

        private void InitializeComponent()
        {
            lvwTests = new ListView();
            label1 = new Label();
            cbType = new ComboBox();
            cmdOK = new Button();
            cmdCancel = new Button();
            SuspendLayout();
            // 
            // lvwTests
            // 
            lvwTests.FullRowSelect = true;
            lvwTests.HideSelection = false;
            lvwTests.Location = new Point(7, 7);
            lvwTests.MultiSelect = false;
            lvwTests.Name = "lvwTests";
            lvwTests.Size = new Size(580, 250);
            lvwTests.TabIndex = 0;
            lvwTests.UseCompatibleStateImageBehavior = false;
            lvwTests.View = View.Details;
            lvwTests.Columns.Add("ID", 40);
            lvwTests.Columns.Add("Name", 140);
            lvwTests.Columns.Add("Date", 130);
            lvwTests.Columns.Add("Type", 90);
            lvwTests.Columns.Add("Notes", 170);
            lvwTests.SelectedIndexChanged += new EventHandler(lvwTests_SelectedIndexChanged);
            lvwTests.DoubleClick += new EventHandler(lvwTests_DoubleClick);
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new Point(7, 269);
            label1.Name = "label1";
            label1.Text = "Open as:";
            // 
            // cbType
            // 
            cbType.DropDownStyle = ComboBoxStyle.DropDownList;
            cbType.Items.AddRange(new object[] { "Status test", "Duration test", "Function test", "Extract data" });
            cbType.Location = new Point(70, 266);
            cbType.Name = "cbType";
            cbType.Size = new Size(150, 21);
            cbType.TabIndex = 1;
            // 
            // cmdOK
            // 
            cmdOK.Location = new Point(431, 265);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 2;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += new EventHandler(cmdOK_Click);
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(512, 265);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 3;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // dlgListTests
            // 
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(594, 296);
            Controls.Add(lvwTests);
            Controls.Add(label1);
            Controls.Add(cbType);
            Controls.Add(cmdOK);
            Controls.Add(cmdCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "dlgListTests";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Tests";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
