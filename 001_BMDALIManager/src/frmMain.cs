/*
 * Finds DALI controllers on the local network over UDP, lists them, and sends them settings and
 * commands. A search broadcasts a query to GroupAddress on GroupPort. StartListener binds listener
 * to that same port and starts m_PollThread, which runs Listen and Receive until no datagram
 * arrives within the timeout. ParseWhoAreYou decodes each accepted reply into a ListViewItem whose
 * subitems follow the VIEW_ constants, and AddToListview moves it onto the UI thread. Clicking a
 * row runs PrimeDetails, which fills the edit panel and stores _SelectedIP; UpdateDetails packs
 * the panel back into one update message, while other commands are fixed ASCII strings sent by one
 * of the two Send overloads.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Threading;
using System.Net.Sockets;
using System.Net;

namespace BMDALI_Manager
{
	/// <summary>
	/// Summary description for frmMain.
	/// </summary> 
	public class frmMain : System.Windows.Forms.Form
	{
        #region Class Members

        /// <summary>
        /// Receive endpoint for search replies: any local interface, on GroupPort. GroupPort is
        /// static, so it already holds 1235 when this instance initializer runs.
        /// </summary>
        private IPEndPoint listenerIP = new IPEndPoint(IPAddress.Any,GroupPort);

	    /// <summary>
	    /// Subitem indexes of a list row. They must stay in the order in which ParseWhoAreYou adds
	    /// subitems and match the column order of lvModules, because PrimeDetails, OpenUrl and the
	    /// double-click handler read cells by these numbers. Index 0 is the item text itself.
	    /// </summary>
	    const int VIEW_MODEL = 0;
	    const int VIEW_VERSION = 1;
	    const int VIEW_MODE = 2;
	    const int VIEW_MAC = 3;
	    const int VIEW_IP = 4;
	    const int VIEW_MASK = 5;
	    const int VIEW_PORT = 6;
	    const int VIEW_SITECODE = 7;
	    const int VIEW_PANEL = 8;
	    const int VIEW_DESCRIPTION = 9;
	    const int VIEW_LOCATION = 10;
	    const int VIEW_LEVEL = 11;
	    const int VIEW_LOOPA = 12;
	    const int VIEW_LOOPB = 13;
	    const int VIEW_TRACE = 14;
	    const int VIEW_STATUS = 15;
        const int VIEW_GATEWAY = 16;
        const int VIEW_UDP = 17;
        const int VIEW_DELAY = 18;
        const int VIEW_DATA_TARGET = 19;
        const int VIEW_NVDELAY = 20;

		private System.ComponentModel.IContainer components;
        /// <summary>
        /// Unicast target of UpdateDetails when broadcast update is off. It is taken from MakeIP as
        /// the last step of PrimeDetails.
        /// </summary>
        private string _SelectedIP = string.Empty;

        /// <summary>
        /// Thread running Listen for the current search. StartListener replaces it on every search
        /// and Dispose aborts it.
        /// </summary>
        public System.Threading.Thread m_PollThread;
        /// <summary>
        /// Socket of the current search. StartListener replaces it on every search and Dispose
        /// closes it.
        /// </summary>
        public UdpClient listener;

        /// <summary>
        /// Receive timeout in milliseconds, applied to each Receive call. StartListener overwrites
        /// the 8000 default with the ListenTimeOut setting, so this bounds how long a search keeps
        /// listening after its last reply.
        /// </summary>
        private int m_ListenTimeOut = 8000;

        /// <summary>
        /// Destination of every broadcast Send, parsed once from the BroadcastAddress setting when
        /// the class is first used. A value that does not parse makes the type initializer throw.
        /// </summary>
        private static IPAddress GroupAddress = IPAddress.Parse(new BMDALI_Manager.Properties.Settings().BroadcastAddress);
        /// <summary>
        /// Port that commands are sent to and that listener binds, so the listener sees only
        /// replies sent to this same port.
        /// </summary>
        private static int GroupPort = 1235;

        int m_ChallangeDiff;

        /// <summary>
        /// One row per reply from the current search. The row's Tag holds the MAC text, and its
        /// subitems are read by VIEW_ index.
        /// </summary>
        private System.Windows.Forms.ListView lvModules;
        private System.Windows.Forms.ImageList imlLights;
        private System.Windows.Forms.Panel pnlController;
        private System.Windows.Forms.TextBox txtMask4;
        private System.Windows.Forms.TextBox txtMask3;
        private System.Windows.Forms.TextBox txtMask2;
        private System.Windows.Forms.TextBox txtIP4;
        private System.Windows.Forms.TextBox txtIP3;
        private System.Windows.Forms.TextBox txtLocation;
        private System.Windows.Forms.TextBox txtIP2;
        private System.Windows.Forms.TextBox txtPort;
        private System.Windows.Forms.TextBox txtLoopB;
        private System.Windows.Forms.TextBox txtLoopA;
        private System.Windows.Forms.TextBox txtSiteCode;
        private System.Windows.Forms.TextBox txtType;
        private System.Windows.Forms.TextBox txtDescription;
        private System.Windows.Forms.TextBox txtMask1;
        private System.Windows.Forms.TextBox txtIP1;
        private System.Windows.Forms.TextBox txtMAC;
        private System.Windows.Forms.TextBox txtPanelID;
        private System.Windows.Forms.Label lblLocation;
        private System.Windows.Forms.Label lblPort;
        private System.Windows.Forms.Label lblLoopB;
        private System.Windows.Forms.Label lblLoopA;
        private System.Windows.Forms.Label lblSiteCode;
        private System.Windows.Forms.Button cmdOff;
        private System.Windows.Forms.Label lblType;
        private System.Windows.Forms.Label lblDescription;
        private System.Windows.Forms.Label lblMask;
        private System.Windows.Forms.Label lblIP;
        private System.Windows.Forms.Label lblMAC;
        private System.Windows.Forms.Label lblID;
        private System.Windows.Forms.Button cmdLoopA;
        private System.Windows.Forms.Button cmdUpdate;
        private System.Windows.Forms.Button cmdLoopB;
        private System.Windows.Forms.ToolBar toolBar;
        private System.Windows.Forms.ToolBarButton tbbSearch;
        private System.Windows.Forms.ToolBarButton tbbMonitor;
        private System.Windows.Forms.ContextMenu mnuSearch;
        private System.Windows.Forms.MenuItem mnuSearchAll;
        private System.Windows.Forms.MenuItem mnuSearchAlarms;
        private System.Windows.Forms.MenuItem mnuSearchOK;
        private System.Windows.Forms.ToolBarButton tbbMaintenance;
        private System.Windows.Forms.ContextMenu mnuController;
        private System.Windows.Forms.MenuItem mnuLoopA;
        private System.Windows.Forms.MenuItem mnuLoopB;
        private System.Windows.Forms.MenuItem mnuOff;
        private System.Windows.Forms.MenuItem mnuBreak;
        private System.Windows.Forms.MenuItem mnuStatus;
        private System.Windows.Forms.ColumnHeader colType;
        private System.Windows.Forms.ColumnHeader colMac;
        private System.Windows.Forms.ColumnHeader colIP;
        private System.Windows.Forms.ColumnHeader colMask;
        private System.Windows.Forms.ColumnHeader colPort;
        private System.Windows.Forms.ColumnHeader colSiteCode;
        private System.Windows.Forms.ColumnHeader colPanel;
        private System.Windows.Forms.ColumnHeader colDescription;
        private System.Windows.Forms.ColumnHeader colLocation;
        private System.Windows.Forms.ColumnHeader colLoopA;
        private System.Windows.Forms.ColumnHeader colLoopB;
        private System.Windows.Forms.ImageList imlIcons;
        private System.Windows.Forms.ColumnHeader colStatus;
        private System.Windows.Forms.RadioButton optStop;
        private System.Windows.Forms.RadioButton optRun;
        private System.Windows.Forms.Label lblMode;
        private System.Windows.Forms.ContextMenu mnuTrace;
        private System.Windows.Forms.MenuItem mnuAllTraceON;
        private System.Windows.Forms.MenuItem mnuAllTraceOff;
        private System.Windows.Forms.MenuItem mnuTraceOn;
        private System.Windows.Forms.MenuItem mnuTraceOff;
        private System.Windows.Forms.ColumnHeader colVersion;
        private System.Windows.Forms.ColumnHeader colMode;
        private System.Windows.Forms.ColumnHeader colTrace;
        private System.Windows.Forms.ComboBox cboTrace;
        private System.Windows.Forms.Label lblTrace;
        private System.Windows.Forms.MenuItem mnuBreak2;
        private System.Windows.Forms.MenuItem mnuMode;
        private System.Windows.Forms.MenuItem mnuModeRun;
        private System.Windows.Forms.MenuItem mnuModeStop;
        private System.Windows.Forms.MenuItem mnuUDPTrace;
        private System.Windows.Forms.MenuItem mnuUDPTraceOn;
        private System.Windows.Forms.MenuItem mnuUDPTraceOff;
        private System.Windows.Forms.Button cmdStatus;
        private System.Windows.Forms.ToolBarButton tbbUpgrade;
        private System.Windows.Forms.MenuItem menuItem1;
        private System.Windows.Forms.MenuItem mnuSettings;
        private System.Windows.Forms.Label lblLevel;
        private System.Windows.Forms.ColumnHeader colLevel;
        /// <summary>
        /// Ranges from -20 to 234. UpdateDetails adds 20 to get the level byte, and ParseWhoAreYou
        /// subtracts 20 from the byte it receives.
        /// </summary>
        private System.Windows.Forms.NumericUpDown nudLevel;
        private System.Windows.Forms.MenuItem mnuSearchLevel;
        private System.Windows.Forms.Button cmdPrime;
        private System.Windows.Forms.Button cmdVersion;
        private System.Windows.Forms.ToolBarButton tbbStatus;
        private System.Windows.Forms.HelpProvider helpProvider1;
        private System.Windows.Forms.ToolBarButton tbHelp;
        private TransBox.TransBox transBox1;
        private System.Windows.Forms.TextBox txtGateway4;
        private System.Windows.Forms.TextBox txtGateway3;
        private System.Windows.Forms.TextBox txtGateway2;
        private System.Windows.Forms.TextBox txtGateway1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        /// <summary>
        /// Indexes 0, 1 and 2 map to UDP control values 0x00, 0x01 and 0x09 in UpdateDetails, and
        /// PrimeDetails maps them back.
        /// </summary>
        private System.Windows.Forms.ComboBox cboUDP;
        private System.Windows.Forms.ColumnHeader colGateway;
        private System.Windows.Forms.ColumnHeader colUDP;
        private System.Windows.Forms.ContextMenu mnuEdit;
        private System.Windows.Forms.MenuItem mnuEditBMUpdate;
        /// <summary>
        /// Range is 10 to 255, set in the designer. The value is sent as the ECD delay byte.
        /// </summary>
        private System.Windows.Forms.NumericUpDown numDelay;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.ColumnHeader colDelay;
        private System.Windows.Forms.CheckBox chkProfileStart;
        private System.Windows.Forms.TextBox txtDataAddress4;
        private System.Windows.Forms.TextBox txtDataAddress3;
        private System.Windows.Forms.TextBox txtDataAddress2;
        private System.Windows.Forms.TextBox txtDataAddress1;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.ColumnHeader colDataTarget;
        private System.Windows.Forms.MenuItem mnuSearchAddress;
        private System.Windows.Forms.CheckBox chkNVRefresh;
        private System.Windows.Forms.NumericUpDown numNVDelay;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.ColumnHeader colNVDelay;
        /// <summary>
        /// When checked, UpdateDetails and Send(message, address) both go to GroupAddress instead
        /// of one controller. The state is saved as the BroadcastSearch setting.
        /// </summary>
        private System.Windows.Forms.CheckBox chkBroadcastUpdate;
        private System.Windows.Forms.Label label7;
        /// <summary>
        /// Indexes 0, 1 and 2 map to bits 0x00, 0x20 and 0x60 of the UDP control byte.
        /// </summary>
        private System.Windows.Forms.ComboBox cboSelectorDefault;
        private System.Windows.Forms.Label label6;
        /// <summary>
        /// Index 1 sets bit 0x10 of the UDP control byte.
        /// </summary>
        private System.Windows.Forms.ComboBox cboPowerRestore;

        #endregion Class Members

        #region Form Events

        /// <summary>
        /// Builds the controls, then restores the broadcast-update choice from settings.
        /// </summary>
        public frmMain()
		{
			InitializeComponent();

            BMDALI_Manager.Properties.Settings AppSettings = new BMDALI_Manager.Properties.Settings();

            // Setting Checked from code does not raise Click, so this value is not written back
            // through chkBroadcastUpdate_Click.
            this.chkBroadcastUpdate.Checked = AppSettings.BroadcastSearch;


            // The command buttons are enabled whether or not a row is selected. Each handler
            // checks its own inputs, such as MAC length, panel ID or address validation, before it
            // sends.
            try
            {
                this.cmdUpdate.Enabled = true;
                this.cmdLoopA.Enabled = true;
                this.cmdLoopB.Enabled = true;
                this.cmdOff.Enabled = true;
                this.cmdUpdate.Enabled = true;
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc.Message);
            }

            lvModules.FullRowSelect = true;
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
            // Aborting m_PollThread and closing listener happen after base.Dispose. When no search
            // has run, both are null, the first call throws, and the catch swallows it.
            try
            {
                if (disposing)
                {
                    if (components != null)
                    {
                        components.Dispose();
                    }
                }
                base.Dispose(disposing);
                m_PollThread.Abort();
                listener.Close();
            }
            catch (Exception) { }
		}


		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.imlLights = new System.Windows.Forms.ImageList(this.components);
            this.lvModules = new System.Windows.Forms.ListView();
            this.colType = new System.Windows.Forms.ColumnHeader();
            this.colVersion = new System.Windows.Forms.ColumnHeader();
            this.colMode = new System.Windows.Forms.ColumnHeader();
            this.colMac = new System.Windows.Forms.ColumnHeader();
            this.colIP = new System.Windows.Forms.ColumnHeader();
            this.colMask = new System.Windows.Forms.ColumnHeader();
            this.colPort = new System.Windows.Forms.ColumnHeader();
            this.colSiteCode = new System.Windows.Forms.ColumnHeader();
            this.colPanel = new System.Windows.Forms.ColumnHeader();
            this.colDescription = new System.Windows.Forms.ColumnHeader();
            this.colLocation = new System.Windows.Forms.ColumnHeader();
            this.colLevel = new System.Windows.Forms.ColumnHeader();
            this.colLoopA = new System.Windows.Forms.ColumnHeader();
            this.colLoopB = new System.Windows.Forms.ColumnHeader();
            this.colTrace = new System.Windows.Forms.ColumnHeader();
            this.colStatus = new System.Windows.Forms.ColumnHeader();
            this.colGateway = new System.Windows.Forms.ColumnHeader();
            this.colUDP = new System.Windows.Forms.ColumnHeader();
            this.colDelay = new System.Windows.Forms.ColumnHeader();
            this.colDataTarget = new System.Windows.Forms.ColumnHeader();
            this.colNVDelay = new System.Windows.Forms.ColumnHeader();
            this.mnuController = new System.Windows.Forms.ContextMenu();
            this.mnuStatus = new System.Windows.Forms.MenuItem();
            this.mnuBreak = new System.Windows.Forms.MenuItem();
            this.mnuLoopA = new System.Windows.Forms.MenuItem();
            this.mnuLoopB = new System.Windows.Forms.MenuItem();
            this.mnuOff = new System.Windows.Forms.MenuItem();
            this.mnuBreak2 = new System.Windows.Forms.MenuItem();
            this.mnuMode = new System.Windows.Forms.MenuItem();
            this.mnuModeRun = new System.Windows.Forms.MenuItem();
            this.mnuModeStop = new System.Windows.Forms.MenuItem();
            this.mnuUDPTrace = new System.Windows.Forms.MenuItem();
            this.mnuUDPTraceOn = new System.Windows.Forms.MenuItem();
            this.mnuUDPTraceOff = new System.Windows.Forms.MenuItem();
            this.menuItem1 = new System.Windows.Forms.MenuItem();
            this.mnuSettings = new System.Windows.Forms.MenuItem();
            this.pnlController = new System.Windows.Forms.Panel();
            this.chkBroadcastUpdate = new System.Windows.Forms.CheckBox();
            this.chkNVRefresh = new System.Windows.Forms.CheckBox();
            this.numNVDelay = new System.Windows.Forms.NumericUpDown();
            this.label5 = new System.Windows.Forms.Label();
            this.txtDataAddress4 = new System.Windows.Forms.TextBox();
            this.txtDataAddress3 = new System.Windows.Forms.TextBox();
            this.txtDataAddress2 = new System.Windows.Forms.TextBox();
            this.txtDataAddress1 = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.chkProfileStart = new System.Windows.Forms.CheckBox();
            this.numDelay = new System.Windows.Forms.NumericUpDown();
            this.label3 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.cboUDP = new System.Windows.Forms.ComboBox();
            this.txtGateway4 = new System.Windows.Forms.TextBox();
            this.txtGateway3 = new System.Windows.Forms.TextBox();
            this.txtGateway2 = new System.Windows.Forms.TextBox();
            this.txtGateway1 = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.cmdVersion = new System.Windows.Forms.Button();
            this.cmdPrime = new System.Windows.Forms.Button();
            this.nudLevel = new System.Windows.Forms.NumericUpDown();
            this.lblLevel = new System.Windows.Forms.Label();
            this.lblTrace = new System.Windows.Forms.Label();
            this.cboTrace = new System.Windows.Forms.ComboBox();
            this.lblMode = new System.Windows.Forms.Label();
            this.optRun = new System.Windows.Forms.RadioButton();
            this.optStop = new System.Windows.Forms.RadioButton();
            this.cmdLoopB = new System.Windows.Forms.Button();
            this.cmdStatus = new System.Windows.Forms.Button();
            this.txtMask4 = new System.Windows.Forms.TextBox();
            this.txtMask3 = new System.Windows.Forms.TextBox();
            this.txtMask2 = new System.Windows.Forms.TextBox();
            this.txtIP4 = new System.Windows.Forms.TextBox();
            this.txtIP3 = new System.Windows.Forms.TextBox();
            this.txtLocation = new System.Windows.Forms.TextBox();
            this.txtIP2 = new System.Windows.Forms.TextBox();
            this.txtPort = new System.Windows.Forms.TextBox();
            this.txtLoopB = new System.Windows.Forms.TextBox();
            this.txtLoopA = new System.Windows.Forms.TextBox();
            this.txtSiteCode = new System.Windows.Forms.TextBox();
            this.txtType = new System.Windows.Forms.TextBox();
            this.txtDescription = new System.Windows.Forms.TextBox();
            this.txtMask1 = new System.Windows.Forms.TextBox();
            this.txtIP1 = new System.Windows.Forms.TextBox();
            this.txtMAC = new System.Windows.Forms.TextBox();
            this.txtPanelID = new System.Windows.Forms.TextBox();
            this.lblLocation = new System.Windows.Forms.Label();
            this.lblPort = new System.Windows.Forms.Label();
            this.lblLoopB = new System.Windows.Forms.Label();
            this.lblLoopA = new System.Windows.Forms.Label();
            this.lblSiteCode = new System.Windows.Forms.Label();
            this.cmdOff = new System.Windows.Forms.Button();
            this.cmdLoopA = new System.Windows.Forms.Button();
            this.cmdUpdate = new System.Windows.Forms.Button();
            this.lblType = new System.Windows.Forms.Label();
            this.lblDescription = new System.Windows.Forms.Label();
            this.lblMask = new System.Windows.Forms.Label();
            this.lblIP = new System.Windows.Forms.Label();
            this.lblMAC = new System.Windows.Forms.Label();
            this.lblID = new System.Windows.Forms.Label();
            this.toolBar = new System.Windows.Forms.ToolBar();
            this.tbbSearch = new System.Windows.Forms.ToolBarButton();
            this.mnuSearch = new System.Windows.Forms.ContextMenu();
            this.mnuSearchAll = new System.Windows.Forms.MenuItem();
            this.mnuSearchAlarms = new System.Windows.Forms.MenuItem();
            this.mnuSearchOK = new System.Windows.Forms.MenuItem();
            this.mnuSearchLevel = new System.Windows.Forms.MenuItem();
            this.mnuSearchAddress = new System.Windows.Forms.MenuItem();
            this.tbbStatus = new System.Windows.Forms.ToolBarButton();
            this.tbbMonitor = new System.Windows.Forms.ToolBarButton();
            this.mnuTrace = new System.Windows.Forms.ContextMenu();
            this.mnuAllTraceON = new System.Windows.Forms.MenuItem();
            this.mnuAllTraceOff = new System.Windows.Forms.MenuItem();
            this.mnuTraceOn = new System.Windows.Forms.MenuItem();
            this.mnuTraceOff = new System.Windows.Forms.MenuItem();
            this.tbbUpgrade = new System.Windows.Forms.ToolBarButton();
            this.mnuEdit = new System.Windows.Forms.ContextMenu();
            this.mnuEditBMUpdate = new System.Windows.Forms.MenuItem();
            this.tbbMaintenance = new System.Windows.Forms.ToolBarButton();
            this.tbHelp = new System.Windows.Forms.ToolBarButton();
            this.imlIcons = new System.Windows.Forms.ImageList(this.components);
            this.helpProvider1 = new System.Windows.Forms.HelpProvider();
            this.transBox1 = new TransBox.TransBox();
            this.label6 = new System.Windows.Forms.Label();
            this.cboPowerRestore = new System.Windows.Forms.ComboBox();
            this.label7 = new System.Windows.Forms.Label();
            this.cboSelectorDefault = new System.Windows.Forms.ComboBox();
            this.pnlController.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numNVDelay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numDelay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudLevel)).BeginInit();
            this.SuspendLayout();
            // 
            // imlLights
            // 
            this.imlLights.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imlLights.ImageStream")));
            this.imlLights.TransparentColor = System.Drawing.Color.White;
            this.imlLights.Images.SetKeyName(0, "");
            this.imlLights.Images.SetKeyName(1, "");
            this.imlLights.Images.SetKeyName(2, "");
            this.imlLights.Images.SetKeyName(3, "");
            this.imlLights.Images.SetKeyName(4, "");
            this.imlLights.Images.SetKeyName(5, "HelpFile.bmp");
            // 
            // lvModules
            // 
            this.lvModules.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lvModules.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colType,
            this.colVersion,
            this.colMode,
            this.colMac,
            this.colIP,
            this.colMask,
            this.colPort,
            this.colSiteCode,
            this.colPanel,
            this.colDescription,
            this.colLocation,
            this.colLevel,
            this.colLoopA,
            this.colLoopB,
            this.colTrace,
            this.colStatus,
            this.colGateway,
            this.colUDP,
            this.colDelay,
            this.colDataTarget,
            this.colNVDelay});
            this.lvModules.ContextMenu = this.mnuController;
            this.lvModules.FullRowSelect = true;
            this.lvModules.Location = new System.Drawing.Point(0, 48);
            this.lvModules.MultiSelect = false;
            this.lvModules.Name = "lvModules";
            this.lvModules.Size = new System.Drawing.Size(871, 185);
            this.lvModules.TabIndex = 37;
            this.lvModules.UseCompatibleStateImageBehavior = false;
            this.lvModules.View = System.Windows.Forms.View.Details;
            this.lvModules.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.lvModules_ColumnClick);
            this.lvModules.SelectedIndexChanged += new System.EventHandler(this.lvModules_SelectedIndexChanged);
            this.lvModules.Click += new System.EventHandler(this.lvModules_Click);
            this.lvModules.DoubleClick += new System.EventHandler(this.lvModules_DoubleClick);
            // 
            // colType
            // 
            this.colType.Text = "Model";
            this.colType.Width = 80;
            // 
            // colVersion
            // 
            this.colVersion.Text = "Version";
            // 
            // colMode
            // 
            this.colMode.Text = "Mode";
            this.colMode.Width = 40;
            // 
            // colMac
            // 
            this.colMac.Text = "MAC Address";
            this.colMac.Width = 90;
            // 
            // colIP
            // 
            this.colIP.Text = "IP Address";
            this.colIP.Width = 94;
            // 
            // colMask
            // 
            this.colMask.Text = "Subnet Mask";
            this.colMask.Width = 94;
            // 
            // colPort
            // 
            this.colPort.Text = "Port";
            this.colPort.Width = 40;
            // 
            // colSiteCode
            // 
            this.colSiteCode.Text = "Site Code";
            // 
            // colPanel
            // 
            this.colPanel.Text = "ID";
            this.colPanel.Width = 40;
            // 
            // colDescription
            // 
            this.colDescription.Text = "Description";
            this.colDescription.Width = 80;
            // 
            // colLocation
            // 
            this.colLocation.Text = "Location";
            // 
            // colLevel
            // 
            this.colLevel.Text = "Level";
            this.colLevel.Width = 40;
            // 
            // colLoopA
            // 
            this.colLoopA.Text = "DALI A";
            // 
            // colLoopB
            // 
            this.colLoopB.Text = "DALI B";
            // 
            // colTrace
            // 
            this.colTrace.Text = "Trace";
            this.colTrace.Width = 40;
            // 
            // colStatus
            // 
            this.colStatus.Text = "Status";
            // 
            // colGateway
            // 
            this.colGateway.Text = "Gateway";
            // 
            // colUDP
            // 
            this.colUDP.Text = "UDP";
            // 
            // colDelay
            // 
            this.colDelay.Text = "Delay";
            // 
            // colDataTarget
            // 
            this.colDataTarget.Text = "Data Target";
            // 
            // colNVDelay
            // 
            this.colNVDelay.Text = "NV Delay";
            // 
            // mnuController
            // 
            this.mnuController.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuStatus,
            this.mnuBreak,
            this.mnuLoopA,
            this.mnuLoopB,
            this.mnuOff,
            this.mnuBreak2,
            this.mnuMode,
            this.mnuUDPTrace,
            this.menuItem1,
            this.mnuSettings});
            this.mnuController.Popup += new System.EventHandler(this.mnuController_Popup);
            // 
            // mnuStatus
            // 
            this.mnuStatus.Index = 0;
            this.mnuStatus.Text = "View Status";
            this.mnuStatus.Click += new System.EventHandler(this.mnuStatus_Click);
            // 
            // mnuBreak
            // 
            this.mnuBreak.Index = 1;
            this.mnuBreak.Text = "-";
            // 
            // mnuLoopA
            // 
            this.mnuLoopA.Index = 2;
            this.mnuLoopA.Text = "DALI A ON";
            this.mnuLoopA.Click += new System.EventHandler(this.mnuLoopA_Click);
            // 
            // mnuLoopB
            // 
            this.mnuLoopB.Index = 3;
            this.mnuLoopB.Text = "DALI B ON";
            this.mnuLoopB.Click += new System.EventHandler(this.mnuLoopB_Click);
            // 
            // mnuOff
            // 
            this.mnuOff.Index = 4;
            this.mnuOff.Text = "All OFF";
            this.mnuOff.Click += new System.EventHandler(this.mnuOff_Click);
            // 
            // mnuBreak2
            // 
            this.mnuBreak2.Index = 5;
            this.mnuBreak2.Text = "-";
            // 
            // mnuMode
            // 
            this.mnuMode.Index = 6;
            this.mnuMode.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuModeRun,
            this.mnuModeStop});
            this.mnuMode.Text = "Mode";
            // 
            // mnuModeRun
            // 
            this.mnuModeRun.Index = 0;
            this.mnuModeRun.Text = "Run";
            this.mnuModeRun.Click += new System.EventHandler(this.mnuModeRun_Click);
            // 
            // mnuModeStop
            // 
            this.mnuModeStop.Index = 1;
            this.mnuModeStop.Text = "Stop";
            this.mnuModeStop.Click += new System.EventHandler(this.mnuModeStop_Click);
            // 
            // mnuUDPTrace
            // 
            this.mnuUDPTrace.Index = 7;
            this.mnuUDPTrace.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuUDPTraceOn,
            this.mnuUDPTraceOff});
            this.mnuUDPTrace.Text = "Trace";
            // 
            // mnuUDPTraceOn
            // 
            this.mnuUDPTraceOn.Index = 0;
            this.mnuUDPTraceOn.Text = "Trace ON";
            this.mnuUDPTraceOn.Click += new System.EventHandler(this.mnuUDPTraceOn_Click);
            // 
            // mnuUDPTraceOff
            // 
            this.mnuUDPTraceOff.Index = 1;
            this.mnuUDPTraceOff.Text = "Trace OFF";
            this.mnuUDPTraceOff.Click += new System.EventHandler(this.mnuUDPTraceOff_Click);
            // 
            // menuItem1
            // 
            this.menuItem1.Index = 8;
            this.menuItem1.Text = "-";
            // 
            // mnuSettings
            // 
            this.mnuSettings.Index = 9;
            this.mnuSettings.Text = "Edit Settings";
            this.mnuSettings.Click += new System.EventHandler(this.mnuSettings_Click);
            // 
            // pnlController
            // 
            this.pnlController.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.pnlController.Controls.Add(this.label7);
            this.pnlController.Controls.Add(this.cboSelectorDefault);
            this.pnlController.Controls.Add(this.label6);
            this.pnlController.Controls.Add(this.cboPowerRestore);
            this.pnlController.Controls.Add(this.chkBroadcastUpdate);
            this.pnlController.Controls.Add(this.chkNVRefresh);
            this.pnlController.Controls.Add(this.numNVDelay);
            this.pnlController.Controls.Add(this.label5);
            this.pnlController.Controls.Add(this.txtDataAddress4);
            this.pnlController.Controls.Add(this.txtDataAddress3);
            this.pnlController.Controls.Add(this.txtDataAddress2);
            this.pnlController.Controls.Add(this.txtDataAddress1);
            this.pnlController.Controls.Add(this.label4);
            this.pnlController.Controls.Add(this.chkProfileStart);
            this.pnlController.Controls.Add(this.numDelay);
            this.pnlController.Controls.Add(this.label3);
            this.pnlController.Controls.Add(this.label2);
            this.pnlController.Controls.Add(this.cboUDP);
            this.pnlController.Controls.Add(this.txtGateway4);
            this.pnlController.Controls.Add(this.txtGateway3);
            this.pnlController.Controls.Add(this.txtGateway2);
            this.pnlController.Controls.Add(this.txtGateway1);
            this.pnlController.Controls.Add(this.label1);
            this.pnlController.Controls.Add(this.cmdVersion);
            this.pnlController.Controls.Add(this.cmdPrime);
            this.pnlController.Controls.Add(this.nudLevel);
            this.pnlController.Controls.Add(this.lblLevel);
            this.pnlController.Controls.Add(this.lblTrace);
            this.pnlController.Controls.Add(this.cboTrace);
            this.pnlController.Controls.Add(this.lblMode);
            this.pnlController.Controls.Add(this.optRun);
            this.pnlController.Controls.Add(this.optStop);
            this.pnlController.Controls.Add(this.cmdLoopB);
            this.pnlController.Controls.Add(this.cmdStatus);
            this.pnlController.Controls.Add(this.txtMask4);
            this.pnlController.Controls.Add(this.txtMask3);
            this.pnlController.Controls.Add(this.txtMask2);
            this.pnlController.Controls.Add(this.txtIP4);
            this.pnlController.Controls.Add(this.txtIP3);
            this.pnlController.Controls.Add(this.txtLocation);
            this.pnlController.Controls.Add(this.txtIP2);
            this.pnlController.Controls.Add(this.txtPort);
            this.pnlController.Controls.Add(this.txtLoopB);
            this.pnlController.Controls.Add(this.txtLoopA);
            this.pnlController.Controls.Add(this.txtSiteCode);
            this.pnlController.Controls.Add(this.txtType);
            this.pnlController.Controls.Add(this.txtDescription);
            this.pnlController.Controls.Add(this.txtMask1);
            this.pnlController.Controls.Add(this.txtIP1);
            this.pnlController.Controls.Add(this.txtMAC);
            this.pnlController.Controls.Add(this.txtPanelID);
            this.pnlController.Controls.Add(this.lblLocation);
            this.pnlController.Controls.Add(this.lblPort);
            this.pnlController.Controls.Add(this.lblLoopB);
            this.pnlController.Controls.Add(this.lblLoopA);
            this.pnlController.Controls.Add(this.lblSiteCode);
            this.pnlController.Controls.Add(this.cmdOff);
            this.pnlController.Controls.Add(this.cmdLoopA);
            this.pnlController.Controls.Add(this.cmdUpdate);
            this.pnlController.Controls.Add(this.lblType);
            this.pnlController.Controls.Add(this.lblDescription);
            this.pnlController.Controls.Add(this.lblMask);
            this.pnlController.Controls.Add(this.lblIP);
            this.pnlController.Controls.Add(this.lblMAC);
            this.pnlController.Controls.Add(this.lblID);
            this.pnlController.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlController.Location = new System.Drawing.Point(0, 231);
            this.pnlController.Name = "pnlController";
            this.pnlController.Size = new System.Drawing.Size(871, 323);
            this.pnlController.TabIndex = 2;
            // 
            // chkBroadcastUpdate
            // 
            this.chkBroadcastUpdate.AutoSize = true;
            this.chkBroadcastUpdate.Location = new System.Drawing.Point(606, 15);
            this.chkBroadcastUpdate.Name = "chkBroadcastUpdate";
            this.chkBroadcastUpdate.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chkBroadcastUpdate.Size = new System.Drawing.Size(110, 17);
            this.chkBroadcastUpdate.TabIndex = 27;
            this.chkBroadcastUpdate.Text = "Broadcast update";
            this.chkBroadcastUpdate.UseVisualStyleBackColor = true;
            this.chkBroadcastUpdate.Click += new System.EventHandler(this.chkBroadcastUpdate_Click);
            // 
            // chkNVRefresh
            // 
            this.chkNVRefresh.AutoSize = true;
            this.chkNVRefresh.Location = new System.Drawing.Point(564, 110);
            this.chkNVRefresh.Name = "chkNVRefresh";
            this.chkNVRefresh.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chkNVRefresh.Size = new System.Drawing.Size(152, 17);
            this.chkNVRefresh.TabIndex = 30;
            this.chkNVRefresh.Text = "Refresh sensors at start up";
            this.chkNVRefresh.UseVisualStyleBackColor = true;
            // 
            // numNVDelay
            // 
            this.numNVDelay.Location = new System.Drawing.Point(648, 78);
            this.numNVDelay.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.numNVDelay.Minimum = new decimal(new int[] {
            10,
            0,
            0,
            0});
            this.numNVDelay.Name = "numNVDelay";
            this.numNVDelay.Size = new System.Drawing.Size(68, 20);
            this.numNVDelay.TabIndex = 29;
            this.numNVDelay.Value = new decimal(new int[] {
            10,
            0,
            0,
            0});
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(587, 81);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(55, 13);
            this.label5.TabIndex = 57;
            this.label5.Text = "NV Delay:";
            // 
            // txtDataAddress4
            // 
            this.txtDataAddress4.Location = new System.Drawing.Point(232, 170);
            this.txtDataAddress4.MaxLength = 3;
            this.txtDataAddress4.Name = "txtDataAddress4";
            this.txtDataAddress4.Size = new System.Drawing.Size(32, 20);
            this.txtDataAddress4.TabIndex = 15;
            this.txtDataAddress4.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtDataAddress3
            // 
            this.txtDataAddress3.Location = new System.Drawing.Point(192, 170);
            this.txtDataAddress3.MaxLength = 3;
            this.txtDataAddress3.Name = "txtDataAddress3";
            this.txtDataAddress3.Size = new System.Drawing.Size(32, 20);
            this.txtDataAddress3.TabIndex = 14;
            this.txtDataAddress3.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtDataAddress2
            // 
            this.txtDataAddress2.Location = new System.Drawing.Point(152, 170);
            this.txtDataAddress2.MaxLength = 3;
            this.txtDataAddress2.Name = "txtDataAddress2";
            this.txtDataAddress2.Size = new System.Drawing.Size(32, 20);
            this.txtDataAddress2.TabIndex = 13;
            this.txtDataAddress2.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtDataAddress1
            // 
            this.txtDataAddress1.Location = new System.Drawing.Point(112, 170);
            this.txtDataAddress1.MaxLength = 3;
            this.txtDataAddress1.Name = "txtDataAddress1";
            this.txtDataAddress1.Size = new System.Drawing.Size(32, 20);
            this.txtDataAddress1.TabIndex = 12;
            this.txtDataAddress1.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // label4
            // 
            this.label4.BackColor = System.Drawing.Color.Transparent;
            this.label4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.label4.Location = new System.Drawing.Point(10, 170);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(94, 20);
            this.label4.TabIndex = 52;
            this.label4.Text = "Data collection:";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // chkProfileStart
            // 
            this.chkProfileStart.AutoSize = true;
            this.chkProfileStart.Location = new System.Drawing.Point(572, 143);
            this.chkProfileStart.Name = "chkProfileStart";
            this.chkProfileStart.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.chkProfileStart.Size = new System.Drawing.Size(144, 17);
            this.chkProfileStart.TabIndex = 31;
            this.chkProfileStart.Text = "Refresh profile at start up";
            this.chkProfileStart.UseVisualStyleBackColor = true;
            // 
            // numDelay
            // 
            this.numDelay.Location = new System.Drawing.Point(648, 44);
            this.numDelay.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.numDelay.Minimum = new decimal(new int[] {
            10,
            0,
            0,
            0});
            this.numDelay.Name = "numDelay";
            this.numDelay.Size = new System.Drawing.Size(68, 20);
            this.numDelay.TabIndex = 28;
            this.numDelay.Value = new decimal(new int[] {
            50,
            0,
            0,
            0});
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(580, 46);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(62, 13);
            this.label3.TabIndex = 49;
            this.label3.Text = "ECD Delay:";
            // 
            // label2
            // 
            this.label2.BackColor = System.Drawing.Color.Transparent;
            this.label2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.label2.Location = new System.Drawing.Point(284, 235);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(100, 20);
            this.label2.TabIndex = 47;
            this.label2.Text = "Status broadcast:";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cboUDP
            // 
            this.cboUDP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboUDP.Items.AddRange(new object[] {
            "DMS OFF",
            "DMS ON",
            "DMS REPEAT"});
            this.cboUDP.Location = new System.Drawing.Point(392, 235);
            this.cboUDP.Name = "cboUDP";
            this.cboUDP.Size = new System.Drawing.Size(112, 21);
            this.cboUDP.TabIndex = 26;
            // 
            // txtGateway4
            // 
            this.txtGateway4.Location = new System.Drawing.Point(232, 139);
            this.txtGateway4.MaxLength = 3;
            this.txtGateway4.Name = "txtGateway4";
            this.txtGateway4.Size = new System.Drawing.Size(32, 20);
            this.txtGateway4.TabIndex = 11;
            this.txtGateway4.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtGateway3
            // 
            this.txtGateway3.Location = new System.Drawing.Point(192, 139);
            this.txtGateway3.MaxLength = 3;
            this.txtGateway3.Name = "txtGateway3";
            this.txtGateway3.Size = new System.Drawing.Size(32, 20);
            this.txtGateway3.TabIndex = 10;
            this.txtGateway3.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtGateway2
            // 
            this.txtGateway2.Location = new System.Drawing.Point(152, 139);
            this.txtGateway2.MaxLength = 3;
            this.txtGateway2.Name = "txtGateway2";
            this.txtGateway2.Size = new System.Drawing.Size(32, 20);
            this.txtGateway2.TabIndex = 9;
            this.txtGateway2.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtGateway1
            // 
            this.txtGateway1.Location = new System.Drawing.Point(112, 139);
            this.txtGateway1.MaxLength = 3;
            this.txtGateway1.Name = "txtGateway1";
            this.txtGateway1.Size = new System.Drawing.Size(32, 20);
            this.txtGateway1.TabIndex = 8;
            this.txtGateway1.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.Transparent;
            this.label1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.label1.Location = new System.Drawing.Point(10, 139);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(94, 20);
            this.label1.TabIndex = 42;
            this.label1.Text = "Default Gateway:";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cmdVersion
            // 
            this.cmdVersion.Enabled = false;
            this.cmdVersion.Location = new System.Drawing.Point(874, 6);
            this.cmdVersion.Name = "cmdVersion";
            this.cmdVersion.Size = new System.Drawing.Size(80, 32);
            this.cmdVersion.TabIndex = 41;
            this.cmdVersion.Text = "Version";
            this.cmdVersion.UseVisualStyleBackColor = true;
            this.cmdVersion.Visible = false;
            // 
            // cmdPrime
            // 
            this.cmdPrime.Enabled = false;
            this.cmdPrime.Location = new System.Drawing.Point(875, 46);
            this.cmdPrime.Name = "cmdPrime";
            this.cmdPrime.Size = new System.Drawing.Size(79, 32);
            this.cmdPrime.TabIndex = 40;
            this.cmdPrime.Text = "Prime";
            this.cmdPrime.UseVisualStyleBackColor = true;
            this.cmdPrime.Visible = false;
            // 
            // nudLevel
            // 
            this.nudLevel.Location = new System.Drawing.Point(392, 140);
            this.nudLevel.Maximum = new decimal(new int[] {
            234,
            0,
            0,
            0});
            this.nudLevel.Minimum = new decimal(new int[] {
            20,
            0,
            0,
            -2147483648});
            this.nudLevel.Name = "nudLevel";
            this.nudLevel.Size = new System.Drawing.Size(56, 20);
            this.nudLevel.TabIndex = 23;
            // 
            // lblLevel
            // 
            this.lblLevel.BackColor = System.Drawing.Color.Transparent;
            this.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLevel.Location = new System.Drawing.Point(296, 140);
            this.lblLevel.Name = "lblLevel";
            this.lblLevel.Size = new System.Drawing.Size(88, 20);
            this.lblLevel.TabIndex = 29;
            this.lblLevel.Text = "Level:";
            this.lblLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblTrace
            // 
            this.lblTrace.BackColor = System.Drawing.Color.Transparent;
            this.lblTrace.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTrace.Location = new System.Drawing.Point(24, 273);
            this.lblTrace.Name = "lblTrace";
            this.lblTrace.Size = new System.Drawing.Size(80, 20);
            this.lblTrace.TabIndex = 19;
            this.lblTrace.Text = "Trace:";
            this.lblTrace.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cboTrace
            // 
            this.cboTrace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTrace.Items.AddRange(new object[] {
            "Trace OFF",
            "Trace ON"});
            this.cboTrace.Location = new System.Drawing.Point(112, 273);
            this.cboTrace.Name = "cboTrace";
            this.cboTrace.Size = new System.Drawing.Size(112, 21);
            this.cboTrace.TabIndex = 18;
            // 
            // lblMode
            // 
            this.lblMode.BackColor = System.Drawing.Color.Transparent;
            this.lblMode.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblMode.Location = new System.Drawing.Point(24, 240);
            this.lblMode.Name = "lblMode";
            this.lblMode.Size = new System.Drawing.Size(80, 20);
            this.lblMode.TabIndex = 16;
            this.lblMode.Text = "Mode:";
            this.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // optRun
            // 
            this.optRun.Location = new System.Drawing.Point(184, 241);
            this.optRun.Name = "optRun";
            this.optRun.Size = new System.Drawing.Size(56, 20);
            this.optRun.TabIndex = 17;
            this.optRun.Text = "Run";
            // 
            // optStop
            // 
            this.optStop.Location = new System.Drawing.Point(112, 241);
            this.optStop.Name = "optStop";
            this.optStop.Size = new System.Drawing.Size(56, 20);
            this.optStop.TabIndex = 16;
            this.optStop.Text = "Stop";
            // 
            // cmdLoopB
            // 
            this.cmdLoopB.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdLoopB.BackColor = System.Drawing.SystemColors.Control;
            this.cmdLoopB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdLoopB.ImageIndex = 2;
            this.cmdLoopB.ImageList = this.imlLights;
            this.cmdLoopB.Location = new System.Drawing.Point(768, 86);
            this.cmdLoopB.Name = "cmdLoopB";
            this.cmdLoopB.Size = new System.Drawing.Size(96, 32);
            this.cmdLoopB.TabIndex = 34;
            this.cmdLoopB.Text = "DALI B";
            this.cmdLoopB.UseVisualStyleBackColor = false;
            this.cmdLoopB.Click += new System.EventHandler(this.cmdLoopB_Click);
            // 
            // cmdStatus
            // 
            this.cmdStatus.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdStatus.BackColor = System.Drawing.SystemColors.Control;
            this.cmdStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdStatus.ImageIndex = 4;
            this.cmdStatus.ImageList = this.imlLights;
            this.cmdStatus.Location = new System.Drawing.Point(768, 166);
            this.cmdStatus.Name = "cmdStatus";
            this.cmdStatus.Size = new System.Drawing.Size(96, 32);
            this.cmdStatus.TabIndex = 36;
            this.cmdStatus.Text = "Status";
            this.cmdStatus.UseVisualStyleBackColor = false;
            this.cmdStatus.Click += new System.EventHandler(this.cmdUrl_Click);
            // 
            // txtMask4
            // 
            this.txtMask4.Location = new System.Drawing.Point(232, 108);
            this.txtMask4.MaxLength = 3;
            this.txtMask4.Name = "txtMask4";
            this.txtMask4.Size = new System.Drawing.Size(32, 20);
            this.txtMask4.TabIndex = 7;
            this.txtMask4.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtMask3
            // 
            this.txtMask3.Location = new System.Drawing.Point(192, 108);
            this.txtMask3.MaxLength = 3;
            this.txtMask3.Name = "txtMask3";
            this.txtMask3.Size = new System.Drawing.Size(32, 20);
            this.txtMask3.TabIndex = 6;
            this.txtMask3.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtMask2
            // 
            this.txtMask2.Location = new System.Drawing.Point(152, 108);
            this.txtMask2.MaxLength = 3;
            this.txtMask2.Name = "txtMask2";
            this.txtMask2.Size = new System.Drawing.Size(32, 20);
            this.txtMask2.TabIndex = 5;
            this.txtMask2.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtIP4
            // 
            this.txtIP4.Location = new System.Drawing.Point(232, 76);
            this.txtIP4.MaxLength = 3;
            this.txtIP4.Name = "txtIP4";
            this.txtIP4.Size = new System.Drawing.Size(32, 20);
            this.txtIP4.TabIndex = 3;
            this.txtIP4.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtIP3
            // 
            this.txtIP3.Location = new System.Drawing.Point(192, 76);
            this.txtIP3.MaxLength = 3;
            this.txtIP3.Name = "txtIP3";
            this.txtIP3.Size = new System.Drawing.Size(32, 20);
            this.txtIP3.TabIndex = 2;
            this.txtIP3.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtLocation
            // 
            this.txtLocation.Location = new System.Drawing.Point(392, 108);
            this.txtLocation.MaxLength = 10;
            this.txtLocation.Name = "txtLocation";
            this.txtLocation.Size = new System.Drawing.Size(88, 20);
            this.txtLocation.TabIndex = 22;
            // 
            // txtIP2
            // 
            this.txtIP2.Location = new System.Drawing.Point(152, 76);
            this.txtIP2.MaxLength = 3;
            this.txtIP2.Name = "txtIP2";
            this.txtIP2.Size = new System.Drawing.Size(32, 20);
            this.txtIP2.TabIndex = 1;
            this.txtIP2.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtPort
            // 
            this.txtPort.BackColor = System.Drawing.SystemColors.Info;
            this.txtPort.Location = new System.Drawing.Point(112, 209);
            this.txtPort.MaxLength = 5;
            this.txtPort.Name = "txtPort";
            this.txtPort.ReadOnly = true;
            this.txtPort.Size = new System.Drawing.Size(56, 20);
            this.txtPort.TabIndex = 200;
            this.txtPort.TabStop = false;
            this.txtPort.Text = "1001";
            // 
            // txtLoopB
            // 
            this.txtLoopB.Location = new System.Drawing.Point(392, 204);
            this.txtLoopB.MaxLength = 10;
            this.txtLoopB.Name = "txtLoopB";
            this.txtLoopB.Size = new System.Drawing.Size(88, 20);
            this.txtLoopB.TabIndex = 25;
            // 
            // txtLoopA
            // 
            this.txtLoopA.Location = new System.Drawing.Point(392, 172);
            this.txtLoopA.MaxLength = 10;
            this.txtLoopA.Name = "txtLoopA";
            this.txtLoopA.Size = new System.Drawing.Size(88, 20);
            this.txtLoopA.TabIndex = 24;
            // 
            // txtSiteCode
            // 
            this.txtSiteCode.Location = new System.Drawing.Point(392, 12);
            this.txtSiteCode.MaxLength = 9;
            this.txtSiteCode.Name = "txtSiteCode";
            this.txtSiteCode.Size = new System.Drawing.Size(56, 20);
            this.txtSiteCode.TabIndex = 19;
            // 
            // txtType
            // 
            this.txtType.BackColor = System.Drawing.SystemColors.Info;
            this.txtType.Location = new System.Drawing.Point(112, 12);
            this.txtType.Name = "txtType";
            this.txtType.ReadOnly = true;
            this.txtType.Size = new System.Drawing.Size(152, 20);
            this.txtType.TabIndex = 200;
            this.txtType.TabStop = false;
            // 
            // txtDescription
            // 
            this.txtDescription.Location = new System.Drawing.Point(392, 76);
            this.txtDescription.MaxLength = 30;
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.Size = new System.Drawing.Size(152, 20);
            this.txtDescription.TabIndex = 21;
            // 
            // txtMask1
            // 
            this.txtMask1.Location = new System.Drawing.Point(112, 108);
            this.txtMask1.MaxLength = 3;
            this.txtMask1.Name = "txtMask1";
            this.txtMask1.Size = new System.Drawing.Size(32, 20);
            this.txtMask1.TabIndex = 4;
            this.txtMask1.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtIP1
            // 
            this.txtIP1.Location = new System.Drawing.Point(112, 76);
            this.txtIP1.MaxLength = 3;
            this.txtIP1.Name = "txtIP1";
            this.txtIP1.Size = new System.Drawing.Size(32, 20);
            this.txtIP1.TabIndex = 0;
            this.txtIP1.TextChanged += new System.EventHandler(this.txtIP1_TextChanged);
            // 
            // txtMAC
            // 
            this.txtMAC.BackColor = System.Drawing.SystemColors.Info;
            this.txtMAC.Location = new System.Drawing.Point(112, 44);
            this.txtMAC.Name = "txtMAC";
            this.txtMAC.ReadOnly = true;
            this.txtMAC.Size = new System.Drawing.Size(152, 20);
            this.txtMAC.TabIndex = 200;
            this.txtMAC.TabStop = false;
            // 
            // txtPanelID
            // 
            this.txtPanelID.Location = new System.Drawing.Point(392, 44);
            this.txtPanelID.MaxLength = 3;
            this.txtPanelID.Name = "txtPanelID";
            this.txtPanelID.Size = new System.Drawing.Size(56, 20);
            this.txtPanelID.TabIndex = 20;
            this.txtPanelID.TextChanged += new System.EventHandler(this.txtPanelID_TextChanged);
            // 
            // lblLocation
            // 
            this.lblLocation.BackColor = System.Drawing.Color.Transparent;
            this.lblLocation.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLocation.Location = new System.Drawing.Point(296, 108);
            this.lblLocation.Name = "lblLocation";
            this.lblLocation.Size = new System.Drawing.Size(88, 20);
            this.lblLocation.TabIndex = 27;
            this.lblLocation.Text = "Location:";
            this.lblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblPort
            // 
            this.lblPort.BackColor = System.Drawing.Color.Transparent;
            this.lblPort.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblPort.Location = new System.Drawing.Point(24, 209);
            this.lblPort.Name = "lblPort";
            this.lblPort.Size = new System.Drawing.Size(80, 20);
            this.lblPort.TabIndex = 14;
            this.lblPort.Text = "Port Number:";
            this.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblLoopB
            // 
            this.lblLoopB.BackColor = System.Drawing.Color.Transparent;
            this.lblLoopB.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLoopB.Location = new System.Drawing.Point(296, 204);
            this.lblLoopB.Name = "lblLoopB";
            this.lblLoopB.Size = new System.Drawing.Size(88, 20);
            this.lblLoopB.TabIndex = 33;
            this.lblLoopB.Text = "DALI B:";
            this.lblLoopB.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblLoopA
            // 
            this.lblLoopA.BackColor = System.Drawing.Color.Transparent;
            this.lblLoopA.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblLoopA.Location = new System.Drawing.Point(296, 172);
            this.lblLoopA.Name = "lblLoopA";
            this.lblLoopA.Size = new System.Drawing.Size(88, 20);
            this.lblLoopA.TabIndex = 31;
            this.lblLoopA.Text = "DALI A:";
            this.lblLoopA.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblSiteCode
            // 
            this.lblSiteCode.BackColor = System.Drawing.Color.Transparent;
            this.lblSiteCode.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblSiteCode.Location = new System.Drawing.Point(296, 12);
            this.lblSiteCode.Name = "lblSiteCode";
            this.lblSiteCode.Size = new System.Drawing.Size(88, 20);
            this.lblSiteCode.TabIndex = 21;
            this.lblSiteCode.Text = "Site Code:";
            this.lblSiteCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cmdOff
            // 
            this.cmdOff.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOff.BackColor = System.Drawing.SystemColors.Control;
            this.cmdOff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdOff.ImageIndex = 0;
            this.cmdOff.ImageList = this.imlLights;
            this.cmdOff.Location = new System.Drawing.Point(768, 126);
            this.cmdOff.Name = "cmdOff";
            this.cmdOff.Size = new System.Drawing.Size(96, 32);
            this.cmdOff.TabIndex = 35;
            this.cmdOff.Text = "OFF";
            this.cmdOff.UseVisualStyleBackColor = false;
            this.cmdOff.Click += new System.EventHandler(this.cmdOff_Click);
            // 
            // cmdLoopA
            // 
            this.cmdLoopA.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdLoopA.BackColor = System.Drawing.SystemColors.Control;
            this.cmdLoopA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdLoopA.ImageIndex = 2;
            this.cmdLoopA.ImageList = this.imlLights;
            this.cmdLoopA.Location = new System.Drawing.Point(768, 46);
            this.cmdLoopA.Name = "cmdLoopA";
            this.cmdLoopA.Size = new System.Drawing.Size(96, 32);
            this.cmdLoopA.TabIndex = 33;
            this.cmdLoopA.Text = "DALI A";
            this.cmdLoopA.UseVisualStyleBackColor = false;
            this.cmdLoopA.Click += new System.EventHandler(this.cmdLoopA_Click);
            // 
            // cmdUpdate
            // 
            this.cmdUpdate.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdUpdate.ImageIndex = 3;
            this.cmdUpdate.ImageList = this.imlLights;
            this.cmdUpdate.Location = new System.Drawing.Point(768, 6);
            this.cmdUpdate.Name = "cmdUpdate";
            this.cmdUpdate.Size = new System.Drawing.Size(96, 32);
            this.cmdUpdate.TabIndex = 32;
            this.cmdUpdate.Text = "Update";
            this.cmdUpdate.Click += new System.EventHandler(this.cmdUpdate_Click);
            // 
            // lblType
            // 
            this.lblType.BackColor = System.Drawing.Color.Transparent;
            this.lblType.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblType.Location = new System.Drawing.Point(24, 12);
            this.lblType.Name = "lblType";
            this.lblType.Size = new System.Drawing.Size(80, 20);
            this.lblType.TabIndex = 0;
            this.lblType.Text = "Model Name:";
            this.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblDescription
            // 
            this.lblDescription.BackColor = System.Drawing.Color.Transparent;
            this.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblDescription.Location = new System.Drawing.Point(296, 76);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new System.Drawing.Size(88, 20);
            this.lblDescription.TabIndex = 25;
            this.lblDescription.Text = "Description:";
            this.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblMask
            // 
            this.lblMask.BackColor = System.Drawing.Color.Transparent;
            this.lblMask.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblMask.Location = new System.Drawing.Point(24, 108);
            this.lblMask.Name = "lblMask";
            this.lblMask.Size = new System.Drawing.Size(80, 20);
            this.lblMask.TabIndex = 9;
            this.lblMask.Text = "Subnet Mask:";
            this.lblMask.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblIP
            // 
            this.lblIP.BackColor = System.Drawing.Color.Transparent;
            this.lblIP.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblIP.Location = new System.Drawing.Point(24, 76);
            this.lblIP.Name = "lblIP";
            this.lblIP.Size = new System.Drawing.Size(80, 20);
            this.lblIP.TabIndex = 4;
            this.lblIP.Text = "IP Address:";
            this.lblIP.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblMAC
            // 
            this.lblMAC.BackColor = System.Drawing.Color.Transparent;
            this.lblMAC.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblMAC.Location = new System.Drawing.Point(24, 44);
            this.lblMAC.Name = "lblMAC";
            this.lblMAC.Size = new System.Drawing.Size(80, 20);
            this.lblMAC.TabIndex = 2;
            this.lblMAC.Text = "MAC Address:";
            this.lblMAC.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblID
            // 
            this.lblID.BackColor = System.Drawing.Color.Transparent;
            this.lblID.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblID.Location = new System.Drawing.Point(296, 44);
            this.lblID.Name = "lblID";
            this.lblID.Size = new System.Drawing.Size(88, 20);
            this.lblID.TabIndex = 23;
            this.lblID.Text = "Controller ID:";
            this.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // toolBar
            // 
            this.toolBar.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.toolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat;
            this.toolBar.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
            this.tbbSearch,
            this.tbbStatus,
            this.tbbMonitor,
            this.tbbUpgrade,
            this.tbbMaintenance,
            this.tbHelp});
            this.toolBar.Divider = false;
            this.toolBar.Dock = System.Windows.Forms.DockStyle.None;
            this.toolBar.DropDownArrows = true;
            this.toolBar.ImageList = this.imlIcons;
            this.toolBar.Location = new System.Drawing.Point(0, 0);
            this.toolBar.Name = "toolBar";
            this.toolBar.ShowToolTips = true;
            this.toolBar.Size = new System.Drawing.Size(871, 50);
            this.toolBar.TabIndex = 0;
            this.toolBar.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right;
            this.toolBar.Wrappable = false;
            this.toolBar.ButtonClick += new System.Windows.Forms.ToolBarButtonClickEventHandler(this.toolBar_ButtonClick);
            // 
            // tbbSearch
            // 
            this.tbbSearch.DropDownMenu = this.mnuSearch;
            this.tbbSearch.ImageIndex = 0;
            this.tbbSearch.Name = "tbbSearch";
            this.tbbSearch.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton;
            this.tbbSearch.Text = "Search";
            this.tbbSearch.ToolTipText = "Search network for Controllers";
            // 
            // mnuSearch
            // 
            this.mnuSearch.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuSearchAll,
            this.mnuSearchAlarms,
            this.mnuSearchOK,
            this.mnuSearchLevel,
            this.mnuSearchAddress});
            this.mnuSearch.Popup += new System.EventHandler(this.mnuSearch_Popup);
            // 
            // mnuSearchAll
            // 
            this.mnuSearchAll.Index = 0;
            this.mnuSearchAll.Text = "All controllers";
            this.mnuSearchAll.Click += new System.EventHandler(this.mnuSearchAll_Click);
            // 
            // mnuSearchAlarms
            // 
            this.mnuSearchAlarms.Index = 1;
            this.mnuSearchAlarms.Text = "Controllers in alarm";
            this.mnuSearchAlarms.Click += new System.EventHandler(this.mnuSearchAlarms_Click);
            // 
            // mnuSearchOK
            // 
            this.mnuSearchOK.Index = 2;
            this.mnuSearchOK.Text = "Controllers without alarms";
            this.mnuSearchOK.Click += new System.EventHandler(this.mnuSearchOK_Click);
            // 
            // mnuSearchLevel
            // 
            this.mnuSearchLevel.Index = 3;
            this.mnuSearchLevel.Text = "Controllers on level...";
            this.mnuSearchLevel.Click += new System.EventHandler(this.mnuSearchLevel_Click);
            // 
            // mnuSearchAddress
            // 
            this.mnuSearchAddress.Index = 4;
            this.mnuSearchAddress.Text = "Target address";
            this.mnuSearchAddress.Click += new System.EventHandler(this.mnuSearchAddress_Click);
            // 
            // tbbStatus
            // 
            this.tbbStatus.ImageIndex = 2;
            this.tbbStatus.Name = "tbbStatus";
            this.tbbStatus.Text = "Status";
            // 
            // tbbMonitor
            // 
            this.tbbMonitor.DropDownMenu = this.mnuTrace;
            this.tbbMonitor.ImageIndex = 1;
            this.tbbMonitor.Name = "tbbMonitor";
            this.tbbMonitor.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton;
            this.tbbMonitor.Text = "Trace";
            this.tbbMonitor.ToolTipText = "Monitor network for controller operation";
            // 
            // mnuTrace
            // 
            this.mnuTrace.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuAllTraceON,
            this.mnuAllTraceOff,
            this.mnuTraceOn,
            this.mnuTraceOff});
            // 
            // mnuAllTraceON
            // 
            this.mnuAllTraceON.Index = 0;
            this.mnuAllTraceON.Text = "All controllers ON";
            this.mnuAllTraceON.Click += new System.EventHandler(this.mnuAllTraceOn_Click);
            // 
            // mnuAllTraceOff
            // 
            this.mnuAllTraceOff.Index = 1;
            this.mnuAllTraceOff.Text = "All controllers OFF";
            this.mnuAllTraceOff.Click += new System.EventHandler(this.mnuAllTraceOff_Click);
            // 
            // mnuTraceOn
            // 
            this.mnuTraceOn.Index = 2;
            this.mnuTraceOn.Text = "Selected controller ON";
            this.mnuTraceOn.Click += new System.EventHandler(this.mnuTraceOn_Click);
            // 
            // mnuTraceOff
            // 
            this.mnuTraceOff.Index = 3;
            this.mnuTraceOff.Text = "Selected controller OFF";
            this.mnuTraceOff.Click += new System.EventHandler(this.mnuTraceOff_Click);
            // 
            // tbbUpgrade
            // 
            this.tbbUpgrade.DropDownMenu = this.mnuEdit;
            this.tbbUpgrade.ImageIndex = 2;
            this.tbbUpgrade.Name = "tbbUpgrade";
            this.tbbUpgrade.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton;
            this.tbbUpgrade.Text = "Upgrade";
            this.tbbUpgrade.ToolTipText = "Upgrade controller firmware";
            this.tbbUpgrade.Visible = false;
            // 
            // mnuEdit
            // 
            this.mnuEdit.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuEditBMUpdate});
            // 
            // mnuEditBMUpdate
            // 
            this.mnuEditBMUpdate.Index = 0;
            this.mnuEditBMUpdate.Text = "Firmware utility";
            this.mnuEditBMUpdate.Click += new System.EventHandler(this.mnuEditBMUpdate_Click);
            // 
            // tbbMaintenance
            // 
            this.tbbMaintenance.DropDownMenu = this.mnuEdit;
            this.tbbMaintenance.ImageIndex = 3;
            this.tbbMaintenance.Name = "tbbMaintenance";
            this.tbbMaintenance.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton;
            this.tbbMaintenance.Text = "Edit";
            // 
            // tbHelp
            // 
            this.tbHelp.ImageIndex = 5;
            this.tbHelp.Name = "tbHelp";
            this.tbHelp.Text = "Help";
            // 
            // imlIcons
            // 
            this.imlIcons.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imlIcons.ImageStream")));
            this.imlIcons.TransparentColor = System.Drawing.Color.Transparent;
            this.imlIcons.Images.SetKeyName(0, "");
            this.imlIcons.Images.SetKeyName(1, "");
            this.imlIcons.Images.SetKeyName(2, "");
            this.imlIcons.Images.SetKeyName(3, "");
            this.imlIcons.Images.SetKeyName(4, "");
            this.imlIcons.Images.SetKeyName(5, "help_32.png");
            // 
            // helpProvider1
            // 
            this.helpProvider1.HelpNamespace = "C:\\Documents and Settings\\user01\\My Documents\\Visual Studio 2008\\Projects\\DALI" +
                "\\DALI Manager\\UDPChat\\bin\\Debug\\DALICONTROL MANAGER HELP.HLP";
            // 
            // transBox1
            // 
            this.transBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.transBox1.Image = global::BMDALI_Manager.Properties.Resources.dali_control_Grey_small8;
            this.transBox1.Location = new System.Drawing.Point(687, 0);
            this.transBox1.Name = "transBox1";
            this.transBox1.Size = new System.Drawing.Size(186, 50);
            this.transBox1.TabIndex = 3;
            // 
            // label6
            // 
            this.label6.BackColor = System.Drawing.Color.Transparent;
            this.label6.ForeColor = System.Drawing.SystemColors.ControlText;
            this.label6.Location = new System.Drawing.Point(284, 267);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(100, 20);
            this.label6.TabIndex = 202;
            this.label6.Text = "Power Restore:";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cboPowerRestore
            // 
            this.cboPowerRestore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPowerRestore.Items.AddRange(new object[] {
            "DISABLED",
            "ENABLED"});
            this.cboPowerRestore.Location = new System.Drawing.Point(392, 267);
            this.cboPowerRestore.Name = "cboPowerRestore";
            this.cboPowerRestore.Size = new System.Drawing.Size(112, 21);
            this.cboPowerRestore.TabIndex = 201;
            // 
            // label7
            // 
            this.label7.BackColor = System.Drawing.Color.Transparent;
            this.label7.ForeColor = System.Drawing.SystemColors.ControlText;
            this.label7.Location = new System.Drawing.Point(284, 297);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(100, 20);
            this.label7.TabIndex = 204;
            this.label7.Text = "Selector Default:";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cboSelectorDefault
            // 
            this.cboSelectorDefault.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSelectorDefault.Items.AddRange(new object[] {
            "DEFAULT OFF",
            "DEFAULT ON",
            "LAST KNOWN"});
            this.cboSelectorDefault.Location = new System.Drawing.Point(392, 297);
            this.cboSelectorDefault.Name = "cboSelectorDefault";
            this.cboSelectorDefault.Size = new System.Drawing.Size(112, 21);
            this.cboSelectorDefault.TabIndex = 203;
            // 
            // frmMain
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(871, 554);
            this.Controls.Add(this.transBox1);
            this.Controls.Add(this.pnlController);
            this.Controls.Add(this.lvModules);
            this.Controls.Add(this.toolBar);
            this.ForeColor = System.Drawing.SystemColors.ControlText;
            this.HelpButton = true;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmMain";
            this.Text = "DCBM Controller Manager";
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.SizeChanged += new System.EventHandler(this.frmMain_SizeChanged);
            this.pnlController.ResumeLayout(false);
            this.pnlController.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numNVDelay)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numDelay)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudLevel)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// Runs the message loop on this STA thread until the form closes.
			Application.Run(new frmMain());
		}

		/// <summary>
		/// Refuses to run a second copy, matched by process name, then empties and hides the edit
		/// panel.
		/// </summary>
		private void frmMain_Load(object sender, System.EventArgs e)
		{
			// Check if we are already running

			string thisprocess = System.Diagnostics.Process.GetCurrentProcess().ProcessName; 
			// The returned list includes this process, so more than one entry means another copy
			// with the same name is running.
			System.Diagnostics.Process[] anotherone = System.Diagnostics.Process.GetProcessesByName(thisprocess);
			
			if (anotherone.Length > 1)
			{
				MessageBox.Show("Application is already running","Stop", MessageBoxButtons.OK, MessageBoxIcon.Hand);
				Application.Exit();
				Application.ExitThread();
			}

			// Clear the form

			ClearDetails();
			// The panel starts visible from the designer, so this first toggle hides it and gives
			// lvModules the full client height.
			TogglePanel();
		}

	    #endregion Form Events

        #region Network Ops   

        /// <summary>
        /// Prepares a fresh listening socket and thread for one search. Each search handler calls
        /// it after clearing the list and before sending its query, so early replies are not
        /// missed.
        /// </summary>
        private void StartListener()
        {
            try
            {
                BMDALI_Manager.Properties.Settings AppSettings = new BMDALI_Manager.Properties.Settings();

                // Read again on every search, so a changed ListenTimeOut setting takes effect on
                // the next search.
                this.m_ListenTimeOut = AppSettings.ListenTimeOut;

                // Bound to every local interface on the same port the broadcasts are sent to, so
                // replies arrive here. A search that is still listening is ended first: its socket
                // is closed, which frees the port and ends its thread.
                if (listener != null)
                {
                    listener.Close();
                }
                listener = new UdpClient(listenerIP);
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc.Message);
            }
            // The thread starts even if binding failed and only a log line was written. Listen
            // then fails on its first Receive, against a null or closed socket, and ends.
            m_PollThread = new Thread(new ThreadStart(this.Listen));
            // The receive loop runs at the highest thread priority.
            m_PollThread.Priority = ThreadPriority.Highest;
            m_PollThread.Start();
        }

        /// <summary>
        /// Thread body. It receives and parses datagrams until Receive throws, then closes the
        /// socket it started with. Receive throws on the receive timeout, when a newer search or
        /// Dispose closes the socket, or on any error that Receive does not catch itself.
        /// </summary>
        private void Listen()
        {
            // The socket of this search: the next search puts its own in listener.
            UdpClient socket = listener;
            try
            {
                while (true)
                {
                    Receive(socket);
                }
            }
            catch (Exception exc)
            {
                try
                {
                    Console.WriteLine(exc.ToString());
                    socket.Close();
                }
                catch (Exception) { }
            }

        }

        /// <summary>
        /// Waits for one datagram, decodes it as ASCII, and passes controller replies to
        /// ParseWhoAreYou. A timeout surfaces as a SocketException, which ends Listen.
        /// </summary>
        private void Receive(UdpClient listener)
        {
            // Receive fills this in with the sender's address. It is used only in the log lines.
            IPEndPoint cRemote = new IPEndPoint(IPAddress.Any, 0);
            // Set before each call, so the timeout is the wait for the next datagram, not for the
            // whole search.
            listener.Client.ReceiveTimeout = m_ListenTimeOut;
            byte[] bytes = listener.Receive(ref cRemote);
            Console.WriteLine("Start");
            //IPEndPoint object will allow us to read datagrams sent from any source.
            string recMessage = System.Text.Encoding.ASCII.GetString(bytes, 0, bytes.Length);
            Console.WriteLine("Received {0} bytes, s = '{1}', s.Length = {2}", bytes.Length, recMessage, recMessage.Length);
            Console.WriteLine("End");
            // Only replies with 502 at characters 4 to 6 are decoded, the same code the search
            // queries carry at that position. The length check keeps Substring from throwing on
            // very short datagrams.
            if (recMessage.Length >= 7 && recMessage.Substring(4, 3) == "502")
            {
                // The fixed fields up to the description end at character 81. A reply of 43 to 80
                // characters therefore throws ArgumentOutOfRangeException in ParseWhoAreYou, is
                // dropped below, and the loop goes on.
                if (recMessage.Length > 42)
                {
                    try
                    {
                        // Only these three parse errors are caught here. Any other exception
                        // escapes to Listen and ends the search.
                        ParseWhoAreYou(recMessage);
                    }
                    catch (ArgumentOutOfRangeException exc)
                    {
                        Console.WriteLine("Ignored malformed reply from {0}: {1}", cRemote, exc.Message);
                    }
                    catch (FormatException exc)
                    {
                        Console.WriteLine("Ignored malformed reply from {0}: {1}", cRemote, exc.Message);
                    }
                    catch (OverflowException exc)
                    {
                        Console.WriteLine("Ignored malformed reply from {0}: {1}", cRemote, exc.Message);
                    }
                }
            }
        }

        /// <summary>
        /// Broadcast send. It opens a throwaway UdpClient, sends the ASCII bytes of message to
        /// GroupAddress:GroupPort, and closes the client. Errors are logged and not reported to the
        /// caller.
        /// </summary>
        private static void Send(string message)
        {
            try
            {
                UdpClient sender = new UdpClient();
                IPEndPoint endPoint = new IPEndPoint(GroupAddress, GroupPort);

                Console.WriteLine("Sending datagram : {0}", message);
                byte[] bytes = System.Text.Encoding.ASCII.GetBytes(message);
                sender.Send(bytes, bytes.Length, endPoint);
                sender.Close();
            }
            catch (Exception exc)
            {

                Console.WriteLine(exc.ToString());
            }
        }

        /// <summary>
        /// Unicast send to one controller at sIPAddress on GroupPort. When chkBroadcastUpdate is
        /// checked, it broadcasts through Send(message) instead and sIPAddress is ignored. Errors
        /// are only logged.
        /// </summary>
        private void Send(string message, string sIPAddress)
        {
            if (this.chkBroadcastUpdate.Checked)
            {
                Send(message);
                return;
            }
            try
            {
                // The address is parsed first, so a bad one throws before a socket is opened.
                IPEndPoint endPoint = new IPEndPoint(IPAddress.Parse(sIPAddress), GroupPort);
                UdpClient sender = new UdpClient();

                Console.WriteLine("Sending datagram : {0}", message);
                byte[] bytes = System.Text.Encoding.ASCII.GetBytes(message);
                sender.Send(bytes, bytes.Length, endPoint);
                sender.Close();
            }
            catch (Exception exc)
            {

                Console.WriteLine(exc.ToString());
            }
        }

        /// <summary>
        /// Decodes one reply into a list row. The reply is a fixed-position ASCII record: bytes as
        /// hex pairs, 16-bit values as low-byte-first hex, space-padded text, and a few decimal
        /// fields. Fields after the description may be missing, and each then falls back to a
        /// default. Fields added in later firmware are read only when the version number is high
        /// enough.
        /// </summary>
        private void ParseWhoAreYou(string Msg)
        {
            // Get the MAC address

            string sMACAddress = Msg.Substring(12, 12);

            // Get the IP address

            string sIP, sMask;
            // Defaults for fields that older replies do not carry. They are shown as they are when
            // the version test skips those fields.
            string sDataIp = "000.000.000.000";

            // Gateway address

            string sGw = "000.000.000.000";

            // Extended info

            string sLocation, sSiteCode, sLoopAHead, sLoopBHead;

            int iLoopAStatus, iModeTrace, iVersion, iLevel;
            int iUDPControl = 0;

            // Defaults for the ECD delay and NV delay, kept when the reply lacks them. They match
            // the edit panel's defaults.
            byte iECDDelay = 50;
            byte iNVDelay = 10;

            // Cursor into the reply. The MAC occupies characters 12 to 23, so the IP address
            // starts at 24.
            int iPtr = 24;

            // Each octet is two hex digits, shown as three zero-padded decimal digits: C0 becomes
            // 192 and 0A becomes 010. PrimeDetails and OpenUrl depend on this fixed 15-character
            // form.
            int ip1 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;
            int ip2 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;
            int ip3 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;
            int ip4 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;

            sIP = ip1.ToString("000") + "." + ip2.ToString("000") + "." + ip3.ToString("000") + "." + ip4.ToString("000");

            int m1 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;
            int m2 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;
            int m3 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;
            int m4 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            iPtr += 2;

            sMask = m1.ToString("000") + "." + m2.ToString("000") + "." + m3.ToString("000") + "." + m4.ToString("000");

            // Port

            int iPort = int.Parse(Msg.Substring(iPtr + 2, 2) + Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            // The two port bytes arrive low byte first, so the pairs are swapped before parsing.
            // For example, E903 becomes 03E9, which is port 1001.
            string sPort = iPort.ToString();

            iPtr += 4;

            // Panel ID

            int iPanel = int.Parse(Msg.Substring(iPtr + 2, 2) + Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            // The panel ID uses the same low-byte-first order, so 0700 gives 7.
            string sPanelID = iPanel.ToString();

            iPtr += 4;

            // Model

            string sModel = Msg.Substring(iPtr, 3);
            // Three-character model field starting at character 48. It is parsed but not shown,
            // because the row text is a fixed label.
            iPtr += 3;


            // Description

            string sDescription = Msg.Substring(iPtr, 30);
            // The description is 30 characters and ends at character 80. It is trimmed when added,
            // and the double-click handler compares it with DC230.
            iPtr += 30;

            // Location

            try
            {
                // From here on each field is optional. A reply that ends early gets an empty or
                // fixed default, and iPtr still advances, so every later field falls back as well.
                sLocation = Msg.Substring(iPtr, 10);
            }
            catch
            {
                sLocation = string.Empty;
            }
            iPtr += 10;

            // Site code

            try
            {
                sSiteCode = Msg.Substring(iPtr, 10);
            }
            catch
            {
                sSiteCode = string.Empty;
            }
            iPtr += 10;

            // Loop A & B heads

            try
            {
                sLoopAHead = Msg.Substring(iPtr, 10);
            }
            catch
            {
                sLoopAHead = "Loop A";
            }
            iPtr += 10;

            try
            {
                sLoopBHead = Msg.Substring(iPtr, 10);
            }
            catch
            {
                sLoopBHead = "Loop B";
            }
            iPtr += 10;

            // Loop A status

            try
            {
                // Loop A status is three decimal digits. Any value above zero colours the row red.
                iLoopAStatus = int.Parse(Msg.Substring(iPtr, 3));
            }
            catch
            {
                iLoopAStatus = 0;
            }
            iPtr += 3;

            // Trace & Mode

            try
            {
                // One hex byte in which bit 0x02 means Run and bit 0x04 means trace on. Both this
                // method and PrimeDetails read it this way.
                iModeTrace = int.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
            }
            catch
            {
                iModeTrace = 0;
            }
            iPtr = iPtr + 2;

            // Version

            try
            {
                // The version is four decimal digits and gates the extended fields below. An
                // absent or unparsable version becomes 0, so none of those fields are read.
                iVersion = int.Parse(Msg.Substring(iPtr, 4));
            }
            catch
            {
                iVersion = 0;
            }
            iPtr = iPtr + 4;

            try
            {
                // Level
                iLevel = 0;
                // Version 2043 and later append the level and UDP control bytes, 2698 adds the
                // gateway and ECD delay, and 2700 adds the data target and NV delay. A failure in
                // any of these goes to the outer catch, which zeroes iLevel but keeps values
                // already parsed.
                if (iVersion >= 2043)
                {

                    // The level byte is offset by 20 and capped at 234, matching nudLevel's range
                    // of -20 to 234. 0x1E gives 10, and 0xFF gives 235, which is capped to 234.
                    iLevel = int.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                    iLevel = iLevel - 20;
                    if (iLevel > 234) // 0xEA
                    {
                        iLevel = 234; // 0xEA
                    }
                    iPtr = iPtr + 2;

                    // UDP control byte
                    iUDPControl = int.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                    iPtr = iPtr + 2;
                    if (iVersion >= 2698)
                    {
                        // Gateway
                        ip1 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                        ip2 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                        ip3 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                        ip4 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;

                        sGw = ip1.ToString("000") + "." + ip2.ToString("000") + "." + ip3.ToString("000") + "." + ip4.ToString("000");

                        iECDDelay = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                    }
                    if (iVersion >= 2700)
                    {
                        // Data target
                        ip1 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                        ip2 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                        ip3 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                        ip4 = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;

                        sDataIp = ip1.ToString("000") + "." + ip2.ToString("000") + "." + ip3.ToString("000") + "." + ip4.ToString("000");

                        iNVDelay = byte.Parse(Msg.Substring(iPtr, 2), System.Globalization.NumberStyles.HexNumber);
                        iPtr += 2;
                    }
                }
            }
            catch
            {
                iLevel = 0;
            }

            // Print the data
            Console.WriteLine(sPanelID);
            Console.WriteLine(sMACAddress.ToUpper());
            Console.WriteLine(sIP.ToUpper());
            Console.WriteLine(sMask.ToUpper());
            Console.WriteLine(sModel);
            Console.WriteLine(sDescription);


            // The row text is this fixed label, so sModel is not shown. The image index comes from
            // the last eight hex digits of the MAC.
            string sProductDesc = "BM2660-DALI";

            // Add to list

            ListViewItem item = new ListViewItem(sProductDesc, int.Parse(sMACAddress.Substring(4), System.Globalization.NumberStyles.HexNumber));

            // Tag keeps the MAC text as received, before ToUpper is applied.
            item.Tag = sMACAddress;

            // Version

            item.SubItems.Add(iVersion.ToString());

            // Mode

            if ((iModeTrace & 0x02) == 0x02)
            {
                item.SubItems.Add("Run");
            }
            else
            {
                item.SubItems.Add("Stop");
            }


            // Mac

            item.SubItems.Add(sMACAddress.ToUpper());

            // IP

            item.SubItems.Add(sIP);

            // Mask 

            item.SubItems.Add(sMask);

            // Port

            item.SubItems.Add(sPort);

            // Site code

            item.SubItems.Add(sSiteCode.Trim());

            // Panel ID

            item.SubItems.Add(sPanelID.Trim());

            // Description

            item.SubItems.Add(sDescription.Trim());

            // Location

            item.SubItems.Add(sLocation.Trim());

            item.SubItems.Add(iLevel.ToString());

            // Loop A

            item.SubItems.Add(sLoopAHead.Trim());

            // Loop B

            item.SubItems.Add(sLoopBHead.Trim());


            // Trace

            if ((iModeTrace & 0x04) == 0x04)
            {
                item.SubItems.Add("ON");
            }
            else
            {
                item.SubItems.Add("OFF");
            }
            // The Status column keeps the whole mode/trace byte as two hex digits, so PrimeDetails
            // can read bits 0x02 and 0x04 again.
            item.SubItems.Add(iModeTrace.ToString("X2"));

            if (iLoopAStatus > 0)
            {
                item.ForeColor = Color.Red;
            }

            item.SubItems.Add(sGw.Trim());

            // The UDP control byte, as two hex digits. PrimeDetails splits it back into the DMS,
            // profile, sensor, power-restore and selector settings.
            item.SubItems.Add(iUDPControl.ToString("X2"));

            // The ECD delay is raised to at least 15. Delays are shown in hex, so 50 appears as
            // 32.
            if (iECDDelay < 15)
            {
                iECDDelay = 15;
            }
            item.SubItems.Add(iECDDelay.ToString("X2"));

            // Data target

            item.SubItems.Add(sDataIp.Trim());

            item.SubItems.Add(iNVDelay.ToString("X2"));


            // This runs on the listener thread, so the row reaches the control through
            // AddToListview.
            AddToListview(item);

        }


        /// <summary>
        /// delegate with the same signature of the control ListView.Items.Add(ListItem item)
        /// </summary>
        /// <param name="item"></param>
        private delegate void AddToListviewDelegate(ListViewItem item);

        /// <summary>
        /// method designed for thread safe access to the control ListView
        /// method without lock that will be called from another thread.
        /// </summary>
        /// <param name="itmX"></param>
        private void AddToListview(ListViewItem itmX)
        {
            // Invoke blocks the listener thread until the UI thread has added the row. Rows
            // therefore appear in arrival order, and the next Receive waits for that.
            if (this.lvModules.InvokeRequired)
            {
                // this method is being executed in the context of another
                // thread (different than the main UI thread), so use the
                // Invoke method to re-execute this method but now
                // in the context of the main UI thread.

                this.lvModules.Invoke(new AddToListviewDelegate(AddToListview), new object[] { itmX });

            }
            else
            {
                // this method is being executed in the context of the
                // main UI thread, so can safely perform the desired
                // operation, in this case add an item in the ListView control.

                this.lvModules.Items.Add(itmX);
                this.lvModules.Refresh();
            }
         }

#endregion NetworkOp

#region UI Ops

        /// <summary>
        /// Empties every edit field and resets each combo to no selection. The search handlers call
        /// it before clearing the list, so no stale values remain for UpdateDetails.
        /// </summary>
        private void ClearDetails()
        {
            txtType.Clear();
            txtMAC.Clear();
            txtIP1.Clear();
            txtIP2.Clear();
            txtIP3.Clear();
            txtIP4.Clear();
            txtMask1.Clear();
            txtMask2.Clear();
            txtMask3.Clear();
            txtMask4.Clear();
            txtGateway1.Clear();
            txtGateway2.Clear();
            txtGateway3.Clear();
            txtGateway4.Clear();
            txtDataAddress1.Clear();
            txtDataAddress2.Clear();
            txtDataAddress3.Clear();
            txtDataAddress4.Clear();
            txtPort.Clear();
            txtSiteCode.Clear();
            txtPanelID.Clear();
            txtDescription.Clear();
            txtLocation.Clear();
            // 0 lies inside nudLevel's range of -20 to 234.
            nudLevel.Value = 0;
            txtLoopA.Clear();
            txtLoopB.Clear();
            optStop.Checked = false;
            optRun.Checked = false;
            cboTrace.SelectedIndex = -1;
            cboUDP.SelectedIndex = -1;
            cboSelectorDefault.SelectedIndex = -1;
            cboPowerRestore.SelectedIndex = -1;
        }



		/// <summary>
		/// Copies the focused row back into the edit panel, then records its IP for UpdateDetails.
		/// Any failure, including having no focused item, stops silently part way and leaves the
		/// earlier fields filled.
		/// </summary>
		private void PrimeDetails()
		{
			// Get the data from the select list item

			try
			{
				txtType.Text = lvModules.FocusedItem.SubItems[VIEW_MODEL].Text;
				txtMAC.Text = lvModules.FocusedItem.SubItems[VIEW_MAC].Text;
				// Octets are read at offsets 0, 4, 8 and 12. This works only on the three-digit
				// form ParseWhoAreYou writes, such as 010 for 10.
				txtIP1.Text = lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(0,3);
				txtIP2.Text = lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(4,3);
				txtIP3.Text = lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(8,3);
				txtIP4.Text = lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(12,3);
				txtMask1.Text = lvModules.FocusedItem.SubItems[VIEW_MASK].Text.Substring(0,3);
				txtMask2.Text = lvModules.FocusedItem.SubItems[VIEW_MASK].Text.Substring(4,3);
				txtMask3.Text = lvModules.FocusedItem.SubItems[VIEW_MASK].Text.Substring(8,3);
				txtMask4.Text = lvModules.FocusedItem.SubItems[VIEW_MASK].Text.Substring(12,3);
				txtPort.Text = lvModules.FocusedItem.SubItems[VIEW_PORT].Text;
				txtSiteCode.Text = lvModules.FocusedItem.SubItems[VIEW_SITECODE].Text;
				txtPanelID.Text = lvModules.FocusedItem.SubItems[VIEW_PANEL].Text;
				txtDescription.Text = lvModules.FocusedItem.SubItems[VIEW_DESCRIPTION].Text;
				txtLocation.Text = lvModules.FocusedItem.SubItems[VIEW_LOCATION].Text;
				// The shown level already has the offset of 20 removed.
				nudLevel.Value = Convert.ToInt16( lvModules.FocusedItem.SubItems[VIEW_LEVEL].Text);
				txtLoopA.Text = lvModules.FocusedItem.SubItems[VIEW_LOOPA].Text;
				txtLoopB.Text = lvModules.FocusedItem.SubItems[VIEW_LOOPB].Text;
                // The Status column is the mode/trace byte in hex, with Run as bit 0x02 and trace
                // as bit 0x04.
                Byte iMode = byte.Parse(lvModules.FocusedItem.SubItems[VIEW_STATUS].Text, System.Globalization.NumberStyles.HexNumber);
                if ((iMode & 0x02) == 0x02)
                {
                    optRun.Checked = true;
                }
                else
                {
                    optStop.Checked = true;
                }
                if ((iMode & 0x04) == 0x04)
                {
                    cboTrace.SelectedIndex = 1;
                }
                else
                {
                    cboTrace.SelectedIndex = 0;
                }

                txtGateway1.Text = lvModules.FocusedItem.SubItems[VIEW_GATEWAY].Text.Substring(0,3);
				txtGateway2.Text = lvModules.FocusedItem.SubItems[VIEW_GATEWAY].Text.Substring(4,3);
				txtGateway3.Text = lvModules.FocusedItem.SubItems[VIEW_GATEWAY].Text.Substring(8,3);
				txtGateway4.Text = lvModules.FocusedItem.SubItems[VIEW_GATEWAY].Text.Substring(12,3);
                iMode = byte.Parse(lvModules.FocusedItem.SubItems[VIEW_UDP].Text, System.Globalization.NumberStyles.HexNumber);
                // Bits 0x01 and 0x08 together select the DMS mode. Neither bit set is OFF, 0x01
                // alone is ON, and 0x08, with or without 0x01, is REPEAT.
                byte uTargetDMS = (byte)(iMode & 0x09);
                if (uTargetDMS == 0)
                {
                    cboUDP.SelectedIndex = 0;
                }
                else if (uTargetDMS == 0x01)
                {
                    cboUDP.SelectedIndex = 1;
                }
                else
                {
                    cboUDP.SelectedIndex = 2;
                }
                if ((iMode & 0x02) == 0x02)
                {
                    chkProfileStart.Checked = true;
                }    
                else
                {
                    chkProfileStart.Checked = false;
                }
                if ((iMode & 0x04) == 0x04)
                {
                    chkNVRefresh.Checked = true;
                }
                else
                {
                    chkNVRefresh.Checked = false;
                }
                // Bit 0x10 is power restore.
                if ((iMode & 0x10) == 0x00)
                {
                    cboPowerRestore.SelectedIndex = 0;
                }
                else
                {
                    cboPowerRestore.SelectedIndex = 1;
                }
                // Bits 0x20 and 0x40 form the selector default. 0x00 is OFF, 0x20 is ON, and 0x40
                // or 0x60 is LAST KNOWN.
                if ((iMode & 0x60) == 0x00)
                {
                    cboSelectorDefault.SelectedIndex = 0;
                }
                else if ((iMode & 0x60) == 0x20)
                {
                    cboSelectorDefault.SelectedIndex = 1;
                }
                else
                {
                    cboSelectorDefault.SelectedIndex = 2;
                }

                // Delay cells are hex, so 32 means 50.
                Byte uDelay = byte.Parse(lvModules.FocusedItem.SubItems[VIEW_DELAY].Text, System.Globalization.NumberStyles.HexNumber);

                // numDelay's minimum is 10, so a smaller value would throw on assignment. It is
                // replaced with the default of 50.
                if (uDelay >= 10)
                {
                    numDelay.Value = uDelay;
                }
                else
                {
                    numDelay.Value = 50;
                }

                // ECD Target
                this.txtDataAddress1.Text = lvModules.FocusedItem.SubItems[VIEW_DATA_TARGET].Text.Substring(0, 3);
                // The data target is split at the same offsets as the IP address.
                this.txtDataAddress2.Text = lvModules.FocusedItem.SubItems[VIEW_DATA_TARGET].Text.Substring(4, 3);
                this.txtDataAddress3.Text = lvModules.FocusedItem.SubItems[VIEW_DATA_TARGET].Text.Substring(8, 3);
                this.txtDataAddress4.Text = lvModules.FocusedItem.SubItems[VIEW_DATA_TARGET].Text.Substring(12, 3);

                Byte uNVDelay = byte.Parse(lvModules.FocusedItem.SubItems[VIEW_NVDELAY].Text, System.Globalization.NumberStyles.HexNumber);

                // numNVDelay also has a minimum of 10, so a smaller value is replaced with 10, its
                // default.
                if (uNVDelay >= 10)
                {
                    numNVDelay.Value = uNVDelay;
                }
                else
                {
                    numNVDelay.Value = 10;
                }

                // Stored last, so it changes only when every step above has succeeded.
                _SelectedIP = MakeIP();

			}
			catch
			{
			}

		}

		/// <summary>
		/// Rebuilds the full settings record from the edit panel and sends it as one message,
		/// either broadcast or to _SelectedIP. Nothing is sent when the IP or gateway fails
		/// validation or the panel ID box is empty. A parse error in any field only beeps.
		/// </summary>
		private void UpdateDetails()
		{
            string sMsg, sData;
			byte iStatus;
            byte iECDDelay, uNVDelay;
			int iLevel;

            // The UDP control byte holds the DMS mode in bits 0x01 and 0x08, with flags ORed in.
            // For example, DMS ON with sensor refresh and power restore gives 0x01 | 0x04 | 0x10 =
            // 0x15. Index -1, when nothing is selected, takes the last branch and gives 0x09.
            int iDeviceMode = cboUDP.SelectedIndex;
            int iUDPControl ;
            if (iDeviceMode == 0)
            {
                iUDPControl = 0;
            }
            else if (iDeviceMode == 1)
            {
                iUDPControl = 0x01;
            }
            else
            {
                iUDPControl = 0x09;
            }
            if (chkProfileStart.Checked)
            {
                iUDPControl |= 0x02;
            }
            if (chkNVRefresh.Checked)
            {
                iUDPControl |= 0x04;
            }
            if (cboPowerRestore.SelectedIndex == 1)
            {
                iUDPControl |= 0x10;
            }
            // LAST KNOWN is written as 0x60. PrimeDetails also reads 0x40 as LAST KNOWN.
            if (cboSelectorDefault.SelectedIndex == 1)
            {
                iUDPControl |= 0x20;
            }
            else if (cboSelectorDefault.SelectedIndex == 2)
            {
                iUDPControl |= 0x60;
            }

            // Both NumericUpDowns top out at 255, so the byte casts do not overflow.
            iECDDelay = (byte)numDelay.Value;
            uNVDelay = (byte)this.numNVDelay.Value;


			// Runs after the byte values are read and before the message is built. It may rewrite
			// the IP and gateway boxes.
			if (!this.ValidateIPAddress())
			{
				return;
			}

            try
            {
                // nudLevel runs from -20 to 234, so the sent byte is 0 to 254. For example, 10
                // becomes 30, written as 1E.
                iLevel = Convert.ToInt16(this.nudLevel.Value + 20);
                // An empty panel ID ends here without any message. Other unparsable numbers throw
                // and beep.
                if (txtPanelID.Text.Length > 0)
                {
                    int iID = int.Parse(txtPanelID.Text);
                    int iPort = int.Parse(txtPort.Text);

                    if (optStop.Checked)
                    {
                        iStatus = 0x00;
                    }
                    else
                    {
                        iStatus = 0x02;
                    }
                    if (cboTrace.SelectedIndex == 1)
                    {
                        // The round trip through hex text leaves iStatus | 0x04, so the result is
                        // 0, 2, 4 or 6.
                        iStatus = byte.Parse((iStatus | 0x04).ToString("X"), System.Globalization.NumberStyles.HexNumber); ;
                    }

                    // The port is sent as 1001 whatever the Port box holds. Parsing iPort above
                    // still makes a non-numeric box throw and beep.
                    iPort = 1001;
                    // The field order follows the reply layout from the MAC onward, without the
                    // model, loop A status and version. 16-bit values go low byte first: 1001 is
                    // 03E9 and is sent as E903, and ID 7 is sent as 0700. Text is space-padded.
                    // iStatus uses decimal format, which matches hex for values up to 9. With a
                    // 12-character MAC the record is 132 characters long.
                    sData = txtMAC.Text + byte.Parse(txtIP1.Text).ToString("X2") + byte.Parse(txtIP2.Text).ToString("X2") + byte.Parse(txtIP3.Text).ToString("X2") + byte.Parse(txtIP4.Text).ToString("X2") +
                        byte.Parse(txtMask1.Text).ToString("X2") + byte.Parse(txtMask2.Text).ToString("X2") + byte.Parse(txtMask3.Text).ToString("X2") + byte.Parse(txtMask4.Text).ToString("X2") +
                        iPort.ToString("X4").Substring(2, 2) + iPort.ToString("X4").Substring(0, 2) +
                        iID.ToString("X4").Substring(2, 2) + iID.ToString("X4").Substring(0, 2) +
                                                txtDescription.Text.PadRight(30, ' ') +
                                                txtLocation.Text.PadRight(10, ' ') +
                                                txtSiteCode.Text.PadRight(10, ' ') +
                                                txtLoopA.Text.PadRight(10, ' ') +
                                                txtLoopB.Text.PadRight(10, ' ') +
                                                iStatus.ToString("00") +
                                                iLevel.ToString("X2") +
                                                iUDPControl.ToString("X2") +
                                                byte.Parse(txtGateway1.Text).ToString("X2") + byte.Parse(txtGateway2.Text).ToString("X2") + byte.Parse(txtGateway3.Text).ToString("X2") + byte.Parse(txtGateway4.Text).ToString("X2") +
                                                iECDDelay.ToString("X2") +
                                                byte.Parse(txtDataAddress1.Text).ToString("X2") + byte.Parse(txtDataAddress2.Text).ToString("X2") + byte.Parse(txtDataAddress3.Text).ToString("X2") + byte.Parse(txtDataAddress4.Text).ToString("X2") +
                                                uNVDelay.ToString("X2");

                    // The length is the decimal character count of sData in three digits, so a
                    // 132-character record starts $000501132, followed by the data and 00*.
                    sMsg = "$000501" + sData.Length.ToString("000") + sData + "00*";


                    if (this.chkBroadcastUpdate.Checked)
                    {
                        Send(sMsg);
                    }
                    else
                    {
                        Send(sMsg, this._SelectedIP);
                    }
                }
            }
            catch (Exception)
            {
                Console.Beep();
            }
		}

        /// <summary>
        /// Builds the address text from the IP boxes as they are currently edited, using
        /// TextSupport.MakeIPString. It is the unicast target for the loop, mode and trace commands
        /// and, through PrimeDetails, the source of _SelectedIP.
        /// </summary>
        private string MakeIP()
        {

            return TextSupport.MakeIPString(this.txtIP1.Text, this.txtIP2.Text, this.txtIP3.Text, this.txtIP4.Text);
        }

		/// <summary>
		/// Starts AppName through the shell. A failure is reported in a message box rather than
		/// thrown.
		/// </summary>
		private void Launch(string AppName)
		{
			try
			{
				System.Diagnostics.Process.Start(AppName);
			}
			catch
			{
				MessageBox.Show(this,"Unable to open '" + AppName + "'.","Start Application",MessageBoxButtons.OK,MessageBoxIcon.Warning);
			}
		}

		private void LaunchDALI(string DbName)
		{
			string sAppName;

            BMDALI_Manager.Properties.Settings AppSettings = new BMDALI_Manager.Properties.Settings();

            sAppName = AppSettings.DCBMMonitor;

			try
			{
				// The database name is quoted as one argument, with any quotes inside it removed
				// so they cannot split the argument.
				System.Diagnostics.Process.Start(sAppName, "\"" + DbName.Replace("\"", string.Empty) + "\"");
			}
			catch
			{
				MessageBox.Show(this,"Unable to open '" + sAppName + "'.","Start Application",MessageBoxButtons.OK,MessageBoxIcon.Warning);
			}
		}

		/// <summary>
		/// Opens a browser on the focused row's IP. Convert.ToByte drops the padding, so 010
		/// becomes 10 in the URL. Any failure, including having no focused row, is ignored.
		/// </summary>
		private void OpenUrl()
		{
			try
			{
				string sURL;
				byte b;

				b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(0,3));
				sURL = "http://" + b.ToString("0");

				b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(4,3));
				sURL = sURL + "." + b.ToString("0");

				b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(8,3));
				sURL = sURL + "." + b.ToString("0");

				b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(12,3));
				sURL = sURL + "." + b.ToString("0");

				// On Unix the URL is handed to xdg-open. Elsewhere Process.Start passes it to the
				// shell.
				if (Environment.OSVersion.Platform == PlatformID.Unix)
					System.Diagnostics.Process.Start("xdg-open", "\"" + sURL + "\"");
				else
					System.Diagnostics.Process.Start(sURL);
			}
			catch {}
		}

		/// <summary>
		/// Handles the address the same way as OpenUrl, but with an ftp scheme and a fixed folder
		/// path. It is used for DC230 rows.
		/// </summary>
		private void OpenFTP()
		{
            string sURL;
            byte b;
            try
            {


                b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(0, 3));
                sURL = "ftp://" + b.ToString("0");

                b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(4, 3));
                sURL = sURL + "." + b.ToString("0");

                b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(8, 3));
                sURL = sURL + "." + b.ToString("0");

                b = Convert.ToByte(lvModules.FocusedItem.SubItems[VIEW_IP].Text.Substring(12, 3));
                sURL = sURL + "." + b.ToString("0");
                sURL = sURL + "/Flash%20Storage/";
                if (Environment.OSVersion.Platform == PlatformID.Unix)
                    System.Diagnostics.Process.Start("xdg-open", "\"" + sURL + "\"");
                else
                    System.Diagnostics.Process.Start(sURL);
            }
            catch { }
		}

		/// <summary>
		/// Reverses the byte order of a 32-bit address. IPAddress(long) treats the low byte as the
		/// first octet, and the bytes are then reassembled with the first octet highest, so
		/// 0x0100007F returns 0x7F000001.
		/// </summary>
		static uint IPAddressToLongBackwards(uint IPAddr)
		{
			// initialize an IPAddress object with the passed IPAddress
			System.Net.IPAddress objIPAddress = new System.Net.IPAddress(IPAddr);
			
			// Get the array of bytes
			byte[] byteIP = objIPAddress.GetAddressBytes();

			uint convertedValue = ((uint) byteIP[0] ) << 24;
			convertedValue += (uint) byteIP[1] << 16;
			convertedValue += (uint) byteIP[2] << 8;
			convertedValue += (uint) byteIP[3];

			// return the value
			return convertedValue;
		}

		/// <summary>
		/// Toggles the edit panel and resizes lvModules to fill the space above it. mnuSettings and
		/// the Edit toolbar button then show the new state.
		/// </summary>
		private void TogglePanel()
		{
			//  Show / Hide the data entry panel, adjust the list view size

			this.pnlController.Visible = !this.pnlController.Visible;

			if (!this.pnlController.Visible)
			{
				this.lvModules.Height = this.ClientSize.Height - this.lvModules.Top;
			}
			else
			{
				this.lvModules.Height = this.ClientSize.Height - this.lvModules.Top - this.pnlController.Height;
			}

			this.mnuSettings.Checked = this.pnlController.Visible;

            this.tbbMaintenance.Pushed = pnlController.Visible;
		}

#endregion UI Ops

		/// <summary>
		/// Assigning a new comparer re-sorts the rows by the clicked column index.
		/// </summary>
		private void lvModules_ColumnClick(object sender, System.Windows.Forms.ColumnClickEventArgs e)
		{
			lvModules.ListViewItemSorter = new ListViewItemComparer(e.Column);
		}

		/// <summary>
		/// A double-click opens either an FTP folder or the monitor application, with a database
		/// named after the row.
		/// </summary>
		private void lvModules_DoubleClick(object sender, System.EventArgs e)
		{
            // Load the monitor database, get the panel type first

            string sPanelType, DbName;

            // The Description column selects the action. DC230 must match exactly after trimming.
            sPanelType = lvModules.FocusedItem.SubItems[VIEW_DESCRIPTION].Text.Trim();

            // DC230 controllers are opened over FTP

            if (sPanelType == "DC230")
            {
                OpenFTP();
            }
            else
            {

                int iPanelID = Convert.ToInt32(lvModules.FocusedItem.SubItems[VIEW_PANEL].Text);
                // The database name is the description, an underscore, the panel ID and .mdb, so a
                // row described X with ID 7 gives X_7.mdb.
                DbName = sPanelType + "_" + iPanelID.ToString() + ".mdb";

                LaunchDALI(DbName);
            }
		}
        private void lvModules_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                string sVer = lvModules.FocusedItem.SubItems[VIEW_MODEL].Text;
            }
            catch {}

        }

        /// <summary>
        /// Every click reloads the edit panel from the focused row, which discards unsaved edits.
        /// </summary>
        private void lvModules_Click(object sender, System.EventArgs e)
		{
			PrimeDetails();
		}

        private void cmdSearch_Click(object sender, System.EventArgs e)
        {
            Console.WriteLine("cmdSearch_Click");
        }


		private void cmdUpdate_Click(object sender, System.EventArgs e)
		{
			UpdateDetails();
		}

		/// <summary>
		/// The loop commands need the 12-character MAC that PrimeDetails copies in. They go to the
		/// address in the IP boxes at the moment of the click, not to _SelectedIP.
		/// </summary>
		private void cmdLoopA_Click(object sender, System.EventArgs e)
		{
            if (this.txtMAC.Text.Length < 12)
            {
                return;
            }
			string sMsg;
            // The three loop commands share one template and differ only in the 16 characters
            // after the MAC: 01 and 05 for DALI A, 02 and 05 for DALI B, and all zeros for OFF.
            sMsg = "$000014027" + txtMAC.Text +"0100000005000000*";
            Send(sMsg, this.MakeIP());
		}

		private void cmdLoopB_Click(object sender, System.EventArgs e)
		{
            if (this.txtMAC.Text.Length < 12)
            {
                return;
            }
            string sMsg;
            sMsg = "$000014027" + txtMAC.Text + "0200000005000000*";
            Send(sMsg, this.MakeIP());
		}

		private void cmdOff_Click(object sender, System.EventArgs e)
		{
            if (this.txtMAC.Text.Length < 12)
            {
                return;
            }
			string sMsg;
            sMsg = "$000014027" + txtMAC.Text + "0000000000000000*";
           Send(sMsg, this.MakeIP());
		}

		/// <summary>
		/// Handler of the Status button and, through mnuStatus, of the View Status menu item.
		/// </summary>
		private void cmdUrl_Click(object sender, System.EventArgs e)
		{
			OpenUrl();
		}

		private void cmdUploadBallast_Click(object sender, System.EventArgs e)
		{
			MessageBox.Show(this,"cmdUploadBallast");
		}

		private void cmdRestore_Click(object sender, System.EventArgs e)
		{
			MessageBox.Show(this,"cmdRestoreBallast");
		}

		private void picLogo_Click(object sender, System.EventArgs e)
		{
		}

		#region Toolbar, Menu Handling

		/// <summary>
		/// Cases follow the button order in toolBar.Buttons: 0 Search, 1 Status, 2 Trace, 3
		/// Upgrade, 4 Edit, 5 Help. Adding or reordering buttons shifts them.
		/// </summary>
		private void toolBar_ButtonClick(object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			switch (toolBar.Buttons.IndexOf(e.Button))
			{

				// Clicking the Search button itself runs the all-controllers search. Its drop-down
				// offers the filtered searches.
				case 0:		// Search Network
                    if (!DoChallange())
                    {
                        return;
                    }
                    mnuSearchAll.PerformClick();

					break;

				case 1:		// URL
					OpenUrl();

					break;

				case 2:		// Monitor
                    if (!DoChallange())
                    {
                        return;
                    }
                    Launch("dcbmtrace.exe");
				
					break;

				case 3:		// Upgrade
					Launch("bmupdate.exe");
					break;

				case 4:		// Set-up
                    TogglePanel();
            
					break;

				case 5:		// Help
                    DisplayHelp();
					break;
			}
		}

        /// <summary>
        /// Returns true, so every action it guards goes ahead.
        /// </summary>
        private bool DoChallange()
        {
            return true;

        }

		/// <summary>
		/// The order matters: the list is cleared and the listener started before the query goes
		/// out, so early replies are caught and land in an empty list.
		/// </summary>
		private void mnuSearchAll_Click(object sender, System.EventArgs e)
		{
            if (!DoChallange())
            {
                return;
            }
			ClearDetails();

            lvModules.Items.Clear();
            // Send search message


            this.StartListener();

            // This query goes to every controller. The alarm searches differ from it only in the
            // character before FF, which is 1 or 2, and the level search replaces the FF itself.
            string sMsg = "$00050200400FF00*";
            Send(sMsg);
		}

		private void mnuSearchAlarms_Click(object sender, System.EventArgs e)
		{
            if (!DoChallange())
            {
                return;
            }
			ClearDetails();

            lvModules.Items.Clear();
            // Send search message
            this.StartListener();
            string sMsg = "$00050200401FF00*";
            Send(sMsg);
		}

		private void mnuSearchOK_Click(object sender, System.EventArgs e)
		{
            if (!DoChallange())
            {
                return;
            }
			ClearDetails();

            lvModules.Items.Clear();
            // Send search message
            this.StartListener();

            string sMsg = "$00050200402FF00*";
            Send(sMsg);
		}

		/// <summary>
		/// The dialog is shown only after DoChallange passes. On OK, the chosen level replaces FF
		/// in the all-controllers query as two hex digits, so 30 gives 1E.
		/// </summary>
		private void mnuSearchLevel_Click(object sender, System.EventArgs e)
		{
            string sMsg;
			dlgLevel dlg = new dlgLevel();
            if (!DoChallange())
            {
                return;
            }
			if (dlg.ShowDialog() == DialogResult.OK)
			{
				ClearDetails();

                lvModules.Items.Clear();
                // Send search message
                this.StartListener();

                sMsg = "$00050200400" + dlg.m_Level.ToString("X2") + "00*";
                Send(sMsg);
			}
		}

        /// <summary>
        /// Broadcast to every controller. The On and Off strings differ only in the 1 or 0 before
        /// the trailing 00*.
        /// </summary>
        private void mnuAllTraceOn_Click(object sender, System.EventArgs e)
        {
            if (!DoChallange())
            {
                return;
            }
            string sMsg = "$000001004003100*";
            Send(sMsg);
        }

        private void mnuAllTraceOff_Click(object sender, System.EventArgs e)
        {
            if (!DoChallange())
            {
                return;
            }
            string sMsg = "$000001004003000*";
            Send(sMsg);
        }

        /// <summary>
        /// Trace for the selected controller. It uses the broadcast template with the leading 000
        /// replaced by the panel ID, and is sent to the address in the IP boxes.
        /// </summary>
        private void mnuTraceOn_Click(object sender, System.EventArgs e)
        {
            if (!DoChallange())
            {
                return;
            }
            // Nothing is sent before a device has been selected: an empty ID box would make
            // Convert throw.
            if (this.txtPanelID.Text.Length == 0)
            {
                return;
            }
            string Msg;
            int iPanelID = Convert.ToInt32(this.txtPanelID.Text);
            // Panel ID is written as three decimal digits, for example 7 as "007".
            Msg = "$" + iPanelID.ToString("000") + "001004003100*";
            Send(Msg, this.MakeIP());
        }

        private void mnuTraceOff_Click(object sender, System.EventArgs e)
        {
            if (!DoChallange())
            {
                return;
            }
            if (this.txtPanelID.Text.Length == 0)
            {
                return;
            }
            string Msg;
            int iPanelID = Convert.ToInt32(this.txtPanelID.Text);
            Msg = "$" + iPanelID.ToString("000") + "001004003000*";
            Send(Msg, this.MakeIP());
        }

		#endregion Toolbar, Menu Handling

		/// <summary>
		/// The menu items reuse the buttons' handlers through PerformClick, so the same checks
		/// apply.
		/// </summary>
		private void mnuStatus_Click(object sender, System.EventArgs e)
		{
			cmdStatus.PerformClick();
		}

		private void mnuLoopA_Click(object sender, System.EventArgs e)
		{
			cmdLoopA.PerformClick();
		}

		private void mnuLoopB_Click(object sender, System.EventArgs e)
		{
			cmdLoopB.PerformClick();
		}

		private void mnuOff_Click(object sender, System.EventArgs e)
		{
			cmdOff.PerformClick();
		}

        /// <summary>
        /// Addressed the same way as the trace commands. Run and Stop differ only in the 1 or 0
        /// before the trailing 00*.
        /// </summary>
        private void mnuModeRun_Click(object sender, System.EventArgs e)
        {
            // Nothing is sent before a device has been selected.
            if (this.txtPanelID.Text.Length == 0)
            {
                return;
            }
            string sMsg;
            int iPanelID = Convert.ToInt32(this.txtPanelID.Text);
            sMsg = "$" + iPanelID.ToString("000") + "001004001100*";
            Send(sMsg, this.MakeIP());
        }

        private void mnuModeStop_Click(object sender, System.EventArgs e)
        {
            if (this.txtPanelID.Text.Length == 0)
            {
                return;
            }
            string sMsg;
            int iPanelID = Convert.ToInt32(this.txtPanelID.Text);
            sMsg = "$" + iPanelID.ToString("000") + "001004001000*";
            Send(sMsg, this.MakeIP());
        }

		/// <summary>
		/// Routes to the toolbar's trace item for the selected controller.
		/// </summary>
		private void mnuUDPTraceOn_Click(object sender, System.EventArgs e)
		{
            mnuTraceOn.PerformClick();
		}

		private void mnuUDPTraceOff_Click(object sender, System.EventArgs e)
		{
			mnuTraceOff.PerformClick();
		}

        private void mnuSettings_Click(object sender, System.EventArgs e)
        {
            TogglePanel();
        }

        private void mnuController_Popup(object sender, System.EventArgs e)
        {
        }

        private void mnuSearch_Popup(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Looks for the help file next to the executable. Errors from ShowHelp are reported in a
        /// message box.
        /// </summary>
        private void DisplayHelp()
        {
            string sHelpFileName;

            sHelpFileName = System.Windows.Forms.Application.StartupPath + "\\" + "DC_MGR_ HELP.chm";
            
            try
            {
                Help.ShowHelp(this, sHelpFileName);

            }
            catch (Exception)
            {
                MessageBox.Show("Cannot load the help file: " + sHelpFileName);
            }

        }

        /// <summary>
        /// Keeps the panel ID box to a whole number from 1 to 999. Invalid text loses its last
        /// character, and an invalid single character clears the box, so 0 becomes empty and 12x
        /// becomes 12.
        /// </summary>
        private void txtPanelID_TextChanged(object sender, System.EventArgs e)
        {
            // Validate panel id

            string testInput = String.Empty;
            int result = 0;
            bool IsSet = false;
            System.Windows.Forms.TextBoxBase ctl = (System.Windows.Forms.TextBoxBase)sender;
            try
            {
                testInput = ctl.Text;
                result = int.Parse(testInput);
                if ((result > 0) && (result < 1000))
                {
                    IsSet = true;
                }
            }
            catch (Exception)
            {

            }

            if (!IsSet)
            {
                if (testInput.Length < 2)
                {
                    ctl.Text = string.Empty;
                }
                else
                {
                    // Assigning Text raises TextChanged again, so the shortened text is checked in
                    // turn until it is valid or empty.
                    ctl.Text = testInput.Substring(0, testInput.Length - 1);
                }
                // Moves the caret to the end after the text is replaced.
                ctl.SelectionStart = ctl.Text.Length;
            }

            Console.WriteLine("Key = " + testInput);
        }

        /// <summary>
        /// Shared by every IP, mask, gateway and data address box. It accepts 0 to 255 and trims
        /// invalid input the same way as txtPanelID_TextChanged, so 256 becomes 25.
        /// </summary>
        private void txtIP1_TextChanged(object sender, System.EventArgs e)
        {
            // Validate value in IP and mask address

            string testInput = String.Empty;
            int result = 0;
            System.Windows.Forms.TextBoxBase ctl = (System.Windows.Forms.TextBoxBase)sender;
            bool IsSet = false;

            try
            {
                testInput = ctl.Text;
                result = int.Parse(testInput);
                if ((result >= 0) && (result <= 0xFF))
                {
                    IsSet = true;
                }
            }
            catch (Exception)
            {

            }

            if (!IsSet)
            {
                if (testInput.Length < 2)
                {
                    ctl.Text = string.Empty;
                }
                else
                {
                    ctl.Text = testInput.Substring(0, testInput.Length - 1);
                }
                ctl.SelectionStart = ctl.Text.Length;
            }


        }

        /// <summary>
        /// Hides the logo box when the window is narrower than 600 pixels and shows it again when
        /// it is wider.
        /// </summary>
        private void frmMain_SizeChanged(object sender, System.EventArgs e)
        {
            Console.WriteLine("Width " + this.Width.ToString());

            if (this.Width < 600)
            {
                this.transBox1.Visible = false;
            }
            else
            {
                if (!transBox1.Visible)
                {
                    transBox1.Visible = true;
                }
            }
        }

        /// <summary>
        /// Starts the firmware utility by name. Any failure is ignored.
        /// </summary>
        private void mnuEditBMUpdate_Click(object sender, System.EventArgs e)
        {
            try
            {
                System.Diagnostics.Process.Start("BMUpdate.exe");
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Asks for a base address and host range, saves them as the new defaults, then sends the
        /// all-controllers query to each host in turn. The loop runs on the UI thread with a 20 ms
        /// pause per host, while the listener thread collects the replies.
        /// </summary>
        private void mnuSearchAddress_Click(object sender, System.EventArgs e)
        {
            dlgSearchRange dlg = new dlgSearchRange();
            BMDALI_Manager.Properties.Settings AppSettings = new BMDALI_Manager.Properties.Settings();
            if (!DoChallange())
            {
                return;
            }
            dlg.Base = AppSettings.SearchBase;
            dlg.Start = AppSettings.SearchStart;
            dlg.End = AppSettings.SearchEnd;
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                this.Cursor = Cursors.WaitCursor;
                string sBase = dlg.Base;
                byte uStart = dlg.Start;
                byte uEnd = dlg.End;
                AppSettings.SearchBase = sBase;
                AppSettings.SearchStart = uStart;
                AppSettings.SearchEnd = uEnd;
                AppSettings.Save();
                ClearDetails();
                lvModules.Items.Clear();
                // Started before the first query, as in the other searches.
                StartListener();
                string sMsg = "$00050200400FF00*";
                string sIPAddress;
                // With base B, start 10 and end 12, the queries go to B.10, B.11 and B.12. When
                // end is not above start, only B.start is queried. If broadcast update is checked,
                // each Send goes to GroupAddress instead.
                if (uEnd > uStart)
                {
                    // range is an int, so an end of 255 does not wrap the loop.
                    for (int range = uStart; range <= uEnd; range++)
                    {
                        sIPAddress = sBase + "." + range.ToString();
                        Send(sMsg, sIPAddress);
                        Thread.Sleep(20);
                    }
                }
                else
                {
                    sIPAddress = sBase + "." + uStart.ToString();
                    Send(sMsg, sIPAddress);
                }
                this.Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// Click fires after the box has toggled, so Checked already holds the new value that is
        /// saved.
        /// </summary>
        private void chkBroadcastUpdate_Click(object sender, System.EventArgs e)
        {
            BMDALI_Manager.Properties.Settings AppSettings = new BMDALI_Manager.Properties.Settings();
            AppSettings.BroadcastSearch = chkBroadcastUpdate.Checked;
            AppSettings.Save();
        }

        /// <summary>
        /// Checks the IP and gateway boxes before UpdateDetails builds its message. On the first
        /// problem it shows a message and returns false. The boxes are first normalised through
        /// TextSupport.TrimStartWithCheck, so their text may change.
        /// </summary>
        private bool ValidateIPAddress()
        {
            txtIP1.Text = TextSupport.TrimStartWithCheck(this.txtIP1.Text);
            txtIP2.Text = TextSupport.TrimStartWithCheck(this.txtIP2.Text);
            txtIP3.Text = TextSupport.TrimStartWithCheck(this.txtIP3.Text);
            txtIP4.Text = TextSupport.TrimStartWithCheck(this.txtIP4.Text);
            txtGateway1.Text = TextSupport.TrimStartWithCheck(this.txtGateway1.Text);
            txtGateway2.Text = TextSupport.TrimStartWithCheck(this.txtGateway2.Text);
            txtGateway3.Text = TextSupport.TrimStartWithCheck(this.txtGateway3.Text);
            txtGateway4.Text = TextSupport.TrimStartWithCheck(this.txtGateway4.Text);

            IPAddress ip;
            if(!CheckForValidIPAddress(txtIP1.Text, txtIP2.Text, txtIP3.Text, txtIP4.Text, out ip ))
            {
                MessageBox.Show("Invalid IP address", "DALI Manager");
                return false;
            }
            // Validate gateway
            txtGateway1.Text = TextSupport.TrimStartWithCheck(this.txtGateway1.Text);
            txtGateway2.Text = TextSupport.TrimStartWithCheck(this.txtGateway2.Text);
            txtGateway3.Text = TextSupport.TrimStartWithCheck(this.txtGateway3.Text);
            txtGateway4.Text = TextSupport.TrimStartWithCheck(this.txtGateway4.Text);

            IPAddress gateway;
            if(!CheckForSkipIPAddress(txtGateway1.Text, txtGateway2.Text, txtGateway3.Text, txtGateway4.Text, out gateway))
            {
                MessageBox.Show("Invalid Default gateway", "DALI Manager");
                return false;
            }

            // The IP and gateway addresses are both valid.
            // Check they are not identical

            if(ip.Equals(gateway ))
            {
                // Rejects a gateway equal to the device address. An all-zero or all-255 gateway
                // becomes IPAddress.Broadcast, which cannot equal an accepted IP, because an
                // accepted IP's last octet is never 255.
                MessageBox.Show("IP address and Default gateway", "DALI Manager");
                return false;
            }

            return true;

        }
        /// <summary>
        /// Accepts four decimal octets when the last one is neither 0 nor 255 and IPAddress.Parse
        /// accepts the joined text. ip stays null on failure.
        /// </summary>
        private bool CheckForValidIPAddress( string seg1, string seg2, string seg3, string seg4, out IPAddress ip )
        {
            ip = null;
            try
            {
                // byte.Parse also rejects empty text and values above 255, and both cases are
                // caught below.
                byte fourth = byte.Parse(seg4);
                if ((fourth == 0) || (fourth == 0xFF))
                {
                    // Not a valid device address
                    return false;
                }
                string address = seg1 + "." + seg2 + "." + seg3 + "." + seg4;
                ip = System.Net.IPAddress.Parse(address);

            }
            catch (Exception)
            {
                // Not a valid address
                return false;
            }

            return true;
        }
        /// <summary>
        /// Like CheckForValidIPAddress, but all four octets must parse as bytes, and an all-zero or
        /// all-255 address is accepted and returned as IPAddress.Broadcast.
        /// </summary>
        private bool CheckForSkipIPAddress(string seg1, string seg2, string seg3, string seg4, out IPAddress ip)
        {
            ip = null;
            try
            {
                byte first = byte.Parse(seg1);
                byte second = byte.Parse(seg2);
                byte third = byte.Parse(seg3);
                byte fourth = byte.Parse(seg4);
                // A sum of 0 needs every octet to be 0, and a sum of 1020 needs every octet to be
                // 255, so the sum detects exactly those two addresses.
                int sum = first + second + third + fourth;
                if ((sum == 0 ) || (sum == (4*255)))
                {
                    ip = IPAddress.Broadcast;
                    return true;
                }
                else if ((fourth == 0) || (fourth == 0xFF ))
                {
                    // Not a valid device address
                    return false;
                }
                string address = seg1 + "." + seg2 + "." + seg3 + "." + seg4;
                ip = System.Net.IPAddress.Parse(address);

            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }
    }
}
