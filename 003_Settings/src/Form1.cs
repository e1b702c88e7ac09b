/*
 * A small fixed-size window for editing panel settings files. Its Edit button opens a file dialog
 * limited to Display*.xml files. The chosen path goes to dlgEdit through Prime, and dlgEdit is
 * then shown modally. A Create button, hidden and disabled by InitializeComponent, would write a
 * blank six-page template through the Config Xml class into Display.xml.
 */
namespace Settings
{
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Drawing;
    using System.Drawing.Design;
    using System.Resources;
    using System.Windows.Forms;
    using System.Windows.Forms.Design;
    using System.Xml;
    using System.Xml.Schema;
    using System.Xml.Serialization;

    using Config;

    public class Form1 : Form
    {
        /// <summary>
        /// Only cmdCreate_Click uses this profile, so nothing reaches Display.xml unless that
        /// handler runs.
        /// </summary>
        private Xml Profile = new Xml("Display.xml");
        private Random Rnd = new Random();
        private IContainer components;

        private Button cmdCreate;
        private Button cmdEdit;
        private OpenFileDialog dlgOpen;


        public Form1()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Writes the same eleven keys for each of Page1 through Page6: Image and Button1 to
        /// Button5 get the string "null", and BC1 to BC5 get the integer 0. RootName is assigned
        /// before the first SetValue call. Because InitializeComponent makes cmdCreate invisible
        /// and disabled, this handler runs only if those settings change.
        /// </summary>
        private void cmdCreate_Click(object sender, EventArgs e)
        {
            Profile.RootName = "Panel";
            Profile.SetValue("Page1", "Image" , "null");
            Profile.SetValue("Page1", "Button1", "null");
            Profile.SetValue("Page1", "Button2", "null");
            Profile.SetValue("Page1", "Button3", "null");
            Profile.SetValue("Page1", "Button4", "null");
            Profile.SetValue("Page1", "Button5", "null");
            Profile.SetValue("Page1", "BC1", 0);
            Profile.SetValue("Page1", "BC2", 0);
            Profile.SetValue("Page1", "BC3", 0);
            Profile.SetValue("Page1", "BC4", 0);
            Profile.SetValue("Page1", "BC5", 0);
            Profile.SetValue("Page2", "Image" , "null");
            Profile.SetValue("Page2", "Button1", "null");
            Profile.SetValue("Page2", "Button2", "null");
            Profile.SetValue("Page2", "Button3", "null");
            Profile.SetValue("Page2", "Button4", "null");
            Profile.SetValue("Page2", "Button5", "null");
            Profile.SetValue("Page2", "BC1", 0);
            Profile.SetValue("Page2", "BC2", 0);
            Profile.SetValue("Page2", "BC3", 0);
            Profile.SetValue("Page2", "BC4", 0);
            Profile.SetValue("Page2", "BC5", 0);
            Profile.SetValue("Page3", "Image" , "null");
            Profile.SetValue("Page3", "Button1", "null");
            Profile.SetValue("Page3", "Button2", "null");
            Profile.SetValue("Page3", "Button3", "null");
            Profile.SetValue("Page3", "Button4", "null");
            Profile.SetValue("Page3", "Button5", "null");
            Profile.SetValue("Page3", "BC1", 0);
            Profile.SetValue("Page3", "BC2", 0);
            Profile.SetValue("Page3", "BC3", 0);
            Profile.SetValue("Page3", "BC4", 0);
            Profile.SetValue("Page3", "BC5", 0);
            Profile.SetValue("Page4", "Image" , "null");
            Profile.SetValue("Page4", "Button1", "null");
            Profile.SetValue("Page4", "Button2", "null");
            Profile.SetValue("Page4", "Button3", "null");
            Profile.SetValue("Page4", "Button4", "null");
            Profile.SetValue("Page4", "Button5", "null");
            Profile.SetValue("Page4", "BC1", 0);
            Profile.SetValue("Page4", "BC2", 0);
            Profile.SetValue("Page4", "BC3", 0);
            Profile.SetValue("Page4", "BC4", 0);
            Profile.SetValue("Page4", "BC5", 0);
            Profile.SetValue("Page5", "Image" , "null");
            Profile.SetValue("Page5", "Button1", "null");
            Profile.SetValue("Page5", "Button2", "null");
            Profile.SetValue("Page5", "Button3", "null");
            Profile.SetValue("Page5", "Button4", "null");
            Profile.SetValue("Page5", "Button5", "null");
            Profile.SetValue("Page5", "BC1", 0);
            Profile.SetValue("Page5", "BC2", 0);
            Profile.SetValue("Page5", "BC3", 0);
            Profile.SetValue("Page5", "BC4", 0);
            Profile.SetValue("Page5", "BC5", 0);
            Profile.SetValue("Page6", "Image" , "null");
            Profile.SetValue("Page6", "Button1", "null");
            Profile.SetValue("Page6", "Button2", "null");
            Profile.SetValue("Page6", "Button3", "null");
            Profile.SetValue("Page6", "Button4", "null");
            Profile.SetValue("Page6", "Button5", "null");
            Profile.SetValue("Page6", "BC1", 0);
            Profile.SetValue("Page6", "BC2", 0);
            Profile.SetValue("Page6", "BC3", 0);
            Profile.SetValue("Page6", "BC4", 0);
            Profile.SetValue("Page6", "BC5", 0);
        }
		
