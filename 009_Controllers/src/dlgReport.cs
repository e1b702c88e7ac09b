/*
 * Fills a details list with one test's result records and puts a count line beneath it. Prime
 * opens the results store under the configured folder, reads that test's records and closes the
 * store. It then walks the records, counting each one and each error, and adds rows according to
 * the report type. If the read fails, the message is shown and only the rows added so far remain.
 * The summary line is written after the try in every case.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DaliSupportMDB;

namespace Controllers
{
    /// <summary>
    /// Chooses only which rows Prime adds; the totals in the summary are counted the same way for
    /// both.
    /// </summary>
    public enum MonReportType
    {
        REPORT_ALL,
        REPORT_ALL_ERRORS
    }

    /// <summary>
    /// A test's records from the store in the ConfigFolder: all of them, or only those whose
    /// condition is an error.
    /// </summary>
    public class dlgReport : Form
    {
        private IContainer components;
        private ListView lvwReport;
        private Label lblSummary;
        private Button cmdClose;

        public dlgReport()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Clearing first means priming the dialog again replaces the rows rather than appending to
        /// them.
        /// </summary>
        public void Prime(MonReportType ReportType, int TestID)
        {
            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();
            int nErrors = 0;
            int nRecords = 0;
            lvwReport.Items.Clear();
            try
            {
                OPCSupport opc = new OPCSupport();
                opc.Open(setup.ConfigFolder + "/StatusReports.mdb");
                ArrayList arrResults = opc.ListResults(TestID);
                opc.Close();
                foreach (EMRecords em1 in arrResults)
                {
                    // The match ignores case, so "Error" or "ERROR" counts; any other value,
                    // including an empty one, is not an error.
                    bool bError = string.Compare(em1.Result, "error", StringComparison.OrdinalIgnoreCase) == 0;
                    // Every record is counted before the filter: 10 records with 3 errors under
                    // REPORT_ALL_ERRORS give 3 rows but the summary "10 devices, 3 in error".
                    nRecords++;
                    if (bError)
                    {
                        nErrors++;
                    }
                    else if (ReportType == MonReportType.REPORT_ALL_ERRORS)
                    {
                        // Only non-error records are skipped, and only in the errors report.
                        continue;
                    }
                    // The subitems follow the column order set in InitializeComponent, so change
                    // the two together.
                    ListViewItem item = lvwReport.Items.Add(em1.PanelID.ToString());
                    item.SubItems.Add(em1.DaliLoop);
                    item.SubItems.Add(em1.Code);
                    item.SubItems.Add(em1.DeviceType);
                    item.SubItems.Add(em1.Description);
                    item.SubItems.Add(em1.Location);
                    item.SubItems.Add(em1.StatusTime);
                    item.SubItems.Add(em1.Result);
                    item.SubItems.Add(em1.Status);
                }
            }
            catch (Exception er)
            {
                MessageBox.Show(er.Message);
            }
            // Runs after a failure too, reporting whatever was counted before it.
            lblSummary.Text = "Test " + TestID.ToString() + ": " + nRecords.ToString() + " devices, " +
                nErrors.ToString() + " in error";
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
            lvwReport = new ListView();
            lblSummary = new Label();
            cmdClose = new Button();
            SuspendLayout();
            // 
            // lvwReport
            // 
            lvwReport.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            lvwReport.FullRowSelect = true;
            lvwReport.Location = new Point(7, 7);
            lvwReport.Name = "lvwReport";
            lvwReport.Size = new Size(880, 380);
            lvwReport.TabIndex = 0;
            lvwReport.UseCompatibleStateImageBehavior = false;
            lvwReport.View = View.Details;
            lvwReport.Columns.Add("ControllerID", 74);
            lvwReport.Columns.Add("DALI", 60);
            lvwReport.Columns.Add("Device Code", 86);
            lvwReport.Columns.Add("Device Type", 79);
            lvwReport.Columns.Add("Luminaire", 110);
            lvwReport.Columns.Add("Location", 130);
            lvwReport.Columns.Add("Date", 130);
            lvwReport.Columns.Add("Condition", 60);
            lvwReport.Columns.Add("Status", 150);
            // 
            // lblSummary
            // 
            lblSummary.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            lblSummary.AutoSize = true;
            lblSummary.Location = new Point(7, 400);
            lblSummary.Name = "lblSummary";
            // 
            // cmdClose
            // 
            cmdClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            cmdClose.DialogResult = DialogResult.OK;
            cmdClose.Location = new Point(812, 395);
            cmdClose.Name = "cmdClose";
            cmdClose.Size = new Size(75, 23);
            cmdClose.TabIndex = 1;
            cmdClose.Text = "Close";
            cmdClose.UseVisualStyleBackColor = true;
            // 
            // dlgReport
            // 
            AcceptButton = cmdClose;
            CancelButton = cmdClose;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(894, 426);
            Controls.Add(lvwReport);
            Controls.Add(lblSummary);
            Controls.Add(cmdClose);
            Name = "dlgReport";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Status report";
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
