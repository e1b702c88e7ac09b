/*
 * Lets the user edit three stored paths. The constructor copies Filename, DataFolder and
 * ConfigFolder from the application settings into three text boxes, OK writes the boxes back and
 * saves them, and both buttons only hide the form. The settings are read once, when the form is
 * built, so showing the same hidden instance again shows what its boxes last held.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Controllers
{
    /// <summary>
    /// Edits the export file name, the data folder (network databases) and the config folder
    /// (StatusReports.mdb), and saves them to the settings on OK.
    /// </summary>
    public class frmPaths : Form
    {
        private IContainer components;
        private Label label1;
        private Label label2;
        private Label label3;
        private TextBox txtFilename;
        private TextBox txtDataFolder;
        private TextBox txtConfigFolder;
        private Button cmdOK;
        private Button cmdCancel;

        public frmPaths()
        {
            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();
            // Must run before the boxes are filled, since it creates them and the fields are null
            // until then.
            InitializeComponent();
            txtFilename.Text = setup.Filename;
            txtDataFolder.Text = setup.DataFolder;
            txtConfigFolder.Text = setup.ConfigFolder;
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();
            setup.Filename = txtFilename.Text;
            setup.DataFolder = txtDataFolder.Text;
            setup.ConfigFolder = txtConfigFolder.Text;
            // Persists the three values; assigning them alone would not write them to the settings
            // file.
            setup.Save();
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

        private static Label NewLabel(string sText, int y)
        {
            Label label = new Label();
            label.AutoSize = true;
            label.Location = new Point(12, y);
            label.Text = sText;
            return label;
        }

        /// <summary>
        /// Boxes sit at x 100, 360 wide and 3 pixels above their label's y (12 against 15), so each
        /// row's text lines up; rows are 26 apart.
        /// </summary>
        private static TextBox NewText(string sName, int y, int nTab)
        {
            TextBox txt = new TextBox();
            txt.Location = new Point(100, y);
            txt.Name = sName;
            txt.Size = new Size(360, 20);
            txt.TabIndex = nTab;
            return txt;
        }

        private void InitializeComponent()
        {
            label1 = NewLabel("Export file:", 15);
            label2 = NewLabel("Data folder:", 41);
            label3 = NewLabel("Config folder:", 67);
            txtFilename = NewText("txtFilename", 12, 0);
            txtDataFolder = NewText("txtDataFolder", 38, 1);
            txtConfigFolder = NewText("txtConfigFolder", 64, 2);
            cmdOK = new Button();
            cmdCancel = new Button();
            SuspendLayout();
            // 
            // cmdOK
            // 
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(304, 96);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 3;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += new EventHandler(cmdOK_Click);
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(385, 96);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 4;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // frmPaths
            // 
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(472, 129);
            Controls.Add(label1);
            Controls.Add(txtFilename);
            Controls.Add(label2);
            Controls.Add(txtDataFolder);
            Controls.Add(label3);
            Controls.Add(txtConfigFolder);
            Controls.Add(cmdOK);
            Controls.Add(cmdCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmPaths";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Folders";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
