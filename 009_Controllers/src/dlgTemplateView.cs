/*
 * Shows a checkable device grid for a template. The caller adds rows through Grid in the column
 * order set in InitializeComponent, sets the checks with SelectAll or PrimeSelection, shows the
 * dialog, and reads each item's Checked afterwards. OK and Cancel both hide the form, and their
 * DialogResult tells the caller which one closed it. The rows and checks remain on the hidden form
 * until the caller reads them.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Controllers
{
    /// <summary>
    /// Shows the devices a template's network files hold, one checked row for each device the
    /// template covers. The caller fills Grid, then reads the checks back after OK.
    /// </summary>
    public class dlgTemplateView : Form
    {
        private IContainer components;
        private ListView lvwGrid;
        private Button cmdOK;
        private Button cmdCancel;

        public dlgTemplateView()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Returns the control itself, so callers add and read items directly.
        /// </summary>
        public ListView Grid
        {
            get { return lvwGrid; }
        }

        /// <summary>
        /// Only affects rows that already exist; rows added later start unchecked.
        /// </summary>
        public void SelectAll()
        {
            foreach (ListViewItem item in lvwGrid.Items)
            {
                item.Checked = true;
            }
        }

        /// <summary>
        /// One character per row, '0' for a device left out. Rows past the end of the selection
        /// are checked, as the main list shows them.
        /// </summary>
        public void PrimeSelection(string sSelection)
        {
            if (sSelection == null)
            {
                sSelection = string.Empty;
            }
            for (int i = 0; i < lvwGrid.Items.Count; i++)
            {
                // With selection "101" and 5 rows, rows 0, 2, 3 and 4 are checked. Only a literal
                // '0' unchecks a row, and a null selection leaves every row checked.
                lvwGrid.Items[i].Checked = i >= sSelection.Length || sSelection[i] != '0';
            }
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            // The button's DialogResult carries the answer; hiding keeps the checks readable.
            Hide();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            // Same as OK apart from the DialogResult set on the button.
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
            lvwGrid = new ListView();
            cmdOK = new Button();
            cmdCancel = new Button();
            SuspendLayout();
            // 
            // lvwGrid
            // 
            lvwGrid.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            lvwGrid.CheckBoxes = true;
            lvwGrid.FullRowSelect = true;
            lvwGrid.Location = new Point(7, 7);
            lvwGrid.Name = "lvwGrid";
            lvwGrid.Size = new Size(780, 380);
            lvwGrid.TabIndex = 0;
            lvwGrid.UseCompatibleStateImageBehavior = false;
            lvwGrid.View = View.Details;
            lvwGrid.Columns.Add("Site Code", 69);
            lvwGrid.Columns.Add("ControllerID", 74);
            lvwGrid.Columns.Add("DB", 60);
            lvwGrid.Columns.Add("Level", 60);
            lvwGrid.Columns.Add("DALI", 60);
            lvwGrid.Columns.Add("Device Code", 86);
            lvwGrid.Columns.Add("Device Type", 79);
            lvwGrid.Columns.Add("Luminaire", 120);
            lvwGrid.Columns.Add("Location", 159);
            // 
            // cmdOK
            // 
            cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            cmdOK.DialogResult = DialogResult.OK;
            cmdOK.Location = new Point(631, 395);
            cmdOK.Name = "cmdOK";
            cmdOK.Size = new Size(75, 23);
            cmdOK.TabIndex = 1;
            cmdOK.Text = "OK";
            cmdOK.UseVisualStyleBackColor = true;
            cmdOK.Click += new EventHandler(cmdOK_Click);
            // 
            // cmdCancel
            // 
            cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(712, 395);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(75, 23);
            cmdCancel.TabIndex = 2;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            cmdCancel.Click += new EventHandler(cmdCancel_Click);
            // 
            // dlgTemplateView
            // 
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(794, 426);
            Controls.Add(lvwGrid);
            Controls.Add(cmdOK);
            Controls.Add(cmdCancel);
            Name = "dlgTemplateView";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Template devices";
            ResumeLayout(false);
        }
    }
}
