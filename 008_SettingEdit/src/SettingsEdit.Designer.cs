namespace SettingEdit
{
    partial class SettingsEdit: System.Windows.Forms.UserControl
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.txtButton = new System.Windows.Forms.Label();
            this.gbPage = new System.Windows.Forms.GroupBox();
            this.cboPage = new System.Windows.Forms.ComboBox();
            this.gbCommand = new System.Windows.Forms.GroupBox();
            this.cboAddrType = new System.Windows.Forms.ComboBox();
            this.cboAddr = new System.Windows.Forms.ComboBox();
            this.cboLoop = new System.Windows.Forms.ComboBox();
            this.cboFlags = new System.Windows.Forms.ComboBox();
            this.numARC = new System.Windows.Forms.NumericUpDown();
            this.cboCommands = new System.Windows.Forms.ComboBox();
            this.cboGateway = new System.Windows.Forms.ComboBox();
            this.gbEntry = new System.Windows.Forms.GroupBox();
            this.rbMON = new System.Windows.Forms.RadioButton();
            this.rbUDP = new System.Windows.Forms.RadioButton();
            this.rbPage = new System.Windows.Forms.RadioButton();
            this.rbGwy = new System.Windows.Forms.RadioButton();
            this.txtLabel = new System.Windows.Forms.TextBox();
            this.gbGlue = new System.Windows.Forms.GroupBox();
            this.gbGlueTarget = new System.Windows.Forms.GroupBox();
            this.cboGlueID = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.gbPage.SuspendLayout();
            this.gbCommand.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numARC)).BeginInit();
            this.gbEntry.SuspendLayout();
            this.gbGlue.SuspendLayout();
            this.gbGlueTarget.SuspendLayout();
            this.SuspendLayout();
            // 
            // txtButton
            // 
            this.txtButton.Location = new System.Drawing.Point(3, 41);
            this.txtButton.Name = "txtButton";
            this.txtButton.Size = new System.Drawing.Size(89, 20);
            this.txtButton.TabIndex = 0;
            this.txtButton.Text = "label1";
            // 
            // gbPage
            // 
            this.gbPage.Controls.Add(this.cboPage);
            this.gbPage.Enabled = false;
            this.gbPage.Location = new System.Drawing.Point(241, 10);
            this.gbPage.Name = "gbPage";
            this.gbPage.Size = new System.Drawing.Size(187, 38);
            this.gbPage.TabIndex = 1;
            this.gbPage.TabStop = false;
            this.gbPage.Text = "Page number";
            // 
            // cboPage
            // 
            this.cboPage.FormattingEnabled = true;
            this.cboPage.Location = new System.Drawing.Point(85, 11);
            this.cboPage.Name = "cboPage";
            this.cboPage.Size = new System.Drawing.Size(89, 21);
            this.cboPage.TabIndex = 0;
            // 
            // gbCommand
            // 
            this.gbCommand.Controls.Add(this.cboAddrType);
            this.gbCommand.Controls.Add(this.cboAddr);
            this.gbCommand.Controls.Add(this.cboLoop);
            this.gbCommand.Enabled = false;
            this.gbCommand.Location = new System.Drawing.Point(240, 51);
            this.gbCommand.Name = "gbCommand";
            this.gbCommand.Size = new System.Drawing.Size(378, 38);
            this.gbCommand.TabIndex = 2;
            this.gbCommand.TabStop = false;
            this.gbCommand.Text = "DALI address";
            // 
            // cboAddrType
            // 
            this.cboAddrType.FormattingEnabled = true;
            this.cboAddrType.Items.AddRange(new object[] {
            "Broadcast",
            "Group",
            "Ballast"});
            this.cboAddrType.Location = new System.Drawing.Point(277, 13);
            this.cboAddrType.Name = "cboAddrType";
            this.cboAddrType.Size = new System.Drawing.Size(95, 21);
            this.cboAddrType.TabIndex = 4;
            // 
            // cboAddr
            // 
            this.cboAddr.FormattingEnabled = true;
            this.cboAddr.Location = new System.Drawing.Point(180, 13);
            this.cboAddr.Name = "cboAddr";
            this.cboAddr.Size = new System.Drawing.Size(91, 21);
            this.cboAddr.TabIndex = 2;
            // 
            // cboLoop
            // 
            this.cboLoop.FormattingEnabled = true;
            this.cboLoop.Items.AddRange(new object[] {
            "All Loops",
            "Loop 1",
            "Loop 2"});
            this.cboLoop.Location = new System.Drawing.Point(86, 13);
            this.cboLoop.Name = "cboLoop";
            this.cboLoop.Size = new System.Drawing.Size(88, 21);
            this.cboLoop.TabIndex = 1;
            // 
            // cboFlags
            // 
            this.cboFlags.FormattingEnabled = true;
            this.cboFlags.Items.AddRange(new object[] {
            "80:DALI",
            "81:ARC",
            "82:SEQ",
            "83:SEQ_STEP",
            "84:EMERGENCY",
            "85:LIST",
            "86:PROFILE",
            "88:GUARD",
            "01:TIMERS"});
            this.cboFlags.Location = new System.Drawing.Point(6, 14);
            this.cboFlags.Name = "cboFlags";
            this.cboFlags.Size = new System.Drawing.Size(135, 21);
            this.cboFlags.TabIndex = 7;
            this.cboFlags.SelectedIndexChanged += new System.EventHandler(this.cboFlags_SelectedIndexChanged);
            this.cboFlags.Click += new System.EventHandler(this.cboFlags_Click);
            // 
            // numARC
            // 
            this.numARC.Location = new System.Drawing.Point(147, 14);
            this.numARC.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.numARC.Name = "numARC";
            this.numARC.Size = new System.Drawing.Size(92, 20);
            this.numARC.TabIndex = 6;
            // 
            // cboCommands
            // 
            this.cboCommands.FormattingEnabled = true;
            this.cboCommands.Items.AddRange(new object[] {
            "Off",
            "Up",
            "Down",
            "Step up",
            "Step down",
            "Max",
            "Min",
            "Scene 00",
            "Scene 01",
            "Scene 02",
            "Scene 03",
            "Scene 04",
            "Scene 05",
            "Scene 06",
            "Scene 07",
            "Scene 08",
            "Scene 09",
            "Scene 10",
            "Scene 11",
            "Scene 12",
            "Scene 13",
            "Scene 14",
            "Scene 15"});
            this.cboCommands.Location = new System.Drawing.Point(147, 14);
            this.cboCommands.Name = "cboCommands";
            this.cboCommands.Size = new System.Drawing.Size(206, 21);
            this.cboCommands.TabIndex = 5;
            // 
            // cboGateway
            // 
            this.cboGateway.FormattingEnabled = true;
            this.cboGateway.Items.AddRange(new object[] {
            "001",
            "002",
            "003",
            "004",
            "005",
            "006"});
            this.cboGateway.Location = new System.Drawing.Point(145, 67);
            this.cboGateway.Name = "cboGateway";
            this.cboGateway.Size = new System.Drawing.Size(66, 21);
            this.cboGateway.TabIndex = 0;
            // 
            // gbEntry
            // 
            this.gbEntry.Controls.Add(this.rbMON);
            this.gbEntry.Controls.Add(this.rbUDP);
            this.gbEntry.Controls.Add(this.rbPage);
            this.gbEntry.Location = new System.Drawing.Point(75, -2);
            this.gbEntry.Name = "gbEntry";
            this.gbEntry.Size = new System.Drawing.Size(64, 95);
            this.gbEntry.TabIndex = 3;
            this.gbEntry.TabStop = false;
            this.gbEntry.Text = "Type";
            // 
            // rbMON
            // 
            this.rbMON.AutoSize = true;
            this.rbMON.Location = new System.Drawing.Point(7, 66);
            this.rbMON.Name = "rbMON";
            this.rbMON.Size = new System.Drawing.Size(54, 17);
            this.rbMON.TabIndex = 2;
            this.rbMON.Text = "Group";
            this.rbMON.UseVisualStyleBackColor = true;
            this.rbMON.CheckedChanged += new System.EventHandler(this.rbMON_CheckedChanged);
            // 
            // rbUDP
            // 
            this.rbUDP.AutoSize = true;
            this.rbUDP.Checked = true;
            this.rbUDP.Location = new System.Drawing.Point(7, 41);
            this.rbUDP.Name = "rbUDP";
            this.rbUDP.Size = new System.Drawing.Size(49, 17);
            this.rbUDP.TabIndex = 1;
            this.rbUDP.TabStop = true;
            this.rbUDP.Text = "DALI";
            this.rbUDP.UseVisualStyleBackColor = true;
            this.rbUDP.CheckedChanged += new System.EventHandler(this.rbUDP_CheckedChanged);
            // 
            // rbPage
            // 
            this.rbPage.AutoSize = true;
            this.rbPage.Location = new System.Drawing.Point(7, 16);
            this.rbPage.Name = "rbPage";
            this.rbPage.Size = new System.Drawing.Size(50, 17);
            this.rbPage.TabIndex = 0;
            this.rbPage.Text = "Page";
            this.rbPage.UseVisualStyleBackColor = true;
            this.rbPage.Click += new System.EventHandler(this.rbPage_CheckedChanged);
            // 
            // rbGwy
            // 
            this.rbGwy.AutoSize = true;
            this.rbGwy.Enabled = false;
            this.rbGwy.Location = new System.Drawing.Point(23, 72);
            this.rbGwy.Name = "rbGwy";
            this.rbGwy.Size = new System.Drawing.Size(46, 17);
            this.rbGwy.TabIndex = 3;
            this.rbGwy.Text = "Gwy";
            this.rbGwy.UseVisualStyleBackColor = true;
            this.rbGwy.Visible = false;
            this.rbGwy.CheckedChanged += new System.EventHandler(this.rbGwy_CheckedChanged);
            // 
            // txtLabel
            // 
            this.txtLabel.Location = new System.Drawing.Point(144, 24);
            this.txtLabel.Name = "txtLabel";
            this.txtLabel.Size = new System.Drawing.Size(90, 20);
            this.txtLabel.TabIndex = 5;
            // 
            // gbGlue
            // 
            this.gbGlue.Controls.Add(this.numARC);
            this.gbGlue.Controls.Add(this.cboFlags);
            this.gbGlue.Controls.Add(this.cboCommands);
            this.gbGlue.Enabled = false;
            this.gbGlue.Location = new System.Drawing.Point(477, 7);
            this.gbGlue.Name = "gbGlue";
            this.gbGlue.Size = new System.Drawing.Size(364, 41);
            this.gbGlue.TabIndex = 6;
            this.gbGlue.TabStop = false;
            this.gbGlue.Text = "Command";
            // 
            // gbGlueTarget
            // 
            this.gbGlueTarget.Controls.Add(this.cboGlueID);
            this.gbGlueTarget.Location = new System.Drawing.Point(624, 54);
            this.gbGlueTarget.Name = "gbGlueTarget";
            this.gbGlueTarget.Size = new System.Drawing.Size(193, 35);
            this.gbGlueTarget.TabIndex = 7;
            this.gbGlueTarget.TabStop = false;
            this.gbGlueTarget.Text = "Group target";
            // 
            // cboGlueID
            // 
            this.cboGlueID.FormattingEnabled = true;
            this.cboGlueID.Location = new System.Drawing.Point(69, 10);
            this.cboGlueID.Name = "cboGlueID";
            this.cboGlueID.Size = new System.Drawing.Size(118, 21);
            this.cboGlueID.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(143, 51);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(51, 13);
            this.label1.TabIndex = 8;
            this.label1.Text = "Controller";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(142, 7);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(28, 13);
            this.label2.TabIndex = 9;
            this.label2.Text = "Text";
            // 
            // SettingsEdit
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.rbGwy);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.gbGlueTarget);
            this.Controls.Add(this.gbGlue);
            this.Controls.Add(this.txtLabel);
            this.Controls.Add(this.gbEntry);
            this.Controls.Add(this.gbCommand);
            this.Controls.Add(this.cboGateway);
            this.Controls.Add(this.gbPage);
            this.Controls.Add(this.txtButton);
            this.Name = "SettingsEdit";
            this.Size = new System.Drawing.Size(844, 101);
            this.gbPage.ResumeLayout(false);
            this.gbCommand.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numARC)).EndInit();
            this.gbEntry.ResumeLayout(false);
            this.gbEntry.PerformLayout();
            this.gbGlue.ResumeLayout(false);
            this.gbGlueTarget.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label txtButton;
        private System.Windows.Forms.GroupBox gbPage;
        private System.Windows.Forms.ComboBox cboPage;
        private System.Windows.Forms.GroupBox gbCommand;
        private System.Windows.Forms.ComboBox cboLoop;
        private System.Windows.Forms.ComboBox cboGateway;
        private System.Windows.Forms.ComboBox cboAddrType;
        private System.Windows.Forms.ComboBox cboAddr;
        private System.Windows.Forms.GroupBox gbEntry;
        private System.Windows.Forms.RadioButton rbUDP;
        private System.Windows.Forms.RadioButton rbPage;
        private System.Windows.Forms.TextBox txtLabel;
        private System.Windows.Forms.ComboBox cboCommands;
        private System.Windows.Forms.NumericUpDown numARC;
        private System.Windows.Forms.ComboBox cboFlags;
        private System.Windows.Forms.RadioButton rbMON;
        private System.Windows.Forms.GroupBox gbGlue;
        private System.Windows.Forms.GroupBox gbGlueTarget;
        private System.Windows.Forms.ComboBox cboGlueID;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.RadioButton rbGwy;
    }
}
