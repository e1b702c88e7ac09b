/*
 * Edits the pages of one profile file through Config.Xml. Prime loads the section names and
 * selects the first one, which triggers the first rebuild of five SettingsEdit controls from that
 * page's Button entries. Save compares the image and each control's Extract text with the copies
 * taken when the page was shown, and writes only those that differ.
 */
namespace Settings
{
    using System;
    using System.Drawing;
    using System.Windows.Forms;

    using Config;
    using SettingEdit;

    /// <summary>
    /// Edits one Display*.xml file: pick a page, change its Image and its Button1 to Button5
    /// commands, and Save writes what changed on that page back to the file.
    /// </summary>
    public class dlgEdit : Form
    {
        private Xml Profile;
        private SettingsEdit[] Buttons = new SettingsEdit[5];
        // The command strings as shown when the page was opened, so Save writes only changes.
        private string[] ShownButtons = new string[5];
        private string ShownImage;

        private ComboBox cboPages;
        private TextBox txtImage;
        private Button cmdSave;
        private Button cmdClose;

        public dlgEdit()
        {
            this.InitializeComponent();
        }

        public void Prime(string fileName)
        {
            // A new Xml on each call, so priming with another file replaces the previous profile.
            Profile = new Xml(fileName);
            this.Text = "Edit " + fileName;
            cboPages.Items.Clear();
            cboPages.Items.AddRange(Profile.GetSectionNames());
            // With no sections nothing is selected, so no controls are built, and Save returns
            // early on the empty page text.
            if (cboPages.Items.Count > 0)
            {
                cboPages.SelectedIndex = 0;
            }
        }

        private void cboPages_SelectedIndexChanged(object sender, EventArgs e)
        {
            string section = cboPages.Text;
            // A missing Image entry shows as empty, so Save writes no Image entry unless the user
            // types one.
            ShownImage = Profile.GetValue(section, "Image") ?? String.Empty;
            txtImage.Text = ShownImage;
            // New controls for each page, so a button the page leaves unset shows no command left
            // over from the page before.
            for (int i = 0; i < Buttons.Length; i++)
            {
                if (Buttons[i] != null)
                {
                    this.Controls.Remove(Buttons[i]);
                    Buttons[i].Dispose();
                }
                Buttons[i] = new SettingsEdit();
                // Stacked 104 pixels apart: button 1 sits at y 40 and button 5 at y 40 + 4 * 104 =
                // 456.
                Buttons[i].Location = new Point(6, 40 + i * 104);
                Buttons[i].Prime(i + 1, Profile.GetValue(section, "Button" + (i + 1)));
                this.Controls.Add(Buttons[i]);
                // Taken from Extract after Prime, not from the raw entry, so Save compares like
                // with like.
                ShownButtons[i] = Buttons[i].Extract();
            }
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            string section = cboPages.Text;
            // Empty when no page is selected.
            if (section.Length == 0)
            {
                return;
            }
            if (txtImage.Text != ShownImage)
            {
                Profile.SetValue(section, "Image", txtImage.Text);
                // Updating the baseline after each write means a second Save with no edits writes
                // nothing.
                ShownImage = txtImage.Text;
            }
            for (int i = 0; i < Buttons.Length; i++)
            {
                string sData = Buttons[i].Extract();
                if (sData != ShownButtons[i])
                {
                    Profile.SetValue(section, "Button" + (i + 1), sData);
                    ShownButtons[i] = sData;
                }
            }
        }

        private void InitializeComponent()
        {
            Label lblPage = new Label();
            Label lblImage = new Label();
            this.cboPages = new ComboBox();
            this.txtImage = new TextBox();
            this.cmdSave = new Button();
            this.cmdClose = new Button();
            this.SuspendLayout();
            lblPage.Location = new Point(9, 12);
            lblPage.Size = new Size(40, 20);
            lblPage.Text = "Page";
            this.cboPages.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboPages.Location = new Point(50, 9);
            this.cboPages.Name = "cboPages";
            this.cboPages.Size = new Size(120, 21);
            this.cboPages.SelectedIndexChanged += new EventHandler(this.cboPages_SelectedIndexChanged);
            lblImage.Location = new Point(190, 12);
            lblImage.Size = new Size(40, 20);
            lblImage.Text = "Image";
            this.txtImage.Location = new Point(235, 9);
            this.txtImage.Name = "txtImage";
            this.txtImage.Size = new Size(250, 20);
            this.cmdSave.Location = new Point(680, 564);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new Size(75, 23);
            this.cmdSave.Text = "Save";
            this.cmdSave.Click += new EventHandler(this.cmdSave_Click);
            this.cmdClose.DialogResult = DialogResult.Cancel;
            this.cmdClose.Location = new Point(765, 564);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new Size(75, 23);
            this.cmdClose.Text = "Close";
            this.AutoScaleDimensions = new SizeF(6f, 13f);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new Size(856, 596);
            this.Controls.Add(lblPage);
            this.Controls.Add(this.cboPages);
            this.Controls.Add(lblImage);
            this.Controls.Add(this.txtImage);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgEdit";
            this.StartPosition = FormStartPosition.CenterParent;
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
