/*
 * A modal picker that lists templates from the database at m_Path, lets the user choose one and
 * loads it into m_Template for the caller. Prime must run before the form is shown, because it
 * stores the path and the owning main form that later queries and edits use. Each list, fetch or
 * delete opens its own OPCSupport connection and closes it again, also after an error, which is
 * shown in a message box rather than rethrown. The view radio buttons pick the filter passed to
 * PrimeList, and Extract turns the chosen row back into an ID by reading the leading digits of its
 * text.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DaliSupportMDB;

namespace Controllers
{
    public class dlgSelectTemplate : Form
    {
        /// <summary>
        /// Text of the last row read by Extract or DeleteTemplate, in the "ID:Name" form that
        /// PrimeList builds.
        /// </summary>
        public string m_sTemplate;
        public int m_ID;
        public string m_Path;
        /// <summary>
        /// Reset to null at the start of each Extract or delete, so after OK it stays null if no
        /// row was selected or the fetch failed.
        /// </summary>
        public EMTemplates m_Template;
        private frmMain m_Parent;

        private IContainer components;
        private GroupBox groupBox1;
        private ListBox lbTemplates;
        private Button cmdCancel;
        private GroupBox groupBox2;
        private RadioButton rbViewEmergency;
        private RadioButton rbViewStatus;
        private RadioButton rbViewAll;
        private Button cmdNew;
        private Button cmdEdit;
        private Button cmdDelete;
        private Button cmdOK;

        public dlgSelectTemplate()
        {
            InitializeComponent();
        }

        public void Prime(string Path, frmMain pParent)
        {
            m_Path = Path;
            m_Parent = pParent;
            // 99 is the value RefreshTemplateList uses for the All view, which is the button
            // checked by default.
            PrimeList(99);
        }

        public void PrimeList(int Selection)
        {
            OPCSupport opc = new OPCSupport();
            try
            {
                opc.Open(m_Path);
                ArrayList arrTemplates = opc.ListTemplates(Selection);

                lbTemplates.Items.Clear();
                foreach (EMTemplates emTemplate in arrTemplates)
                {
                    // IDs are zero-padded to three digits so Extract can read them back; ID 7
                    // named Main shows as "007:Main".
                    lbTemplates.Items.Add(emTemplate.ID.ToString("000") + ":" + emTemplate.Name);
                }

                opc.Close();
            }
            catch (Exception er)
            {
                opc.Close();
                MessageBox.Show(er.Message);
            }

            // Runs whether or not loading failed; OK is enabled only when at least one row is
            // listed, and then the first row is preselected.
            if (lbTemplates.Items.Count > 0)
            {
                lbTemplates.SelectedIndex = 0;
                cmdOK.Enabled = true;
            }
            else
                cmdOK.Enabled = false;
        }

        private void lbTemplates_DoubleClick(object sender, EventArgs e)
        {
            Extract();
            // The list box has no DialogResult of its own, so a double-click sets OK here; the
            // form is hidden, not closed, so the caller can still read the fields.
            DialogResult = DialogResult.OK;
            Hide();
        }

        private void Extract()
        {
            OPCSupport opc = new OPCSupport();

            try
            {
                m_Template = null;
                if (lbTemplates.SelectedIndex >= 0)
                {
                    m_sTemplate = lbTemplates.Items[lbTemplates.SelectedIndex].ToString();

                    // Reads the padded ID back: "007:Main" gives "007" and m_ID 7.
                    m_ID = int.Parse(m_sTemplate.Substring(0, 3));

                    opc.Open(m_Path);
                    m_Template = opc.GetTemplate(m_ID);
                    opc.Close();
                }
            }
            catch (Exception er)
            {
                opc.Close();
                MessageBox.Show(er.Message);
            }
        }

        private void DeleteTemplate()
        {
            OPCSupport opc = new OPCSupport();

            try
            {
                m_Template = null;
                if (lbTemplates.SelectedIndex >= 0)
                {
                    m_sTemplate = lbTemplates.Items[lbTemplates.SelectedIndex].ToString();

                    m_ID = int.Parse(m_sTemplate.Substring(0, 3));

                    if (MessageBox.Show("Do you delete template ID " + m_ID.ToString(), "Delete", MessageBoxButtons.YesNo) == DialogResult.Yes)
                    {
                        String Query;
                        Query = "DELETE * FROM Templates WHERE ID = " + m_ID.ToString();
                        opc.Open(m_Path);
                        opc.ExecuteSql(Query);
                        opc.Close();

                        System.Threading.Thread.Sleep(500);
                        // Reloads with the current filter so the deleted row drops out of the
                        // list.
                        RefreshTemplateList();
                    }
                }
            }
            catch (Exception er)
            {
                opc.Close();
                MessageBox.Show(er.Message);
            }
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Hide();
        }

        private void rbViewAll_CheckedChanged(object sender, EventArgs e)
        {
            // All three view buttons share this handler; a switch fires CheckedChanged on both the
            // cleared and the newly checked button, so the list reloads twice.
            RefreshTemplateList();
        }

        private void RefreshTemplateList()
        {
            // All maps to 99, Status to 0, and any other state, which is Emergency, to 1.
            if (rbViewAll.Checked == true)
                PrimeList(99);
            else if (rbViewStatus.Checked == true)
                PrimeList(0);
            else
                PrimeList(1);
        }

        private void cmdEdit_Click(object sender, EventArgs e)
        {
            Extract();
            // Edits the row Extract just loaded; the list reloads only when TemplatesEdit reports
            // a save.
            if (TemplatesEdit(m_Template))
                RefreshTemplateList();
        }

        private void cmdNew_Click(object sender, EventArgs e)
        {
            if (m_Parent.TemplateNew())
            {
                RefreshTemplateList();
            }
        }

        /// <summary>
        /// Returns true only when both the property dialog and the grid view end with OK, though a
        /// dirty property change is already saved before the grid view opens.
        /// </summary>
        public bool TemplatesEdit(EMTemplates emTemplate)
        {

            dlgNewTemplate     NewTemplate = new dlgNewTemplate();
            dlgTemplateView    TemplateView = new dlgTemplateView();
            bool bOk                 = false;

            NewTemplate.m_DongleNetworks = (int)m_Parent.m_Dongle.m_DongleNetwork;
            NewTemplate.Prime(emTemplate);
            NewTemplate.AllowedFiles = m_Parent.m_AllowedFiles.GetArray();
            if (NewTemplate.ShowDialog() == DialogResult.OK)
            {
                if (NewTemplate.IsDirty())
                {
                  // The grid holds the stored selection, so the save keeps it.
                  m_Parent.PrimeFromTemplate(TemplateView.Grid, emTemplate.ID);
                  TemplateView.PrimeSelection(emTemplate.Section);
                  m_Template = NewTemplate.m_Template;
                  m_Parent.SaveTemplate(TemplateView.Grid,m_Template);
                }

                // Reloads the grid from the stored template and moves the view to the section of
                // m_Template, which is replaced by the edited copy only on the dirty path.
                m_Parent.PrimeFromTemplate(TemplateView.Grid, emTemplate.ID);
                TemplateView.PrimeSelection(m_Template.Section);
                if (TemplateView.ShowDialog() == DialogResult.OK)
                {
                    m_Parent.SaveTemplate(TemplateView.Grid,m_Template);
                    bOk = true;
                }
            }

            return bOk;
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            DeleteTemplate();
        }

        private void cmdOK_Click_1(object sender, EventArgs e)
        {
            // cmdOK carries DialogResult.OK, so the dialog reports OK once this hides it, even
            // when m_Template ended up null.
            Extract();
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
            groupBox1 = new GroupBox();
            lbTemplates = new ListBox();
            cmdCancel = new Button();
            groupBox2 = new GroupBox();
            rbViewEmergency = new RadioButton();
            rbViewStatus = new RadioButton();
            rbViewAll = new RadioButton();
            cmdNew = new Button();
            cmdEdit = new Button();
            cmdDelete = new Button();
            cmdOK = new Button();
            groupBox1.SuspendLayout();
            groupBox2.SuspendLayout();
            SuspendLayout();
            // 
            // groupBox1
            // 
            groupBox1.Controls.Add(lbTemplates);
            groupBox1.Location = new Point(7, 3);
            groupBox1.Name = "groupBox1";
            groupBox1.Size = new Size(273, 247);
            groupBox1.TabIndex = 1;
            groupBox1.TabStop = false;
            groupBox1.Text = "Templates";
            // 
            // lbTemplates
            // 
            lbTemplates.FormattingEnabled = true;
            lbTemplates.Location = new Point(6, 19);
            lbTemplates.Name = "lbTemplates";
            lbTemplates.Size = new Size(253, 212);
            lbTemplates.TabIndex = 1;
            lbTemplates.DoubleClick += new EventHandler(lbTemplates_DoubleClick);
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(410, 227);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 3;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // groupBox2
            // 
            groupBox2.Controls.Add(rbViewEmergency);
            groupBox2.Controls.Add(rbViewStatus);
            groupBox2.Controls.Add(rbViewAll);
            groupBox2.Location = new Point(300, 3);
            groupBox2.Name = "groupBox2";
            groupBox2.Size = new Size(200, 49);
            groupBox2.TabIndex = 4;
            groupBox2.TabStop = false;
            groupBox2.Text = "View";
            // 
            // rbViewEmergency
            // 
            rbViewEmergency.AutoSize = true;
            rbViewEmergency.Location = new Point(110, 20);
            rbViewEmergency.Name = "rbViewEmergency";
            rbViewEmergency.Size = new Size(78, 17);
            rbViewEmergency.TabIndex = 2;
            rbViewEmergency.Text = "Emergency";
            rbViewEmergency.UseVisualStyleBackColor = true;
            rbViewEmergency.CheckedChanged += new EventHandler(rbViewAll_CheckedChanged);
            // 
            // rbViewStatus
            // 
            rbViewStatus.AutoSize = true;
            rbViewStatus.Location = new Point(49, 20);
            rbViewStatus.Name = "rbViewStatus";
            rbViewStatus.Size = new Size(55, 17);
            rbViewStatus.TabIndex = 1;
            rbViewStatus.Text = "Status";
            rbViewStatus.UseVisualStyleBackColor = true;
            rbViewStatus.CheckedChanged += new EventHandler(rbViewAll_CheckedChanged);
            // 
            // rbViewAll
            // 
            rbViewAll.AutoSize = true;
            rbViewAll.Checked = true;
            rbViewAll.Location = new Point(7, 20);
            rbViewAll.Name = "rbViewAll";
            rbViewAll.Size = new Size(36, 17);
            rbViewAll.TabIndex = 0;
            rbViewAll.TabStop = true;
            rbViewAll.Text = "All";
            rbViewAll.UseVisualStyleBackColor = true;
            rbViewAll.CheckedChanged += new EventHandler(rbViewAll_CheckedChanged);
            // 
            // cmdNew
            // 
            cmdNew.Enabled = false;
            cmdNew.Location = new Point(300, 80);
            cmdNew.Name = "cmdNew";
            cmdNew.Size = new Size(75, 23);
            cmdNew.TabIndex = 5;
            cmdNew.Text = "New";
            cmdNew.UseVisualStyleBackColor = true;
            cmdNew.Visible = false;
            cmdNew.Click += new EventHandler(cmdNew_Click);
            // 
            // cmdEdit
            // 
            cmdEdit.Enabled = false;
            cmdEdit.Location = new Point(300, 119);
            cmdEdit.Name = "cmdEdit";
            cmdEdit.Size = new Size(75, 23);
            cmdEdit.TabIndex = 6;
            cmdEdit.Text = "Edit";
            cmdEdit.UseVisualStyleBackColor = true;
            cmdEdit.Visible = false;
            cmdEdit.Click += new EventHandler(cmdEdit_Click);
            // 
            // cmdDelete
            // 
            cmdDelete.Enabled = false;
            cmdDelete.Location = new Point(300, 160);
            cmdDelete.Name = "cmdDelete";
            cmdDelete.Size = new Size(75, 23);
            cmdDelete.TabIndex = 7;
            cmdDelete.Text = "Delete";
            cmdDelete.UseVisualStyleBackColor = true;
            cmdDelete.Visible = false;
            cmdDelete.Click += new EventHandler(cmdDelete_Click);
            // 
            // cmdOK
            // 
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(307, 227);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 8;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += new EventHandler(cmdOK_Click_1);
            // 
            // dlgSelectTemplate
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(510, 258);
            Controls.Add(cmdOK);
            Controls.Add(cmdDelete);
            Controls.Add(cmdEdit);
            Controls.Add(cmdNew);
            Controls.Add(groupBox2);
            Controls.Add(cmdCancel);
            Controls.Add(groupBox1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "dlgSelectTemplate";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Select template";
            groupBox1.ResumeLayout(false);
            groupBox2.ResumeLayout(false);
            groupBox2.PerformLayout();
            ResumeLayout(false);
        }
    }
}
