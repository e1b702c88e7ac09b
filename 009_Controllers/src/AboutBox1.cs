using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace Controllers
{
    /// <summary>
    /// The program's name, version and purpose.
    /// </summary>
    public class AboutBox1 : Form
    {
        private IContainer components;
        private Label lblProduct;
        private Label lblVersion;
        private Label lblDescription;
        private Button cmdOK;

        public AboutBox1()
        {
            InitializeComponent();
            lblVersion.Text = "Version " + Assembly.GetExecutingAssembly().GetName().Version.ToString();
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
            lblProduct = new Label();
            lblVersion = new Label();
            lblDescription = new Label();
            cmdOK = new Button();
            SuspendLayout();
            // 
            // lblProduct
            // 
            lblProduct.AutoSize = true;
            lblProduct.Font = new Font(Font, FontStyle.Bold);
            lblProduct.Location = new Point(12, 12);
            lblProduct.Name = "lblProduct";
            lblProduct.Text = "DCBMReporter: DALI Status report";
            // 
            // lblVersion
            // 
            lblVersion.AutoSize = true;
            lblVersion.Location = new Point(12, 36);
            lblVersion.Name = "lblVersion";
            // 
            // lblDescription
            // 
            lblDescription.Location = new Point(12, 60);
            lblDescription.Name = "lblDescription";
            lblDescription.Size = new Size(330, 45);
            lblDescription.Text = "Templates, status polling, function and duration tests, and reports for the " +
                "emergency lighting of DALI controllers.";
            // 
            // cmdOK
            // 
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(267, 110);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 0;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            // 
            // AboutBox1
            // 
            AcceptButton = cmdOK;
            CancelButton = cmdOK;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(354, 143);
            Controls.Add(lblProduct);
            Controls.Add(lblVersion);
            Controls.Add(lblDescription);
            Controls.Add(cmdOK);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "AboutBox1";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "About DCBMReporter";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