			/// <summary>
			/// FileName is set back to the wildcard pattern on every click, so the dialog does not
			/// reopen on the previously chosen file. Edit is created before the dialog is shown, so
			/// it is disposed whether the user picks a file or cancels.
			/// </summary>
			private void cmdEdit_Click(object sender, EventArgs e)
			{
				dlgEdit Edit = new dlgEdit();
				this.dlgOpen.FileName = "Display*.xml";
				if(this.dlgOpen.ShowDialog() == DialogResult.OK)
				{
					Edit.Prime(this.dlgOpen.FileName);
					Edit.ShowDialog();
				}
				Edit.Dispose();
			}

        /// <summary>
        /// Disposes the designer container, if one was created, before the base form releases its
        /// own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The hex values are pixel sizes: both buttons are 75 by 23, and the client area is 157 by
        /// 196. Create sits at (30, 12) and Edit at (30, 150). SuspendLayout and
        /// ResumeLayout(false) keep layout from being recalculated while controls and properties
        /// are set one by one.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(Form1));
            this.cmdCreate = new Button();
            this.cmdEdit = new Button();
            this.dlgOpen = new OpenFileDialog();
            this.SuspendLayout();
            this.cmdCreate.Enabled = false;
            this.cmdCreate.Location = new System.Drawing.Point(0x1e, 12);
            this.cmdCreate.Name = "cmdCreate";
            this.cmdCreate.Size = new System.Drawing.Size(0x4b, 0x17);
            this.cmdCreate.TabIndex = 0;
            this.cmdCreate.Text = "Create";
            this.cmdCreate.UseVisualStyleBackColor = true;
            this.cmdCreate.Visible = false;
            this.cmdCreate.Click += new EventHandler(this.cmdCreate_Click);
            this.cmdEdit.Location = new System.Drawing.Point(30, 150);
            this.cmdEdit.Name = "cmdEdit";
            this.cmdEdit.Size = new System.Drawing.Size(0x4b, 0x17);
            this.cmdEdit.TabIndex = 1;
            this.cmdEdit.Text = "Edit";
            this.cmdEdit.UseVisualStyleBackColor = true;
            this.cmdEdit.Click += new EventHandler(this.cmdEdit_Click);
            this.dlgOpen.DefaultExt = "xml";
            this.dlgOpen.FileName = "Display*.xml";
            this.dlgOpen.Filter = "Settings files|Display*.xml";
            this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            this.AutoScaleMode = AutoScaleMode.Font;
			this.BackgroundImage = Properties.Resources.ubiq230;
            this.ClientSize = new System.Drawing.Size(0x9d, 0xc4);
            this.Controls.Add(this.cmdEdit);
            this.Controls.Add(this.cmdCreate);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.Icon = (Icon) resources.GetObject("$this.Icon");
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "Form1";
            this.Text = "DCLCD35 Editor";
            this.ResumeLayout(false);
            
            
        }
    }
}
