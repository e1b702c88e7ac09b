/*
 * Asks for a panel, group and loop to search for and hands them back through public fields once
 * Search validates the two numbers; Cancel only hides the form.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Controllers
{
    public class frmListGroups : Form
    {
        /// <summary>
        /// Valid only after Search succeeds; a failed TryParse sets the field it was parsing to
        /// zero.
        /// </summary>
        public short PanelID;
        public byte GroupID;
        public string LoopID;

        private IContainer components;
        private TextBox txtPanel;
        private TextBox txtGroup;
        private Label label1;
        private Label label2;
        private Button cmdSearch;
        private Button cmdCancel;
        private Label label3;
        private TextBox txtLoopID;

        public frmListGroups()
        {
            InitializeComponent();
        }

        private void cmdSearch_Click(object sender, EventArgs e)
        {
            // Empty or non-numeric text, a panel outside the short range or a group outside 0 to
            // 255 keeps the dialog open.
            if (!short.TryParse(txtPanel.Text, out PanelID) || !byte.TryParse(txtGroup.Text, out GroupID))
            {
                MessageBox.Show("PanelID and GroupID must be numbers, the group from 0 to 255");
                // Search carries DialogResult.OK, so resetting it to None keeps the form open
                // instead of returning OK with bad values.
                DialogResult = DialogResult.None;
                return;
            }
            // The loop text is passed on as typed, empty included, without any check.
            LoopID = txtLoopID.Text;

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

        private void InitializeComponent()
        {
            txtPanel = new TextBox();
            txtGroup = new TextBox();
            label1 = new Label();
            label2 = new Label();
            cmdSearch = new Button();
            cmdCancel = new Button();
            label3 = new Label();
            txtLoopID = new TextBox();
            SuspendLayout();
            // 
            // txtPanel
            // 
            txtPanel.Location = new Point(62, 19);
            txtPanel.Name = "txtPanel";
            txtPanel.Size = new Size(100, 20);
            txtPanel.TabIndex = 0;
            // 
            // txtGroup
            // 
            txtGroup.Location = new Point(229, 19);
            txtGroup.Name = "txtGroup";
            txtGroup.Size = new Size(100, 20);
            txtGroup.TabIndex = 1;
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new Point(6, 22);
            label1.Name = "label1";
            label1.Size = new Size(48, 13);
            label1.TabIndex = 2;
            label1.Text = "PanelID:";
            // 
            // label2
            // 
            label2.AutoSize = true;
            label2.Location = new Point(175, 22);
            label2.Name = "label2";
            label2.Size = new Size(50, 13);
            label2.TabIndex = 3;
            label2.Text = "GroupID:";
            // 
            // cmdSearch
            // 
            cmdSearch.DialogResult = DialogResult.OK;
            cmdSearch.Location = new Point(165, 82);
            cmdSearch.Name = "cmdSearch";
            cmdSearch.Size = new Size(75, 23);
            cmdSearch.TabIndex = 4;
            cmdSearch.Text = "Search";
            cmdSearch.UseVisualStyleBackColor = true;
            cmdSearch.Click += new EventHandler(cmdSearch_Click);
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(279, 82);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 5;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // label3
            // 
            label3.AutoSize = true;
            label3.Location = new Point(339, 25);
            label3.Name = "label3";
            label3.Size = new Size(45, 13);
            label3.TabIndex = 7;
            label3.Text = "LoopID:";
            // 
            // txtLoopID
            // 
            txtLoopID.Location = new Point(393, 22);
            txtLoopID.Name = "txtLoopID";
            txtLoopID.Size = new Size(100, 20);
            txtLoopID.TabIndex = 6;
            // 
            // frmListGroups
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(533, 117);
            Controls.Add(label3);
            Controls.Add(txtLoopID);
            Controls.Add(cmdCancel);
            Controls.Add(cmdSearch);
            Controls.Add(label2);
            Controls.Add(label1);
            Controls.Add(txtGroup);
            Controls.Add(txtPanel);
            Name = "frmListGroups";
            Text = "List group activity";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
