/*
 * Confirms stopping the current test. Yes and No close the dialog through their DialogResult, with
 * Enter mapped to Yes and Escape to No, and the caller reads DeleteRecords afterwards.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Controllers
{
    /// <summary>
    /// Asks whether to stop polling (Yes or No), and whether the test's records go too.
    /// </summary>
    public class dlgStopTest : Form
    {
        private IContainer components;
        private Label label1;
        private CheckBox chkDeleteRecords;
        private Button cmdYes;
        private Button cmdNo;

        public dlgStopTest()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The box starts unchecked, so this stays false unless the user ticks it before closing.
        /// </summary>
        public bool DeleteRecords
        {
            get { return chkDeleteRecords.Checked; }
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
            label1 = new Label();
            chkDeleteRecords = new CheckBox();
            cmdYes = new Button();
            cmdNo = new Button();
            SuspendLayout();
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Location = new Point(12, 15);
            label1.Name = "label1";
            label1.Text = "Stop polling the current test?";
            // 
            // chkDeleteRecords
            // 
            chkDeleteRecords.Location = new Point(12, 38);
            chkDeleteRecords.Size = new Size(260, 24);
            chkDeleteRecords.Name = "chkDeleteRecords";
            chkDeleteRecords.TabIndex = 0;
            chkDeleteRecords.Text = "Delete the test and its records";
            // 
            // cmdYes
            // 
            cmdYes.DialogResult = DialogResult.Yes;
            cmdYes.Location = new Point(116, 75);
            cmdYes.Name = "cmdYes";
            cmdYes.Size = new Size(75, 23);
            cmdYes.TabIndex = 1;
            cmdYes.Text = "Yes";
            cmdYes.UseVisualStyleBackColor = true;
            // 
            // cmdNo
            // 
            cmdNo.DialogResult = DialogResult.No;
            cmdNo.Location = new Point(197, 75);
            cmdNo.Name = "cmdNo";
            cmdNo.Size = new Size(75, 23);
            cmdNo.TabIndex = 2;
            cmdNo.Text = "No";
            cmdNo.UseVisualStyleBackColor = true;
            // 
            // dlgStopTest
            // 
            AcceptButton = cmdYes;
            CancelButton = cmdNo;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(284, 108);
            Controls.Add(label1);
            Controls.Add(chkDeleteRecords);
            Controls.Add(cmdYes);
            Controls.Add(cmdNo);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "dlgStopTest";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Stop polling";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
