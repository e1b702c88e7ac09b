namespace Controllers
{
    partial class frmMain
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.mnuFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileNew = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileNewTemplate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileNewTest = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuFileOpen = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileOpenTemplate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileOpenTest = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileOpenReport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportAll = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportErrors = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuFileDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileDeleteTemplate = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileDeleteTest = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuPrint = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuDataFolder = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.testsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuJustPoll = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStopAll = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPollingStop = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuControl = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuIdentify = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReset = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuInhibit = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReLight = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStartFunction = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStartDuration = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStopTest = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResetFunctionFlag = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResetDurationFlag = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportGeneral = new System.Windows.Forms.ToolStripMenuItem();
            this.generalToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportTiming = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportMode = new System.Windows.Forms.ToolStripMenuItem();
            this.featuresToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportFailure = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.tmrStop = new System.Windows.Forms.Timer(this.components);
            this.statusBar = new System.Windows.Forms.StatusStrip();
            this.statusPosition = new System.Windows.Forms.ToolStripStatusLabel();
            this.statusFileName = new System.Windows.Forms.ToolStripStatusLabel();
            this.tmrWatchDog = new System.Windows.Forms.Timer(this.components);
            this.lvwDevices = new PrintableListView.listviewprinter();
            this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader6 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader7 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader8 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader9 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader10 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader11 = new System.Windows.Forms.ColumnHeader();
            this.columnHeader12 = new System.Windows.Forms.ColumnHeader();
            this.menuStrip1.SuspendLayout();
            this.statusBar.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip1
            // 
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFile,
            this.testsToolStripMenuItem,
            this.helpToolStripMenuItem,
            this.mnuControl,
            this.mnuReportGeneral});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(1044, 24);
            this.menuStrip1.TabIndex = 4;
            this.menuStrip1.Text = "menuStrip1";
            // 
            // mnuFile
            // 
            this.mnuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFileNew,
            this.toolStripSeparator2,
            this.mnuFileOpen,
            this.toolStripSeparator1,
            this.mnuFileDelete,
            this.toolStripSeparator3,
            this.mnuPrint,
            this.toolStripSeparator4,
            this.mnuDataFolder,
            this.toolStripSeparator5,
            this.exitToolStripMenuItem});
            this.mnuFile.Name = "mnuFile";
            this.mnuFile.Size = new System.Drawing.Size(35, 20);
            this.mnuFile.Text = "File";
            this.mnuFile.DropDownOpening += new System.EventHandler(this.mnuFile_DropDownOpening);
            // 
            // mnuFileNew
            // 
            this.mnuFileNew.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFileNewTemplate,
            this.mnuFileNewTest});
            this.mnuFileNew.Name = "mnuFileNew";
            this.mnuFileNew.Size = new System.Drawing.Size(141, 22);
            this.mnuFileNew.Text = "New";
            // 
            // mnuFileNewTemplate
            // 
            this.mnuFileNewTemplate.Name = "mnuFileNewTemplate";
            this.mnuFileNewTemplate.Size = new System.Drawing.Size(129, 22);
            this.mnuFileNewTemplate.Text = "Template";
            this.mnuFileNewTemplate.Click += new System.EventHandler(this.mnuFileNewTemplate_Click);
            // 
            // mnuFileNewTest
            // 
            this.mnuFileNewTest.Name = "mnuFileNewTest";
            this.mnuFileNewTest.Size = new System.Drawing.Size(129, 22);
            this.mnuFileNewTest.Text = "Test";
            this.mnuFileNewTest.Click += new System.EventHandler(this.mnuFileNewTest_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(138, 6);
            // 
            // mnuFileOpen
            // 
            this.mnuFileOpen.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFileOpenTemplate,
            this.mnuFileOpenTest,
            this.mnuFileOpenReport});
            this.mnuFileOpen.Name = "mnuFileOpen";
            this.mnuFileOpen.Size = new System.Drawing.Size(141, 22);
            this.mnuFileOpen.Text = "Open";
            this.mnuFileOpen.DropDownOpening += new System.EventHandler(this.mnuFileOpen_DropDownOpening);
            this.mnuFileOpen.Click += new System.EventHandler(this.mnuFileOpen_Click);
            // 
            // mnuFileOpenTemplate
            // 
            this.mnuFileOpenTemplate.Name = "mnuFileOpenTemplate";
            this.mnuFileOpenTemplate.Size = new System.Drawing.Size(129, 22);
            this.mnuFileOpenTemplate.Text = "Template";
            this.mnuFileOpenTemplate.Click += new System.EventHandler(this.mnuFileOpenTemplate_Click);
            // 
            // mnuFileOpenTest
            // 
            this.mnuFileOpenTest.Name = "mnuFileOpenTest";
            this.mnuFileOpenTest.Size = new System.Drawing.Size(129, 22);
            this.mnuFileOpenTest.Text = "Test";
            this.mnuFileOpenTest.Click += new System.EventHandler(this.mnuFileOpenTest_Click);
            // 
            // mnuFileOpenReport
            // 
            this.mnuFileOpenReport.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuReportAll,
            this.mnuReportErrors});
            this.mnuFileOpenReport.Name = "mnuFileOpenReport";
            this.mnuFileOpenReport.Size = new System.Drawing.Size(129, 22);
            this.mnuFileOpenReport.Text = "Report";
            this.mnuFileOpenReport.DropDownOpening += new System.EventHandler(this.mnuFileOpenReport_DropDownOpening);
            this.mnuFileOpenReport.Click += new System.EventHandler(this.mnuFileOpenReport_Click);
            // 
            // mnuReportAll
            // 
            this.mnuReportAll.Name = "mnuReportAll";
            this.mnuReportAll.Size = new System.Drawing.Size(150, 22);
            this.mnuReportAll.Text = "Report All";
            this.mnuReportAll.Click += new System.EventHandler(this.mnuReportAll_Click);
            // 
            // mnuReportErrors
            // 
            this.mnuReportErrors.Name = "mnuReportErrors";
            this.mnuReportErrors.Size = new System.Drawing.Size(150, 22);
            this.mnuReportErrors.Text = "Report Errors";
            this.mnuReportErrors.Click += new System.EventHandler(this.mnuReportErrors_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(138, 6);
            // 
            // mnuFileDelete
            // 
            this.mnuFileDelete.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFileDeleteTemplate,
            this.mnuFileDeleteTest});
            this.mnuFileDelete.Name = "mnuFileDelete";
            this.mnuFileDelete.Size = new System.Drawing.Size(141, 22);
            this.mnuFileDelete.Text = "Delete";
            // 
            // mnuFileDeleteTemplate
            // 
            this.mnuFileDeleteTemplate.Name = "mnuFileDeleteTemplate";
            this.mnuFileDeleteTemplate.Size = new System.Drawing.Size(129, 22);
            this.mnuFileDeleteTemplate.Text = "Template";
            this.mnuFileDeleteTemplate.Click += new System.EventHandler(this.mnuFileDeleteTemplate_Click);
            // 
            // mnuFileDeleteTest
            // 
            this.mnuFileDeleteTest.Name = "mnuFileDeleteTest";
            this.mnuFileDeleteTest.Size = new System.Drawing.Size(129, 22);
            this.mnuFileDeleteTest.Text = "Test";
            this.mnuFileDeleteTest.Click += new System.EventHandler(this.mnuFileDeleteTest_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(138, 6);
            // 
            // mnuPrint
            // 
            this.mnuPrint.Name = "mnuPrint";
            this.mnuPrint.Size = new System.Drawing.Size(141, 22);
            this.mnuPrint.Text = "Print...";
            this.mnuPrint.Click += new System.EventHandler(this.mnuPrint_Click);
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(138, 6);
            // 
            // mnuDataFolder
            // 
            this.mnuDataFolder.Name = "mnuDataFolder";
            this.mnuDataFolder.Size = new System.Drawing.Size(141, 22);
            this.mnuDataFolder.Text = "Data Folder";
            this.mnuDataFolder.Click += new System.EventHandler(this.mnuDataFolder_Click);
            // 
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(138, 6);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(141, 22);
            this.exitToolStripMenuItem.Text = "Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // testsToolStripMenuItem
            // 
            this.testsToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuJustPoll,
            this.mnuStopAll,
            this.mnuPollingStop});
            this.testsToolStripMenuItem.Name = "testsToolStripMenuItem";
            this.testsToolStripMenuItem.Size = new System.Drawing.Size(54, 20);
            this.testsToolStripMenuItem.Text = "Actions";
            // 
            // mnuJustPoll
            // 
            this.mnuJustPoll.Name = "mnuJustPoll";
            this.mnuJustPoll.Size = new System.Drawing.Size(152, 22);
            this.mnuJustPoll.Text = "Poll only";
            this.mnuJustPoll.Click += new System.EventHandler(this.mnuJustPoll_Click);
            // 
            // mnuStopAll
            // 
            this.mnuStopAll.Enabled = false;
            this.mnuStopAll.Name = "mnuStopAll";
            this.mnuStopAll.Size = new System.Drawing.Size(152, 22);
            this.mnuStopAll.Text = "Stop All";
            this.mnuStopAll.Visible = false;
            this.mnuStopAll.Click += new System.EventHandler(this.mnuStopAll_Click);
            // 
            // mnuPollingStop
            // 
            this.mnuPollingStop.Name = "mnuPollingStop";
            this.mnuPollingStop.Size = new System.Drawing.Size(152, 22);
            this.mnuPollingStop.Text = "Stop Polling";
            this.mnuPollingStop.Click += new System.EventHandler(this.mnuPollingStop_Click);
            // 
            // mnuControl
            // 
            this.mnuControl.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuIdentify,
            this.mnuReset,
            this.mnuInhibit,
            this.mnuReLight,
            this.mnuStartFunction,
            this.mnuStartDuration,
            this.mnuStopTest,
            this.mnuResetFunctionFlag,
            this.mnuResetDurationFlag});
            this.mnuControl.Enabled = false;
            this.mnuControl.Name = "mnuControl";
            this.mnuControl.Size = new System.Drawing.Size(40, 20);
            this.mnuControl.Text = "Help";
            this.mnuControl.Visible = false;
            this.mnuControl.Click += new System.EventHandler(this.controlToolStripMenuItem_Click);
            // 
            // mnuIdentify
            // 
            this.mnuIdentify.Name = "mnuIdentify";
            this.mnuIdentify.Size = new System.Drawing.Size(199, 22);
            this.mnuIdentify.Text = "Identify";
            // 
            // mnuReset
            // 
            this.mnuReset.Name = "mnuReset";
            this.mnuReset.Size = new System.Drawing.Size(199, 22);
            this.mnuReset.Text = "Reset";
            // 
            // mnuInhibit
            // 
            this.mnuInhibit.Name = "mnuInhibit";
            this.mnuInhibit.Size = new System.Drawing.Size(199, 22);
            this.mnuInhibit.Text = "Inhibit";
            // 
            // mnuReLight
            // 
            this.mnuReLight.Name = "mnuReLight";
            this.mnuReLight.Size = new System.Drawing.Size(199, 22);
            this.mnuReLight.Text = "Re-light/Rest inhibit";
            // 
            // mnuStartFunction
            // 
            this.mnuStartFunction.Name = "mnuStartFunction";
            this.mnuStartFunction.Size = new System.Drawing.Size(199, 22);
            this.mnuStartFunction.Text = "Start Function Test";
            // 
            // mnuStartDuration
            // 
            this.mnuStartDuration.Name = "mnuStartDuration";
            this.mnuStartDuration.Size = new System.Drawing.Size(199, 22);
            this.mnuStartDuration.Text = "Start Duration test";
            // 
            // mnuStopTest
            // 
            this.mnuStopTest.Name = "mnuStopTest";
            this.mnuStopTest.Size = new System.Drawing.Size(199, 22);
            this.mnuStopTest.Text = "Stop test";
            // 
            // mnuResetFunctionFlag
            // 
            this.mnuResetFunctionFlag.Name = "mnuResetFunctionFlag";
            this.mnuResetFunctionFlag.Size = new System.Drawing.Size(199, 22);
            this.mnuResetFunctionFlag.Text = "Reset function test flag";
            // 
            // mnuResetDurationFlag
            // 
            this.mnuResetDurationFlag.Name = "mnuResetDurationFlag";
            this.mnuResetDurationFlag.Size = new System.Drawing.Size(199, 22);
            this.mnuResetDurationFlag.Text = "Reset duration test flag";
            // 
            // mnuReportGeneral
            // 
            this.mnuReportGeneral.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.generalToolStripMenuItem,
            this.mnuReportTiming,
            this.mnuReportMode,
            this.featuresToolStripMenuItem,
            this.mnuReportFailure,
            this.mnuReportStatus});
            this.mnuReportGeneral.Enabled = false;
            this.mnuReportGeneral.Name = "mnuReportGeneral";
            this.mnuReportGeneral.Size = new System.Drawing.Size(52, 20);
            this.mnuReportGeneral.Text = "Report";
            this.mnuReportGeneral.Visible = false;
            // 
            // generalToolStripMenuItem
            // 
            this.generalToolStripMenuItem.Name = "generalToolStripMenuItem";
            this.generalToolStripMenuItem.Size = new System.Drawing.Size(171, 22);
            this.generalToolStripMenuItem.Text = "General";
            // 
            // mnuReportTiming
            // 
            this.mnuReportTiming.Name = "mnuReportTiming";
            this.mnuReportTiming.Size = new System.Drawing.Size(171, 22);
            this.mnuReportTiming.Text = "Test Timing";
            // 
            // mnuReportMode
            // 
            this.mnuReportMode.Name = "mnuReportMode";
            this.mnuReportMode.Size = new System.Drawing.Size(171, 22);
            this.mnuReportMode.Text = "Emergency Mode";
            // 
            // featuresToolStripMenuItem
            // 
            this.featuresToolStripMenuItem.Name = "featuresToolStripMenuItem";
            this.featuresToolStripMenuItem.Size = new System.Drawing.Size(171, 22);
            this.featuresToolStripMenuItem.Text = "Features";
            // 
            // mnuReportFailure
            // 
            this.mnuReportFailure.Name = "mnuReportFailure";
            this.mnuReportFailure.Size = new System.Drawing.Size(171, 22);
            this.mnuReportFailure.Text = "Failure status";
            // 
            // mnuReportStatus
            // 
            this.mnuReportStatus.Name = "mnuReportStatus";
            this.mnuReportStatus.Size = new System.Drawing.Size(171, 22);
            this.mnuReportStatus.Text = "Emergency status";
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.helpToolStripMenuItem1,
            this.toolStripSeparator6,
            this.mnuAbout});
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(40, 20);
            this.helpToolStripMenuItem.Text = "Help";
            // 
            // helpToolStripMenuItem1
            // 
            this.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1";
            this.helpToolStripMenuItem1.Size = new System.Drawing.Size(188, 22);
            this.helpToolStripMenuItem1.Text = "Help";
            this.helpToolStripMenuItem1.Click += new System.EventHandler(this.helpToolStripMenuItem1_Click);
            // 
            // toolStripSeparator6
            // 
            this.toolStripSeparator6.Name = "toolStripSeparator6";
            this.toolStripSeparator6.Size = new System.Drawing.Size(185, 6);
            // 
            // mnuAbout
            // 
            this.mnuAbout.Name = "mnuAbout";
            this.mnuAbout.Size = new System.Drawing.Size(188, 22);
            this.mnuAbout.Text = "About DCBMReporter";
            this.mnuAbout.Click += new System.EventHandler(this.mnuAbout_Click);
            // 
            // tmrStop
            // 
            this.tmrStop.Interval = 5000;
            this.tmrStop.Tick += new System.EventHandler(this.tmrStop_Tick);
            // 
            // statusBar
            // 
            this.statusBar.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.statusPosition,
            this.statusFileName});
            this.statusBar.Location = new System.Drawing.Point(0, 492);
            this.statusBar.Name = "statusBar";
            this.statusBar.Size = new System.Drawing.Size(1044, 22);
            this.statusBar.TabIndex = 6;
            // 
            // statusPosition
            // 
            this.statusPosition.AutoSize = false;
            this.statusPosition.Name = "statusPosition";
            this.statusPosition.Size = new System.Drawing.Size(100, 17);
            this.statusPosition.Text = "Idle";
            // 
            // statusFileName
            // 
            this.statusFileName.AutoSize = false;
            this.statusFileName.Name = "statusFileName";
            this.statusFileName.Size = new System.Drawing.Size(300, 17);
            // 
            // tmrWatchDog
            // 
            this.tmrWatchDog.Enabled = true;
            this.tmrWatchDog.Interval = 30000;
            this.tmrWatchDog.Tick += new System.EventHandler(this.tmrWatchDog_Tick);
            // 
            // lvwDevices
            // 
            this.lvwDevices.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lvwDevices.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeader1,
            this.columnHeader2,
            this.columnHeader3,
            this.columnHeader4,
            this.columnHeader5,
            this.columnHeader6,
            this.columnHeader7,
            this.columnHeader8,
            this.columnHeader9,
            this.columnHeader10,
            this.columnHeader11,
            this.columnHeader12});
            this.lvwDevices.FitToPage = false;
            this.lvwDevices.FullRowSelect = true;
            this.lvwDevices.Location = new System.Drawing.Point(3, 25);
            this.lvwDevices.Name = "lvwDevices";
            this.lvwDevices.Size = new System.Drawing.Size(1039, 464);
            this.lvwDevices.TabIndex = 5;
            this.lvwDevices.Title = "";
            this.lvwDevices.UseCompatibleStateImageBehavior = false;
            this.lvwDevices.View = System.Windows.Forms.View.Details;
            this.lvwDevices.Click += new System.EventHandler(this.lvwDevices_Click);
            this.lvwDevices.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lvwDevices_MouseDown);
            // 
            // columnHeader1
            // 
            this.columnHeader1.Text = "Site Code";
            this.columnHeader1.Width = 69;
            // 
            // columnHeader2
            // 
            this.columnHeader2.Text = "ControllerID";
            this.columnHeader2.Width = 74;
            // 
            // columnHeader3
            // 
            this.columnHeader3.Text = "DB";
            // 
            // columnHeader4
            // 
            this.columnHeader4.Text = "Level";
            // 
            // columnHeader5
            // 
            this.columnHeader5.Text = "DALI";
            // 
            // columnHeader6
            // 
            this.columnHeader6.Text = "Device Code";
            this.columnHeader6.Width = 86;
            // 
            // columnHeader7
            // 
            this.columnHeader7.Text = "Device Type";
            this.columnHeader7.Width = 79;
            // 
            // columnHeader8
            // 
            this.columnHeader8.Text = "Luminaire";
            this.columnHeader8.Width = 92;
            // 
            // columnHeader9
            // 
            this.columnHeader9.Text = "Location";
            this.columnHeader9.Width = 159;
            // 
            // columnHeader10
            // 
            this.columnHeader10.Text = "Date";
            this.columnHeader10.Width = 145;
            // 
            // columnHeader11
            // 
            this.columnHeader11.Text = "Condition";
            // 
            // columnHeader12
            // 
            this.columnHeader12.Text = "Status";
            this.columnHeader12.Width = 249;
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1044, 514);
            this.Controls.Add(this.statusBar);
            this.Controls.Add(this.lvwDevices);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmMain";
            this.Text = "DALI Status report";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMain_FormClosing);
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.statusBar.ResumeLayout(false);
            this.statusBar.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem mnuFile;
        private System.Windows.Forms.ToolStripMenuItem mnuPrint;
        private System.Windows.Forms.ToolStripMenuItem testsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuControl;
        private System.Windows.Forms.ToolStripMenuItem mnuIdentify;
        private System.Windows.Forms.ToolStripMenuItem mnuReset;
        private System.Windows.Forms.ToolStripMenuItem mnuInhibit;
        private System.Windows.Forms.ToolStripMenuItem mnuReLight;
        private System.Windows.Forms.ToolStripMenuItem mnuStartFunction;
        private System.Windows.Forms.ToolStripMenuItem mnuStartDuration;
        private System.Windows.Forms.ToolStripMenuItem mnuStopTest;
        private System.Windows.Forms.ToolStripMenuItem mnuResetFunctionFlag;
        private System.Windows.Forms.ToolStripMenuItem mnuResetDurationFlag;
        private System.Windows.Forms.ToolStripMenuItem mnuReportGeneral;
        private System.Windows.Forms.ToolStripMenuItem generalToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuReportTiming;
        private System.Windows.Forms.ToolStripMenuItem mnuReportMode;
        private System.Windows.Forms.ToolStripMenuItem featuresToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuReportFailure;
        private System.Windows.Forms.ToolStripMenuItem mnuReportStatus;
        private System.Windows.Forms.ToolStripMenuItem mnuJustPoll;
        private System.Windows.Forms.Timer tmrStop;
        private System.Windows.Forms.ToolStripMenuItem mnuStopAll;
        private PrintableListView.listviewprinter lvwDevices;
        private System.Windows.Forms.ToolStripMenuItem mnuDataFolder;
        private System.Windows.Forms.StatusStrip statusBar;
        private System.Windows.Forms.ToolStripStatusLabel statusFileName;
        private System.Windows.Forms.Timer tmrWatchDog;
        private System.Windows.Forms.ColumnHeader columnHeader1;
        private System.Windows.Forms.ColumnHeader columnHeader2;
        private System.Windows.Forms.ColumnHeader columnHeader3;
        private System.Windows.Forms.ColumnHeader columnHeader4;
        private System.Windows.Forms.ColumnHeader columnHeader5;
        private System.Windows.Forms.ColumnHeader columnHeader6;
        private System.Windows.Forms.ColumnHeader columnHeader7;
        private System.Windows.Forms.ColumnHeader columnHeader8;
        private System.Windows.Forms.ColumnHeader columnHeader9;
        private System.Windows.Forms.ColumnHeader columnHeader10;
        private System.Windows.Forms.ColumnHeader columnHeader11;
        private System.Windows.Forms.ColumnHeader columnHeader12;
        private System.Windows.Forms.ToolStripStatusLabel statusPosition;
        private System.Windows.Forms.ToolStripMenuItem mnuPollingStop;
        private System.Windows.Forms.ToolStripMenuItem mnuFileOpen;
        private System.Windows.Forms.ToolStripMenuItem mnuFileOpenTemplate;
        private System.Windows.Forms.ToolStripMenuItem mnuFileOpenTest;
        private System.Windows.Forms.ToolStripMenuItem mnuFileOpenReport;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem mnuFileNew;
        private System.Windows.Forms.ToolStripMenuItem mnuFileNewTemplate;
        private System.Windows.Forms.ToolStripMenuItem mnuFileNewTest;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripMenuItem mnuFileDelete;
        private System.Windows.Forms.ToolStripMenuItem mnuFileDeleteTemplate;
        private System.Windows.Forms.ToolStripMenuItem mnuFileDeleteTest;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem mnuReportAll;
        private System.Windows.Forms.ToolStripMenuItem mnuReportErrors;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator6;
        private System.Windows.Forms.ToolStripMenuItem mnuAbout;
    }
}
