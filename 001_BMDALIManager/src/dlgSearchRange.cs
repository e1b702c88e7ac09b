/*
 * A modal dialog for a search range: a network text of up to 11 characters, such as 192.168.100,
 * and first and last octets of 0 to 255 each. Callers set Base, Start and End before showing it
 * and read them back after OK.
 */
using System;
using System.Windows.Forms;

namespace BMDALI_Manager
{
    /// <summary>
    /// Asks for the network (first three octets) and the range of last octets that a search by
    /// address covers.
    /// </summary>
    public class dlgSearchRange : System.Windows.Forms.Form
    {
        private System.Windows.Forms.Label lblBase;
        private System.Windows.Forms.TextBox txtBase;
        private System.Windows.Forms.Label lblStart;
        private System.Windows.Forms.NumericUpDown nudStart;
        private System.Windows.Forms.Label lblEnd;
        private System.Windows.Forms.NumericUpDown nudEnd;
        private System.Windows.Forms.Button cmdOK;
        private System.Windows.Forms.Button cmdCancel;

        public dlgSearchRange()
        {
            InitializeComponent();
        }

        public string Base
        {
            // Trimmed, so spaces around the network text don't reach the caller.
            get { return txtBase.Text.Trim(); }
            set { txtBase.Text = value; }
        }

        public byte Start
        {
            get { return (byte)nudStart.Value; }
            // The spinner's range is 0 to 255, so any byte is accepted and the setter can't go out
            // of range.
            set { nudStart.Value = value; }
        }

        public byte End
        {
            get { return (byte)nudEnd.Value; }
            set { nudEnd.Value = value; }
        }

        private void InitializeComponent()
        {
            this.lblBase = new System.Windows.Forms.Label();
            this.txtBase = new System.Windows.Forms.TextBox();
            this.lblStart = new System.Windows.Forms.Label();
            this.nudStart = new System.Windows.Forms.NumericUpDown();
            this.lblEnd = new System.Windows.Forms.Label();
            this.nudEnd = new System.Windows.Forms.NumericUpDown();
            this.cmdOK = new System.Windows.Forms.Button();
            this.cmdCancel = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.nudStart)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudEnd)).BeginInit();
            this.SuspendLayout();
            // 
            // lblBase
            // 
            this.lblBase.Location = new System.Drawing.Point(12, 16);
            this.lblBase.Name = "lblBase";
            this.lblBase.Size = new System.Drawing.Size(60, 20);
            this.lblBase.Text = "Network:";
            this.lblBase.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // txtBase
            // 
            this.txtBase.Location = new System.Drawing.Point(80, 16);
            this.txtBase.MaxLength = 11;
            this.txtBase.Name = "txtBase";
            this.txtBase.Size = new System.Drawing.Size(96, 20);
            this.txtBase.TabIndex = 0;
            // 
            // lblStart
            // 
            this.lblStart.Location = new System.Drawing.Point(12, 44);
            this.lblStart.Name = "lblStart";
            this.lblStart.Size = new System.Drawing.Size(60, 20);
            this.lblStart.Text = "From:";
            this.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // nudStart
            // 
            this.nudStart.Location = new System.Drawing.Point(80, 44);
            this.nudStart.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.nudStart.Name = "nudStart";
            this.nudStart.Size = new System.Drawing.Size(56, 20);
            this.nudStart.TabIndex = 1;
            // 
            // lblEnd
            // 
            this.lblEnd.Location = new System.Drawing.Point(12, 72);
            this.lblEnd.Name = "lblEnd";
            this.lblEnd.Size = new System.Drawing.Size(60, 20);
            this.lblEnd.Text = "To:";
            this.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // nudEnd
            // 
            this.nudEnd.Location = new System.Drawing.Point(80, 72);
            this.nudEnd.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.nudEnd.Name = "nudEnd";
            this.nudEnd.Size = new System.Drawing.Size(56, 20);
            this.nudEnd.TabIndex = 2;
            // 
            // cmdOK
            // 
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdOK.Location = new System.Drawing.Point(12, 108);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 23);
            this.cmdOK.TabIndex = 3;
            this.cmdOK.Text = "OK";
            // 
            // cmdCancel
            // 
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.Location = new System.Drawing.Point(100, 108);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 4;
            this.cmdCancel.Text = "Cancel";
            // 
            // dlgSearchRange
            // 
            this.AcceptButton = this.cmdOK;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(192, 144);
            this.Controls.Add(this.lblBase);
            this.Controls.Add(this.txtBase);
            this.Controls.Add(this.lblStart);
            this.Controls.Add(this.nudStart);
            this.Controls.Add(this.lblEnd);
            this.Controls.Add(this.nudEnd);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSearchRange";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Search Addresses";
            ((System.ComponentModel.ISupportInitialize)(this.nudStart)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudEnd)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
