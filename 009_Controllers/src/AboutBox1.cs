/*
 * Shows a fixed-size About dialog giving the program's name and purpose. Its one OK button is both
 * the accept and the cancel button, so Enter and Escape close it with OK.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Controllers
{
    /// <summary>
    /// The program's name and purpose.
    /// </summary>
    public class AboutBox1 : Form
    {
        private IContainer components;
        private Label lblProduct;
        private Label lblDescription;
        private Button cmdOK;

        public AboutBox1()
        {
            InitializeComponent();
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
            // lblDescription
            // 
            lblDescription.Location = new Point(12, 40);
            lblDescription.Name = "lblDescription";
            lblDescription.Size = new Size(330, 45);
            lblDescription.Text = "Templates, status polling, function and duration tests, and reports for the " +
                "emergency lighting of DALI controllers.";
            // 
            // cmdOK
            // 
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(267, 90);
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
            ClientSize = new Size(354, 123);
            Controls.Add(lblProduct);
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
