/*
 * Drives DALI emergency-lighting checks over networked controllers and keeps the results in a
 * store database. Device rows come from the controller .mdb files in the data folder, filtered by
 * the chosen template, and each row's Tag holds its DaliController; tests, templates and per-row
 * Records live in StatusReports.mdb under the config folder. TestStart sets m_Mode and m_State,
 * then starts PollThread. That thread takes one step per pass: DoScanController for status tests,
 * or the START → POLL1 → WAIT → POLL2 → STOP stages for emergency tests. Each step fetches its row
 * through GetNextAddress and the shared m_PollPosition cursor, and all steps reuse the one
 * DaliSocket, reopening it when the row's controller differs. Menu handlers create, edit and
 * delete templates and tests, open reports, and set m_ThreadStop under m_Locker to end a run.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.ComponentModel;
using System.Data;
using System.Data.OleDb;
using System.Drawing;
using System.Threading;
using System.IO;
using System.Windows.Forms;

using PrintableListView;
using DaliSupportMDB;
using DaliSkt;
using DaliUtils;

namespace Controllers
{
public partial class frmMain : System.Windows.Forms.Form
    {
        // Fields

        private const byte QUERY_EMERGENCY_MODE = 0xFA;      // 250
        private const byte QUERY_FEATURES = 0xFB;            // 251
        private const byte QUERY_FAILURE_STATUS = 0xFC;      // 252
        private const byte QUERY_EMERGENCY_STATUS = 0xFD;    // 253
        /// <summary>
        /// Read by DoScanBallast only when a test is being judged failed or unfinished; the decoded
        /// value is appended to the Status text after "Duration time".
        /// </summary>
        private const byte QUERY_DURATION_TEST_RESULT = 0xF3;    // 243
        /// <summary>
        /// Sent by ResetEmergencyDurationTest just before each duration start, and on demand by
        /// DALI_ResetDurationFlag.
        /// </summary>
        private const byte RESET_DURATION_FLAG = 0xE7;          // 231
        /// <summary>
        /// Sent by SendResetEmergencyFunctionTest before each function start, by
        /// ResetEmergencyFunctionTest and by DALI_ResetFunctionFlag.
        /// </summary>
        private const byte RESET_FUNCTION_FLAG = 0xE6;         // 230
        /// <summary>
        /// tmrStop_Tick sends this to every listed row in turn, and DALI_StopTest sends it to the
        /// selected row only.
        /// </summary>
        private const byte STOP_TEST = 0xE5;                    // 229
        /// <summary>
        /// A plain query sent through BallastQuery with no enabling frame. DoScanBallast treats a
        /// reply of 1 as a device it can test and labels any other reply "Dali Ballast".
        /// </summary>
        private const byte QUERY_DEVICE_TYPE = 0x99;
        private const byte START_DURATION_TEST = 0xE4;          // 228
        /// <summary>
        /// Sent as a type-3 DaliSend with data byte 1 (ExtendedQuery passes the device type
        /// instead) directly before every extended command, because a DALI device only reads the
        /// next command as a device-type-1 extended command after this enabling frame.
        /// </summary>
        private const byte ENABLE_DEVICE_TYPE_1 = 0xC1;         // 193 Enable device 1 special fields
        /// <summary>
        /// Windows broadcasts this message when hardware is added or removed; WndProc uses it to
        /// bring the dongle challenge forward.
        /// </summary>
        private const int WM_DEVICECHANGE = 0x219;              // 537

        // List columns
        private const int COL_SITECODE = 0;
        /// <summary>
        /// Sub-item indexes of an lvwDevices row. GetDevices, LoadSheet and mnuImport_Click add
        /// sub-items in exactly this order, and SaveSheet, SetListviewText and ExtractItemData read
        /// them by these numbers, so the constants and the add order must change together.
        /// </summary>
        private const int COL_CONTROLLERID = 1;
        private const int COL_DB = 2;
        private const int COL_LEVEL = 3;
        private const int COL_DALI = 4;
        private const int COL_DEVICECODE = 5;
        private const int COL_DEVICETYPE = 6;
        private const int COL_LUMINAIRE = 7;
        private const int COL_LOCATION = 8;
        private const int COL_DATE = 9;
        private const int COL_CONDITION = 10;
        private const int COL_STATUS = 11;

        /// <summary>
        /// Guards m_ThreadStop, which menu and closing handlers set on the UI thread and PollThread
        /// reads once per step; being static, one lock serves every instance of the form.
        /// </summary>
        private static object m_Locker = new object();
        /// <summary>
        /// Connection to the controller file being read. PrimeSheet creates it anew and opens each
        /// allowed file in turn; GetDetails and GetDevices query whichever file is open at the
        /// moment.
        /// </summary>
        private DaliSupportMDB.OPCSupport m_DB = new DaliSupportMDB.OPCSupport();
        /// <summary>
        /// The single network link to a controller, shared by the poll thread, the stop timer and
        /// the control commands. Each caller compares its IPAddress (and usually Loop) with the
        /// target row and reopens it when they differ. Clearing IPAddress, or setting it to "0"
        /// after a failed open, makes the next comparison fail so the next row reconnects.
        /// </summary>
        private DaliSkt.DaliSocket m_NetDali = new DaliSocket();
        /// <summary>
        /// Converts raw mode, status and failure bytes into the text shown in the Status column.
        /// </summary>
        private DaliUtils.modDALI m_modDali = new DaliUtils.modDALI();
        /// <summary>
        /// Template in force. Its filters choose which files and devices PrimeFolder lists, its ID
        /// is saved as the last template, and its TestDuration sets the wait of duration runs.
        /// TemplateNew, PrimeFromTemplate and LoadSheet replace it, and DeleteTemplate sets it to
        /// null.
        /// </summary>
        private DaliSupportMDB.EMTemplates m_Template = new DaliSupportMDB.EMTemplates();
        private DaliSupportMDB.EMTests m_Tests = new DaliSupportMDB.EMTests();
        /// <summary>
        /// Holds controllers by controller ID with their two loops, plus a per-device in-progress
        /// flag keyed by panel, loop and address. DoStartEmergencyTest and DoScanBallast set that
        /// flag, and DoScanBallast reads it.
        /// </summary>
        private DaliHome m_DaliHome = new DaliHome();
        /// <summary>
        /// Test type of the current run. It starts as a status test and is overridden by the
        /// command line, the new-test dialog or an opened test. The status-bit helpers below read
        /// it to decide which bits count.
        /// </summary>
        private DaliUtils.modDALI.EMTestType m_Mode = DaliUtils.modDALI.EMTestType.TEST_STATUS;
        /// <summary>
        /// One flag per 16-device bank of a controller (2 loops × 64 addresses = 128 devices = 16
        /// banks). A flag is set once its bank has been read, so DoScanController fetches each bank
        /// only once per controller; ClearBanks resets all flags when the controller changes.
        /// </summary>
        private bool[] m_Bank = new bool[16];
        /// <summary>
        /// Cached state per device number (Loop*64 + Addr), filled a bank at a time by PrimeBank.
        /// Every slot is created in the constructor, so PrimeBank and DoScanController never meet a
        /// null entry.
        /// </summary>
        private DaliItem[] m_Ballasts = new DaliItem[129];
        /// <summary>
        /// Indexed by GetNVType with values 0..4.
        /// </summary>
        private string[] m_NVType = new string[5] { "Point", "Light Sensor", "Sequence", "Group", "Ethernet (UDP)" };
        private string[] m_ProfileType = new string[] { "No Change", "Maint", "Action", "Toggle", "Advanced", "Dimmer", "Light Level", "Disabled","-" };

        /// <summary>
        /// Controller of the file currently being read. GetDetails sets it and GetDevices tags each
        /// new row with it, so for every file the two must run in that order.
        /// </summary>
        private DaliController m_Controller;
        /// <summary>
        /// Stage of the emergency test that PollThread dispatches on. DoStartEmergencyTest moves it
        /// to POLL1, DoScanBallast moves it to WAIT or STOP at the end of the list, and
        /// DoEmergencyWait moves it to POLL2.
        /// </summary>
        private EMTestState m_State;
        /// <summary>
        /// Stop request for PollThread; read and written only under m_Locker.
        /// </summary>
        private bool m_ThreadStop;
        /// <summary>
        /// m_ChallangeTime and m_ChallangeDiff schedule the dongle check: tmrWatchDog_Tick runs it
        /// once more than m_ChallangeDiff minutes have passed since m_ChallangeTime.
        /// </summary>
        private DateTime m_ChallangeTime;
        private int m_ChallangeDiff;
        /// <summary>
        /// File name of the controller file being read; GetDetails copies it onto the controller so
        /// SaveSheet can store each row's source file.
        /// </summary>
        private string m_Database;
        private string m_DataFolder;
        private string m_Path;
        /// <summary>
        /// Path of the results store, which holds the Tests, Templates and Records tables; rebuilt
        /// whenever the config folder changes.
        /// </summary>
        private string m_StoreDB;
        private string m_ConfigFolder;
        /// <summary>
        /// Poll-only run: DoScanBallast then reports status and failure text for every device, not
        /// only for devices whose test is pending or has finished.
        /// </summary>
        private bool m_JustPoll;
        /// <summary>
        /// When set, the application exits as PollThread ends, and FinishTest does not offer the
        /// error report.
        /// </summary>
        private bool m_CloseAtEnd;
        /// <summary>
        /// Number of controller files in the last listing that had at least one matching point;
        /// written to the console only.
        /// </summary>
        private int m_Loops;
        /// <summary>
        /// Cursor into lvwDevices for the current pass, where -1 means before the first row.
        /// GetNextAddress advances it, and each stage resets it to -1 to begin its next pass over
        /// the list.
        /// </summary>
        private int m_PollPosition;
        /// <summary>
        /// ID of the Tests row that SaveSheet writes Records for and that the stop menu can delete.
        /// </summary>
        private int m_CurrentTest;
        private bool m_AutoSave;
        /// <summary>
        /// Minutes to wait in a function test; TestStart copies it into m_TargetDelay for function
        /// runs.
        /// </summary>
        private int m_FunctionDelay;
        /// <summary>
        /// Errors found in the current run, counted on the first pass only (offline retry passes do
        /// not add to it); FinishTest reports the total.
        /// </summary>
        private int m_GlobalErrors;
        /// <summary>
        /// m_StartDelay and m_TargetDelay drive DoEmergencyWait, which waits until the minutes
        /// elapsed since m_StartDelay reach m_TargetDelay.
        /// </summary>
        private DateTime m_StartDelay;
        private dlgOptions.DurationType m_TestType;
        private int m_TargetDelay;
        private ScanType m_ScanType;
        /// <summary>
        /// Bank of the device being handled by DoScanController.
        /// </summary>
        private byte m_BankPos;
        /// <summary>
        /// True while the current controller connection is usable. PrimeBank stores bank data only
        /// when it is set, so after a failed connect every device of the bank reads as offline.
        /// </summary>
        private bool m_LastRead;
        /// <summary>
        /// Set during retry passes, which revisit only rows whose Status reads Offline; errors are
        /// not counted again while it is set.
        /// </summary>
        private bool m_OfflineScan;
        /// <summary>
        /// Retry passes made so far; DoScanController allows four.
        /// </summary>
        private int m_OfflineRetries;
        /// <summary>
        /// Set when any row goes offline during a pass; it decides whether another retry pass
        /// follows.
        /// </summary>
        private bool m_SomeOffLine;
        /// <summary>
        /// Worker started by TestStart.
        /// </summary>
        public Thread m_PollThread;

        /// <summary>
        /// Delegates used to run list and menu access on the UI thread through Control.Invoke when
        /// the caller is PollThread.
        /// </summary>
        private delegate bool GetCheckedListviewDelegate(ListViewItem Item);
        private delegate void GetFromListviewDelegate();
        private delegate void FinishTestDelegate();
        private delegate void SaveSheetDelegate(int nID);
        public delegate void SetStopMenuDelegate(bool bState);
        private delegate void SetListviewTextDelegate(ListViewItem Item, string sStatus,string sDate,string sCondition);

        /// <summary>
        /// Hardware key. Its network count and allow flags decide which menus are enabled, whether
        /// connections and status tests are permitted, and whether command-line runs happen.
        /// </summary>
        public DongleSupport m_Dongle = new DongleSupport();
        /// <summary>
        /// Controller files the key permits; PrimeSheet and LoadSheet leave out any file it
        /// refuses.
        /// </summary>
        public AllowedFiles m_AllowedFiles = new AllowedFiles();
         
        public enum ScanType
        {
            SCANTYPE_BALLAST = 0,
            SCANTYPE_CONTROLLER = 1
        }

        /// <summary>
        /// Loads the saved settings, initialises the dongle, prepares the store database and the
        /// device cache, then handles command-line automation before the window is shown.
        /// </summary>
        public frmMain()
        {
            Controllers.Properties.Settings settings = new Controllers.Properties.Settings();
            InitializeComponent();
            
            // The dongle is set up first because the allowed-file list, the challenge and the
            // title all read its state.
            m_Dongle.DongleInitialise();
            m_Dongle.DonglePrimeRuntime();
            
            m_Path = settings.Filename;
            m_DataFolder = settings.DataFolder;
            m_ConfigFolder = settings.ConfigFolder;

            m_TargetDelay = settings.Delay;
            m_AutoSave = settings.AutoSave;
            // The results store sits in the config folder whatever the data folder is.
            m_StoreDB = m_ConfigFolder + "/StatusReports.mdb";
            // -1 so the first GetNextAddress lands on row 0.
            m_PollPosition = -1;
            m_FunctionDelay = settings.FunctionDelay;
            m_ThreadStop = false;
            m_CloseAtEnd = false;
            // A config folder of three characters or fewer, such as an empty string or a drive
            // root like "C:\", is not used. The DataDirectory value, which ADO.NET substitutes for
            // |DataDirectory| in connection strings, then points at the program folder instead.
            if (m_ConfigFolder.Length > 3)
            {
                AppDomain.CurrentDomain.SetData("DataDirectory", m_ConfigFolder);
            }
            else
            {
                AppDomain.CurrentDomain.SetData("DataDirectory", Application.StartupPath);
            }
            // Adds the test type columns that new tests are recorded with, as a change of folder does.
            AlterRecords();

            // Every cache slot is created up front, so later code can read any slot without a null
            // check.
            for (int i = 0; i < 129; i++)
            {
                m_Ballasts[i] = new DaliItem();
            }
 
            string[] Args = Environment.GetCommandLineArgs();
 
            // The allowed-file list needs the key's network count before it is built.
            m_AllowedFiles.DongleNetworks = (int)m_Dongle.m_DongleNetwork;

            // Failures while building the allowed list are swallowed so the form still opens.
            try
            {
                m_AllowedFiles.PrimeConfig();
                m_AllowedFiles.PrimeAllowedList(m_DataFolder, "*.mdb");
            }
            catch (Exception)
            {
            }

            // First challenge falls due 60 minutes after start.
            m_ChallangeDiff = 60;
            m_ChallangeTime = DateTime.Now;
            // Automation runs only when the challenge succeeds and the key allows at least one
            // network. Arguments are the template ID, the test name, an optional mode number and
            // an optional close flag, where 1 means exit when finished; e.g. "5 Night 2 1" passes
            // template 5, name "Night", mode (EMTestType)2 and close at end.
            if (m_Dongle.DoChallange())
            {
                if (m_Dongle.m_DongleNetwork > 0)
                {
                    // Auto open specified test name and start test
                    Args = System.Environment.GetCommandLineArgs();
                    try
                    {
                        // Fewer than two arguments after the program path means a normal
                        // interactive start.
                        if (Args.Length > 2)
                        {
                            if (Args.Length > 3)
                            {
                                m_Mode = (DaliUtils.modDALI.EMTestType)int.Parse(Args[3]);
                            }
                            if (Args.Length > 4)
                            {
                                m_CloseAtEnd = (int.Parse(Args[4]) == 1);
                            }
                            // Without a mode argument m_Mode keeps its TEST_STATUS default, so a
                            // status test is created and started. TEST_NONE instead loads the
                            // stored test of that template and name, and TestPrime then takes the
                            // mode from the test.
                            if (m_Mode != DaliUtils.modDALI.EMTestType.TEST_NONE)
                            {
                                CmdLineStartTest(int.Parse(Args[1]), Args[2], String.Empty);
                            }
                            else
                            {
                                CmdLineOpenTest(int.Parse(Args[1]), Args[2]);
                            }
                        }
                    }
                    catch (Exception)
                    {
                        // A non-numeric argument makes int.Parse throw; rethrowing it means the
                        // form is not created.
                        throw;
                    }
                }
            }
            // Stop Polling stays disabled until PollThread enables it.
            mnuPollingStop.Enabled = false;
            this.Text = m_Dongle.DisplayTitle();
        }

        /// <summary>
        /// Watches for WM_DEVICECHANGE so that a key plugged in or removed is challenged soon: with
        /// m_ChallangeDiff at 1, the next 30 s watchdog tick after one full minute runs the check,
        /// so within about 90 seconds.
        /// </summary>
        protected override void WndProc(ref Message m)
        {
            // A dongle may have been plugged in or removed, challenge soon
            if (m.Msg == WM_DEVICECHANGE)
            {
                m_ChallangeDiff = 1;
                m_ChallangeTime = DateTime.Now;
            }
            // Every message, including the one handled above, must still reach the base form.
            base.WndProc(ref m);
        }

        /// <summary>
        /// Marks all 16 banks unread, so DoScanController reads them again from the next
        /// controller.
        /// </summary>
        private void ClearBanks()
        {
            for (int i = 0; i < 16; i++)
            {
                m_Bank[i] = false;
            }
        }

        // Conversions

        private string GetNVType(byte Value)
        {
            string sValue;
            // Codes 0..4 index m_NVType; any higher code gives "Null".
            if (Value >= 0 && Value <= 4)
            {
                sValue = m_NVType[Value];
            }
            else
            {
                sValue = "Null";
            }
            return sValue;
        }

        /// <summary>
        /// Escapes text for a single-quoted SQL literal by doubling every apostrophe, e.g. Store's
        /// room becomes Store''s room. Null becomes an empty string, so callers can concatenate
        /// without a check.
        /// </summary>
        private static string SqlText(string sValue)
        {
            if (sValue == null)
            {
                return string.Empty;
            }
            return sValue.Replace("'", "''");
        }

        // Form Events

        private void frmMain_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            Console.WriteLine("Closing");
        }

        private void ParseFilenames()
        {
        }
    
        // File Picker

        private void PrimeFolder(ListView listview,string sSelection)
        {

            // Rebuilds the list from the controller files in m_DataFolder, following the
            // template's FilterOptions. sSelection holds one '0' or '1' per device in listing
            // order and is handed to every PrimeSheet call.
            listview.Items.Clear();
            // Counts again from zero for this listing.
            m_Loops = 0;

            // FilterOptions 0 scans up to three filename patterns and skips empty ones, so a file
            // matching two patterns is listed twice.
            if (m_Template.FilterOptions == 0)
            {
                if (m_Template.Filter1.Length > 0)
                {
                    PrimeSheet(listview, m_Template.Filter1,sSelection);
                }
                if (m_Template.Filter2.Length > 0)
                {
                    PrimeSheet(listview, m_Template.Filter2,sSelection);
                }
                if (m_Template.Filter3.Length > 0)
                {
                    PrimeSheet(listview, m_Template.Filter3,sSelection);
                }
            }
            else
            {
                // Options 1 and 2 both scan every .mdb file; PrimeSheet then applies the level or
                // controller-ID test to each file.
                if (m_Template.FilterOptions == 1)
                {
                    PrimeSheet(listview, "*.mdb",sSelection);
                }
                else
                {
                    PrimeSheet(listview, "*.mdb", sSelection);
                }
            }
        }

        /// <summary>
        /// Upgrades an older store. If the Tests table has no TestType column, it adds that column,
        /// sets TestType to 1 on every existing test and adds a Title column. Any failure,
        /// including a missing store, is only written to the console.
        /// </summary>
        private void AlterRecords()
        {
            try
            {
                String SQL;
                DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
                DB.Open(m_StoreDB);
                // CheckForTestTypeTable probes the column by running a query on it, so a store
                // that already has it is left alone.
                if (!CheckForTestTypeTable(DB))
                {
                    SQL = "ALTER TABLE Tests ADD COLUMN TestType SHORT";
                    DB.ExecuteSql(SQL);
                    SQL = "UPDATE Tests SET TestType = 1";
                    DB.ExecuteSql(SQL);
                    SQL = "ALTER TABLE Tests ADD COLUMN Title TEXT(50)";
                    DB.ExecuteSql(SQL);
                }
                DB.Close();
            }
            catch (Exception f)
            {
                Console.WriteLine(f.Message);
            }
        }

        /// <summary>
        /// Reports whether Tests has a TestType column by running a query that names it. Any
        /// exception, including one caused by a missing Tests table, reads as "absent".
        /// </summary>
        private bool CheckForTestTypeTable(DaliSupportMDB.OPCSupport DB)
        {
            String SQL;
            SQL = "SELECT * FROM Tests WHERE TestType = 1";
            try
            {
                DB.ExecuteSql(SQL);
                return true;
            }
            catch (Exception)
            {
            }
            return false;
        }

        /// <summary>
        /// Opens each allowed file in the data folder that matches Filter, reads its controller
        /// details, applies the template's site, level and ID filters, and appends the devices of
        /// each remaining controller to listview. Errors from any single file are logged and the
        /// next file is tried.
        /// </summary>
        private void PrimeSheet(ListView listview, string Filter,string sSelection)
        {
            try
            {

                // If the folder is missing, GetFiles throws and the outer catch leaves the list as
                // it was.
                DirectoryInfo di = new DirectoryInfo(m_DataFolder);
                // A fresh connection object for each call; it is then reused for every file below.
                m_DB = new DaliSupportMDB.OPCSupport();
                FileInfo[] rgFiles = di.GetFiles(Filter);
                // Shared by all files in this call, so sSelection positions run on from one file's
                // devices to the next.
                int nIndex = 0;

                Cursor.Current = Cursors.WaitCursor;

                foreach (FileInfo fi in rgFiles)
                {
                    
                        // Set before GetDetails, which copies the name onto the controller.
                        m_Database = fi.Name;
                        if (m_AllowedFiles.IsFileAllowed(m_Database))
                        {
                            try
                            {
                                // Closes whatever the connection last held; closing a connection
                                // that was never opened may throw, and that is only logged.
                                m_DB.Close();
                            }
                            catch (Exception f)
                            {
                                System.Console.WriteLine(f.Message);
                            }

                            try
                            {
                                m_DB.Open(fi.FullName);

                                GetDetails();
                                
                                // A template SiteCode of 0 accepts every site.
                                if (m_Template.SiteCode > 0)
                                {
                                    if (m_Controller.SiteCode != m_Template.SiteCode)
                                    {
                                        // continue skips the Close at the bottom, and the Close at
                                        // the top of the next iteration shuts the file instead.
                                        continue;
                                    }
                                }

                                // The template stores the raw Project level while the controller
                                // holds it less 20 (see GetDetails), so 20 is taken off here; e.g.
                                // a template level of 23 keeps controllers whose level is 3.
                                if (m_Template.FilterOptions == 1)
                                {
                                    if (m_Controller.Level != m_Template.Level - 20)
                                    {
                                        continue;
                                    }
                                }
                                else if (m_Template.FilterOptions == 2)
                                {
                                    // Inclusive range, e.g. StartID 10 and EndID 12 keep
                                    // controllers 10, 11 and 12.
                                    if (m_Controller.ControllerID < m_Template.StartID ||
                                       m_Controller.ControllerID > m_Template.EndID)
                                    {
                                        continue;
                                    }

                                }

                                // nIndex goes by reference so the selection position carries
                                // across files.
                                GetDevices(listview,sSelection,ref nIndex);
                            }
                            catch (Exception e)
                            {
                                System.Console.WriteLine(e.Message);
                            }

                            try
                            {
                                m_DB.Close();
                            }
                            catch (Exception e)
                            {
                                System.Console.WriteLine(e.Message);
                            }
                        }
                }
                Cursor.Current = Cursors.Default;
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Reads the Project row of the open controller file and fills in the matching
        /// DaliController from m_DaliHome: IP address, the two loop descriptions, level, DB, site
        /// code, ID and source file name. Null text columns become empty strings.
        /// </summary>
        private void GetDetails()
        {
            int nControllerID;
            String strData;
            OleDbDataReader oleDRec;

            strData =
            "SELECT AltSiteID,IPAddress,LoopA,LoopB,[Level],Address,SiteID " +
            "FROM Project";

            // A null reader means the query failed; m_Controller then keeps whatever it held
            // before.
            oleDRec = m_DB.RetrieveList(strData);
            if (oleDRec == null)
            {
                return;
            }

            try
            {
                // Only the first Project row is used. With no rows, Read returns false and
                // GetInt32 throws, and the catch below logs it.
                oleDRec.Read();
                // AltSiteID, ordinal 0, serves as the controller ID that all lookups use.
                nControllerID = oleDRec.GetInt32(0);
                m_Controller = m_DaliHome.GetController(nControllerID);
                // A null controller leaves every field unset, but the reader is still closed
                // below.
                if (m_Controller != null)
                {
                    if (oleDRec.IsDBNull(1))
                    {
                        m_Controller.IPAddress = String.Empty;
                    }
                    else
                    {
                        m_Controller.IPAddress = oleDRec.GetString(1);
                    }

                    if (oleDRec.IsDBNull(2))
                    {
                        m_Controller.GetLoop(0).m_Description = String.Empty;
                    }
                    else
                    {
                        m_Controller.GetLoop(0).m_Description = oleDRec.GetString(2);
                    }

                    if (oleDRec.IsDBNull(3))
                    {
                        m_Controller.GetLoop(1).m_Description = String.Empty;
                    }
                    else
                    {
                        m_Controller.GetLoop(1).m_Description = oleDRec.GetString(3);
                    }

                    // Stored as the Project value minus 20, e.g. 21 becomes 1; PrimeSheet's level
                    // filter applies the same offset.
                    m_Controller.Level =oleDRec.GetInt16(4)-20;
                    if (oleDRec.IsDBNull(5))
                    {
                        m_Controller.DB = String.Empty;
                    }
                    else
                    {
                        m_Controller.DB = oleDRec.GetString(5);
                    }
                    m_Controller.SiteCode = oleDRec.GetInt32(6);
                    m_Controller.ControllerID = nControllerID;
                    // Lets SaveSheet and the right-click popup name the file a row came from.
                    m_Controller.Database = m_Database;
                }
            }
            catch (Exception f)
            {
                Console.WriteLine(f.Message);
            }

            // Close the recordset when we're done with it

            try
            {
                // The reader must be closed before PrimeSheet closes the connection or opens the
                // next file.
                oleDRec.Close();
            }
            catch (Exception f)
            {
                Console.WriteLine(f.Message);
            }
        }

        /// <summary>
        /// Adds one list row for each enabled point of the open file, tagged with m_Controller, and
        /// primes that point's slot in its DaliLoop with the code, description, cleaned location
        /// and the row itself.
        /// </summary>
        private void GetDevices(ListView listview, string sSelection, ref int nIndex)
        {
            OleDbDataReader oleDRec;
            String strData;

            string sCode;
            string sDescription;
            string sLocation;
    
            int nAddr;
            int i;
            byte nStoreAddr;
            string sDeviceType = string.Empty;
            // Characters dropped from Location before it is shown and stored, e.g. "Hall (West)"
            // becomes "Hall West".
            String sIllegalChars = "%_[]^|*+-()!'/\\";

            bool bEmpty;
            if (sSelection == string.Empty)
            {
                bEmpty = true;
            }
            else
            {
                bEmpty = false;
            }
            
            // Returns all DALI ballasts for the chosen panel
            if (m_Template.RunOptions == 0)
            {
                // RunOptions 0 lists every enabled point with its device type description.
                strData =
                "SELECT Points.Code, Points.Description, Points.Location, Points.ID, DeviceTypes.Description " +
                "FROM Devices, Points, DeviceTypes " +
                "WHERE Points.Enabled = TRUE " +
                "AND Devices.ID = Points.DeviceID " +
                "AND DeviceTypes.ID = Devices.DeviceType";
            }
            else
            {
                // Any other RunOptions value adds Devices.DeviceType = 1, keeping only points of
                // that device type.
                strData =
                "SELECT Points.Code, Points.Description, Points.Location, Points.ID, DeviceTypes.Description " +
                "FROM Devices, Points, DeviceTypes " +
                "WHERE Points.Enabled = TRUE " +
                "AND Devices.ID = Points.DeviceID " +
                "AND DeviceTypes.ID = Devices.DeviceType "+
                "AND Devices.DeviceType = 1";
            }

            oleDRec = m_DB.RetrieveList(strData);
            // A file with at least one matching point counts toward m_Loops.
            if (oleDRec.HasRows)
            {
                m_Loops++;
            }
            else
            {
                Console.WriteLine("Loops="+m_Loops);
            }
            while (oleDRec.Read())
            {
                // The selection filters only when the grid has no checkboxes; a checkbox grid
                // lists every point and relies on its checks. Positions past the end of sSelection
                // are kept; e.g. "101" keeps the first point, skips the second, and keeps the
                // third and all later points.
                if (!bEmpty && !listview.CheckBoxes && nIndex < sSelection.Length)
                {
                    if (sSelection[nIndex++] == '0')
                    {
                        continue;
                    }
                }
                // Read away the values

                if (oleDRec.IsDBNull(0))
                {
                    sCode = string.Empty;
                }
                else
                {
                    sCode = oleDRec.GetString(0);
                }

                if (oleDRec.IsDBNull(1))
                {
                    sDescription = string.Empty;
                }
                else
                {
                    sDescription = oleDRec.GetString(1);
                }

                if (oleDRec.IsDBNull(2))
                {
                    sLocation = string.Empty;
                }
                else
                {
                    sLocation = oleDRec.GetString(2);
                }
                // Points.ID numbers addresses across both loops: 1..64 on the first loop and 65
                // upward on the second.
                nAddr = oleDRec.GetInt32(3);

                if (oleDRec.IsDBNull(4))
                {
                    sDeviceType = string.Empty;
                }
                else
                {
                    sDeviceType = oleDRec.GetString(4);
                }

                // Order items

                ListViewItem lviewItem = listview.Items.Add(m_Controller.SiteCode.ToString());
                // The tag is what ExtractItemData and SaveSheet later read for IP and source file.
                lviewItem.Tag = m_Controller;
                lviewItem.SubItems.Add(m_Controller.ControllerID.ToString());
                lviewItem.SubItems.Add(m_Controller.DB);
                lviewItem.SubItems.Add(m_Controller.Level.ToString());
               
                DaliLoop cLoop;
                // IDs 1..64 become loop 0 addresses 0..63, and 65 upward become loop 1 addresses
                // counted from 0; e.g. ID 70 is loop 1, address 5.
                if (nAddr < 65)
                {
                    nStoreAddr = (byte)(nAddr - 1);
                    cLoop = m_DaliHome.GetLoop(m_Controller.ControllerID, 0);
                    lviewItem.SubItems.Add(cLoop.m_Description);
                }
                else
                {
                    nStoreAddr = (byte)(nAddr - 65);
                    cLoop = m_DaliHome.GetLoop(m_Controller.ControllerID, 1);
                    lviewItem.SubItems.Add(cLoop.m_Description);
                }
                string sLocationSmart = String.Empty;
                // Copies only the characters not found in sIllegalChars.
                for (i = 0; i < sLocation.Length; i++)
                {
                    if (sIllegalChars.IndexOf(sLocation[i]) == -1)
                    {
                        sLocationSmart += sLocation[i];
                    }
                }
                lviewItem.SubItems.Add(sCode);
                lviewItem.SubItems.Add(sDeviceType);
                lviewItem.SubItems.Add(sDescription);
                lviewItem.SubItems.Add(sLocationSmart);
                // Date, Condition and Status start empty and are filled by SetListviewText during
                // a scan.
                lviewItem.SubItems.Add(string.Empty);
                lviewItem.SubItems.Add(string.Empty);
                lviewItem.SubItems.Add(string.Empty);

                // Save the data
                cLoop.Prime(nStoreAddr,sCode, "-", sDescription,sLocationSmart, 0,"-",lviewItem);
            }

            // Closed before PrimeSheet closes the file.
            oleDRec.Close();
        }

        /// <summary>
        /// Sends a plain query (DaliSend type 2) to an address and returns the reply byte. It stops
        /// at the first 3-byte answer whose first byte has bit 0 set and takes the second byte as
        /// the value; returnByte stays 0 and the result is false when no attempt succeeds. A 50 ms
        /// pause follows every call.
        /// </summary>
        private bool BallastQuery(byte bytAddress, byte bytCmd, out byte returnByte)
        {
            // You need to negotiate 3 times

            byte[] retArray;
            uint nRetVal;
            bool bResponse = false;
            bool bRetry = true;
            returnByte = 0;

            for (int i = 0; bRetry && i < 3; i++)
            {
                nRetVal = m_NetDali.DaliSend(2, bytAddress, false, bytCmd, out retArray);
                // No reply array, or a zero return from DaliSend, counts as no answer for this
                // attempt.
                if (retArray == null || nRetVal == 0)
                {
                    bResponse = false;
                }
                else if (retArray.Length == 3)
                {
                    if ((retArray[0] & 1) == 1)
                    {
                        returnByte = retArray[1];
                        bResponse = true;
                        bRetry = false;
                    }
                }
            }
            Thread.Sleep(50);
            return bResponse;
        }

        /// <summary>
        /// Enables or disables Stop Polling from any thread. Off the UI thread it calls itself
        /// again through lvwDevices.Invoke, which blocks until the UI thread has run it.
        /// </summary>
        public void SetStopMenu(bool bState)
        {
            if (lvwDevices.InvokeRequired)
            {
                lvwDevices.Invoke(new SetStopMenuDelegate(SetStopMenu), new object[] { bState });
            }
            else
            {
                mnuPollingStop.Enabled = bState;
            }
        }

        
        // Form option SET......

        ListViewItem m_CommonItem;

        /// <summary>
        /// Puts the row at m_PollPosition into m_CommonItem, on the UI thread. When the position is
        /// past the end it leaves m_CommonItem untouched, which is why GetNextAddress clears it
        /// first.
        /// </summary>
        private void GetFromListview()
        {
            if (lvwDevices.InvokeRequired)
            {
                lvwDevices.Invoke(new GetFromListviewDelegate(GetFromListview));
                return;
            }
            if (m_PollPosition >= lvwDevices.Items.Count)
            {
                return;
            }
            m_CommonItem = lvwDevices.Items[m_PollPosition];
        }

        /// <summary>
        /// Reads a row's checkbox on the UI thread and returns it to the calling thread.
        /// </summary>
        private bool GetCheckedListview(ListViewItem Item)
        {
            bool bOk=false;
            if (lvwDevices.InvokeRequired)
            {
                bOk = (bool)lvwDevices.Invoke(new GetCheckedListviewDelegate(GetCheckedListview), new object[] { Item });
            }
            else
            {
                bOk = Item.Checked;
            }
            return bOk;
        }

        /// <summary>
        /// Writes Status, Date and Condition for one row, marshalling to the UI thread when called
        /// from PollThread.
        /// </summary>
        private void SetListviewText(ListViewItem Item, string sStatus,string sDate,string sCondition)
        {
            if(lvwDevices.InvokeRequired)
            {
                lvwDevices.Invoke(new SetListviewTextDelegate(SetListviewText), new object[] { Item,sStatus,sDate,sCondition });
            }
            else
            {
                Item.SubItems[COL_STATUS].Text = sStatus;
                Item.SubItems[COL_DATE].Text = sDate;
                Item.SubItems[COL_CONDITION].Text = sCondition;
            }
        }

        // Tests

        private bool GetNextAddress(out ListViewItem Item, out string sIP, out int Panel, out byte Loop, out byte Addr)
        {
            // Returns the IP, panel, loop and address of the next row to poll and leaves
            // m_PollPosition on that row. In an offline retry pass, rows whose Status is not
            // Offline are passed over.
            bool bValue = false;
            sIP = string.Empty;
            Panel = 0;
            Loop = 0;
            Addr = 0;
            Item = null;

            // Moves past the row returned last time; from -1 this gives row 0.
            m_PollPosition++;
            // At the end of the list the cursor goes back to -1, so the next call starts a new
            // pass.
            if (m_PollPosition >= lvwDevices.Items.Count)
            {
                m_PollPosition = -1;
                return false;
            }

            try
            {
                // In a retry pass that finds no further Offline row, the method returns false with
                // the position at the end; DoScanController then resets it.
                while (m_PollPosition < lvwDevices.Items.Count)
                {
                    // Cleared first so a row that could not be fetched is not mistaken for the
                    // previous one.
                    m_CommonItem = null;
                    GetFromListview();
                    m_PollPosition++;

                    if (m_CommonItem != null)
                    {
                        Item = m_CommonItem;
                        if (m_OfflineScan == false)
                        {
                            ExtractItemData(m_CommonItem, out sIP, out Panel, out Loop, out Addr);
                            // Steps back so the position names the returned row; e.g. entering at
                            // -1 reads row 0, moves to 1, and returns with the cursor on 0.
                            m_PollPosition--;
                            return true;
                        }
                        else
                        {
                            // Only retry the items that were offline
                            if (Item.SubItems[COL_STATUS].Text == "Offline")
                            {
                                ExtractItemData(m_CommonItem, out sIP, out Panel, out Loop, out Addr);
                                m_PollPosition--;
                                return true;
                            }
                        }

                    }
                }
            }
            catch (Exception f)
            {
                Console.WriteLine(f.Message);
            }
            return bValue;
        }

        /// <summary>
        /// Builds one character per row, '1' for checked and '0' otherwise; e.g. checked,
        /// unchecked, checked gives "101". An empty list gives an empty string, and the result is
        /// always true. GetDevices and SetSelection read this format.
        /// </summary>
        private bool GenerateSelection(ListView listview, out string sSelection)
        {
            int i = -1;
            ListViewItem lviewItem;

            bool bOk = true;
            sSelection = string.Empty;

            try
            {
                for (i = 0; i < listview.Items.Count; i++)
                {
                    lviewItem = listview.Items[i];
                    if (lviewItem.Checked)
                    {
                        sSelection += "1";
                    }
                    else
                    {
                        sSelection += "0";
                    }
                    bOk = true;
                }
            }
            catch
            {
            }

            return bOk;
        }

        /// <summary>
        /// Applies such a string to the checkboxes in row order. A string shorter than the list
        /// throws at the first missing index, and the empty catch then leaves the remaining rows
        /// unchanged.
        /// </summary>
        private void SetSelection(string sSelection)
        {
            ListViewItem lviewItem;
            try
            {
                for (int i = 0; i < lvwDevices.Items.Count; i++)
                {
                    lviewItem = lvwDevices.Items[i];
                    if (sSelection[i] == '1')
                    {
                        lviewItem.Checked = true;
                    }
                    else
                    {
                        lviewItem.Checked = false;
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Recovers connection details from a row: the IP from the tagged DaliController, the panel
        /// from the ControllerID column, and the loop and address from the Device Code. A code
        /// starting "PA" means loop 0 and any other prefix loop 1, and the rest is the address;
        /// e.g. "PA12" gives loop 0, address 12, and "PB05" gives loop 1, address 5. On a parse
        /// failure, fields not yet filled keep their empty or zero defaults.
        /// </summary>
        private void ExtractItemData(ListViewItem Item, out string sIP, out int Panel, out byte Loop, out byte Addr)
        {

            sIP = string.Empty;
            Panel = 0;
            Loop = 0;
            Addr = 0;

            try
            {
                DaliController controller = (DaliController)Item.Tag;
                sIP = controller.IPAddress;
                Panel = int.Parse(Item.SubItems[COL_CONTROLLERID].Text);
                string sBallastAddr = Item.SubItems[COL_DEVICECODE].Text;
                if (sBallastAddr.Substring(0, 2) == "PA")
                {
                    Loop = 0;
                }
                else
                {
                    Loop = 1;
                }
                Addr = byte.Parse(sBallastAddr.Substring(2));
            }
            catch
            {
            }
        }

        /// <summary>
        /// The Database output is always empty; the other outputs come from the overload above.
        /// </summary>
        private void ExtractItemData(ListViewItem Item, out string Database, out string sIP, out int Panel, out byte Loop, out byte Addr)
        {
            Database = string.Empty;
            ExtractItemData(Item, out sIP, out Panel, out Loop, out Addr);
        }

        /// <summary>
        /// Maps status text to "Error" when it is empty or contains "error" or "failure" in any
        /// case, and to "OK" otherwise; e.g. "Lamp failure" gives Error. Each Error adds to
        /// m_GlobalErrors except during offline retry passes.
        /// </summary>
        private string GetCondition(string Status)
        {
            string sValue;
            Status = Status.ToLower();
            if (Status.Length == 0 || Status.IndexOf("error") >= 0 || Status.IndexOf("failure") >= 0)
            {
                sValue = "Error";
                if (!m_OfflineScan)
                {
                    m_GlobalErrors++;
                }
            }
            else
            {
                sValue = "OK";
            }

            return sValue;
        }

        /// <summary>
        /// Device number = Loop*64 + Addr, and bank = device / 16; e.g. loop 1, address 5 is device
        /// 69 in bank 4.
        /// </summary>
        private void GetBank(byte Loop, byte Addr, out byte nBank, out byte DeviceID)
        {
            DeviceID = (byte)((Loop * 64) + Addr);
            nBank = (byte)(DeviceID / 16);
        }

        /// <summary>
        /// Marks the 16 cache entries of bank nBank as reachable or not. When reachable, each entry
        /// gets its 6-character slice of sData in device order, so sData must hold at least 96
        /// characters; e.g. bank 4 covers devices 64..79, and device 66 receives characters 12..17.
        /// </summary>
        private void PrimeBank(bool bController, byte nBank, string sData,byte Addr)
        {
            int nPointer = 0;

            byte nIncr = (byte)(nBank * 16);
            for (int i = 0; i < 16; i++)
            {
                if (bController)
                {
                    m_Ballasts[nIncr].Prime(sData.Substring(nPointer, 6));
                    nPointer += 6;
                }
                m_Ballasts[nIncr].Controller = bController;
                nIncr++;
            }
        }

        /// <summary>
        /// Returns true when m_NetDali.Open succeeds. If Open fails, nTimes is 0, the test 0 &gt;=
        /// 0 holds and the loop breaks with false, so one attempt is made.
        /// </summary>
        private bool RepeatConnect()
        {
            bool bRepeat;
            bool bSuccessful;
            int nTimes = 0;

            bRepeat = true;
            bSuccessful = false;

            // We retry connection to controller many times

            while (bRepeat)
            {
                if (m_NetDali.Open() == false)
                {
                    if (nTimes++ >= 0)
                    {
                        break;
                    }
                }
                bSuccessful = true;
                bRepeat = false;
            }
            return bSuccessful;
        }

        /// <summary>
        /// Worker loop started by TestStart. After a 5 s delay it performs one step per pass,
        /// DoScanController in status mode or the handler for m_State in the emergency modes. It
        /// stops when a step reports the end, the stages reach STOP or an unknown state, an
        /// exception occurs, or m_ThreadStop is set. On exit it disables Stop Polling and closes
        /// the application when m_CloseAtEnd asks for it.
        /// </summary>
        private void PollThread()
        {
            bool bRun = true;
            {
                Thread.Sleep(5000);
                // Needed
                object oLock = new object();
                while (bRun)
                {
                    try
                    {
                        // Set on every pass, so Stop Polling stays enabled while the thread runs.
                        SetStopMenu(true);
                        if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_STATUS)
                        {
                            ModeText("Status polling");
                            // DoScanController returns false only after the last pass and any
                            // offline retries are finished.
                            if (!DoScanController())
                            {
                                bRun = false;
                                ModeText("Status Test finished");
                            }

                            Thread.Sleep(100);
                        }
                        else if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION ||
                            m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION ||
                            m_Mode == DaliUtils.modDALI.EMTestType.TEST_OPEN)
                        {
                            // Each stage handles one row per pass, so a stage runs over many
                            // passes until its handler moves m_State on at the end of the list.
                            switch (m_State)
                            {
                                case EMTestState.EMSTATE_START:
                                    ModeText("Test initialising");
                                    lock (oLock)
                                    {
                                        DoStartEmergencyTest();
                                    }
                                    break;
                                case EMTestState.EMSTATE_POLL1:
                                    lock (oLock)
                                    {
                                        DoScanBallast();
                                    }
                                    break;
                                case EMTestState.EMSTATE_WAIT:

                                    // Cleared during the wait so the first row polled in POLL2
                                    // opens a fresh connection.
                                    if (m_NetDali.IPAddress != String.Empty)
                                    {
                                        m_NetDali.IPAddress = string.Empty;
                                    }
                                    DoEmergencyWait();
                                    break;
                                case EMTestState.EMSTATE_POLL2:
                                    lock (oLock)
                                    {
                                        DoScanBallast();
                                    }
                                    break;
                                case EMTestState.EMSTATE_STOP:
                                    // The save runs on the UI thread because SaveSheet reads every
                                    // list row.
                                    lvwDevices.Invoke(new SaveSheetDelegate(SaveSheet), new object[] { m_CurrentTest });
                                    ModeText("EM Test saved");
                                    bRun = false;
                                    break;
                                default:
                                    bRun = false;
                                    break;
                            }
                        }

                        // A stop request is noticed only between steps, so a step already running,
                        // such as DoScanController's 60 s offline pause, finishes first.
                        lock (m_Locker)
                        {
                            if (m_ThreadStop)
                            {
                                bRun = false;
                            }
                        }
                    }
                    catch (Exception f)
                    {
                        // Any exception ends the run; the stop menu is still reset below.
                        bRun = false;
                        System.Console.WriteLine(f.ToString());
                    }
                }
                SetStopMenu(false);
                ModeText("Test finished");
                Console.WriteLine("Finished");
                // Set from the command line or the new-test dialog for unattended runs.
                if (m_CloseAtEnd)
                {
                    Application.Exit();
                }
            }
        }

        private void DebugTime(string sMsg)
        {
            String strDate = DateTime.Now.ToLongTimeString();
            Console.WriteLine(sMsg + ":" + strDate);
        }

        /// <summary>
        /// One step of a status test: takes the next row, makes sure the connection and that row's
        /// bank data are current, then writes Offline, Status Unknown, Comms error or the decoded
        /// status into the row. After the last row it either starts a retry pass over offline rows
        /// or finishes the test. Returns false only when everything is done.
        /// </summary>
        private bool DoScanController()
        {
            string strIP = string.Empty;
            int nPanel = 0;
            byte Loop = 0;
            byte Addr = 0;

            string sResult = string.Empty;
            string sDate;
            string sCondition;

            ListViewItem item;
            byte nDevice=0;
            bool bConnected;
            bool bStillGoing=true;
            if (GetNextAddress(out item, out strIP, out nPanel, out Loop, out Addr))
            {
                // Got the next address to poll

                bConnected = true;
                GetBank(Loop, Addr, out m_BankPos, out nDevice);
                FileText(strIP + " PanelID:" + nPanel.ToString() + " Loop:" + Loop.ToString() + " Addr:" + Addr.ToString());

                // Check for a new IP address, or no connection

                if (m_NetDali.IPAddress.Equals(strIP) == false)
                {
                    // A change of controller address means the cached banks belong to another
                    // controller, so they are cleared before the new connection.
                    Thread.Sleep(100);
                    // A new IP address, open a new connection
                    ClearBanks();
                    m_NetDali.Close();
                    m_NetDali.IPAddress = strIP;
                    m_NetDali.Loop = Loop;
                    // Assumed good until the connect below fails.
                    m_LastRead = true;
                    // The connection is keyed only on the IP here, since both loops' banks are
                    // read through it.
                    bConnected = RepeatConnect();
                    if (bConnected == false)
                    {
                        sResult = "No Connection";
                        sDate = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToLongTimeString();
                        sCondition = string.Empty;

                        SetListviewText(item, sResult,sDate,sCondition);
                        m_LastRead = false;
                    }
                }

                // Got a connection, read the banks

                sResult = string.Empty;
                // The first row of an unread bank fetches all 16 devices at once, and later rows
                // of that bank use the cache. ReadPoints is passed bank + 1, e.g. 5 for bank 4.
                if (m_BankPos >= 0 && m_BankPos <= 15 && m_Bank[m_BankPos] == false)
                {
                    String strData;
                    Thread.Sleep(200);
                    if (m_NetDali.ReadPoints(m_BankPos + 1, out strData))
                    {
                        // Data is stored only while m_LastRead is true; after a failed connection
                        // or a failed read, every device in the bank is marked unreachable.
                        PrimeBank(m_LastRead, m_BankPos, strData, Addr);
                    }
                    else
                    {
                        PrimeBank(false, m_BankPos, strData, Addr);
                    }
                    // Marked read even when the read failed, so the bank is not asked again until
                    // the controller changes.
                    m_Bank[m_BankPos] = true;
                }

                // Good data?

                if (m_Ballasts[nDevice].Controller == false || bConnected == false)
                {
                        // Offline rows are what the retry passes revisit.
                        sResult = "Offline";
                        sDate = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToLongTimeString();
                        sCondition = "Error";

                        SetListviewText(item, sResult,sDate,sCondition);
                        
                        m_SomeOffLine = true;
                        if (!m_OfflineScan)
                        {
                            m_GlobalErrors++;
                        }
                }
                else if (m_Ballasts[nDevice].Com > 0)
                {
                    // A non-zero Com value is reported as an error: with bit 1 (value 2) set the
                    // row reads "Status Unknown", otherwise "Comms error".
                    if ((m_Ballasts[nDevice].Com & 2) == 2)
                    {
                        sResult = "Status Unknown";
                    }
                    else
                    {
                        sResult = "Comms error";
                    }
                    sCondition = "Error";
                    sDate = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToLongTimeString();
                    SetListviewText(item, sResult,sDate,sCondition);
                    if (!m_OfflineScan)
                    {
                        m_GlobalErrors++;
                    }
                }
                else
                {
                    // A reachable device without a Com error gets its status text, and
                    // GetCondition derives OK or Error from that text.
                    byte Status = m_Ballasts[nDevice].Status;
                    {
                        sResult = m_modDali.StatusText(Status);
                    }
                    sDate = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToLongTimeString();
                    sCondition = GetCondition(sResult);
                    SetListviewText(item, sResult,sDate,sCondition);
                }
            }
            else
            {
                // All done
                // If off-line records then loop through again, but limit to four retries
                if (m_OfflineRetries++ < 4 && m_SomeOffLine)
                {
                    // Up to four retry passes. The post-increment compares the old count, so
                    // counts 0..3 allow a pass. Clearing m_SomeOffLine means a retry pass in which
                    // nothing is still offline ends the test, and clearing the IP makes the first
                    // retried row reconnect and reread its bank.
                    m_OfflineScan = true;
                    m_PollPosition = -1;
                    m_SomeOffLine = false;
                    m_NetDali.IPAddress = string.Empty;
                    Console.WriteLine("Retries = " + m_OfflineRetries);
                    FileText("Offline Wait");
                    // The pause runs on the poll thread, so a stop request waits up to a minute
                    // for it.
                    Thread.Sleep(60000);
                }
                else
                {
                    // All finished
                    lvwDevices.Invoke(new FinishTestDelegate(FinishTest));

                    // Signal end of scan
                    bStillGoing = false;
                    // Reset so a later run starts from the first row.
                    m_PollPosition = -1;
                }

            }
            return bStillGoing;
        }

        /// <summary>
        /// Reads the emergency mode byte. Bit 5 (32) counts only in duration mode and bit 4 (16)
        /// only in function mode; e.g. 0x30 means in progress for either test, 0x10 only for a
        /// function test. In other modes the result is always false.
        /// </summary>
        private bool IsTestInProgress(byte Status)
        {
            bool bValue = false;
            bool bFunction = false;
            bool bDuration = false;

            if ((Status & 32) == 32)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
                {
                    bDuration = true;
                }
            }

            if ((Status & 16) == 16)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
                {
                    bFunction = true;
                }
            }

            if (bDuration || bFunction) 
            {
                bValue = true;
            }

            return bValue;
        }

        /// <summary>
        /// Tests the same bits as IsTestInProgress. DoScanBallast applies it to both the emergency
        /// status byte and the failure status byte.
        /// </summary>
        private bool IsTestPending(byte Status)
        {
            bool bValue = false;
            bool bFunction = false;
            bool bDuration = false;


            // In open and status modes neither bit counts, so the result is false.
            if ((Status & 32) == 32)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
                {
                    bDuration = true;
                }
            }

            if ((Status & 16) == 16)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
                {
                    bFunction = true;
                }
            }

            if (bDuration || bFunction)
            {
                bValue = true;
            }

            return bValue;
        }


        /// <summary>
        /// Queries the emergency status byte and applies the same mode-dependent bit test. bValue
        /// starts with the query result, so a successful query alone already gives true.
        /// </summary>
        private bool IsTestPendingRetrieve(byte Addr)
        {
            byte nStatus;
            bool bValue = false;
            bool bFunction = false;
            bool bDuration = false;

            bValue = ExtendedQuery(Addr, 1, QUERY_EMERGENCY_STATUS, out nStatus);
            if ((nStatus & 32) == 32)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
                {
                    bDuration = true;
                }
            }

            if ((nStatus & 16) == 16)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
                {
                    bFunction = true;
                }
            }

            if (bDuration || bFunction)
            {
                bValue = true;
            }
            return bValue;
        }

        /// <summary>
        /// Bit 2 (4) marks a finished duration test and counts only in duration mode; bit 1 (2)
        /// marks a finished function test and counts only in function mode. E.g. 0x06 is complete
        /// in either mode.
        /// </summary>
        private bool IsTestComplete(byte Status)
        {
            bool bValue = false;
            bool bFunction = false;
            bool bDuration = false;

            if ((Status & 4) == 4)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
                {
                    bDuration = true;
                }
            }

            if ((Status & 2) == 2)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
                {
                    bFunction = true;
                }
            }

            if (bDuration || bFunction)
            {
                bValue = true;
            }

            return bValue;
        }

        /// <summary>
        /// Reads the failure byte. Bit 7 (128) counts as a duration failure in duration or open
        /// mode, and bit 6 (64) as a function failure in function or open mode; e.g. 0x40 fails a
        /// function or open run but not a duration run.
        /// </summary>
        private bool IsTestFailed(byte Status)
        {
            bool bValue = false;
            bool bFunction = false;
            bool bDuration = false;

            if ((Status & 128) == 128)
            {
                // Duration failure?

                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION ||
                    m_Mode == DaliUtils.modDALI.EMTestType.TEST_OPEN)
                {
                    bDuration = true;
                }
            }
            if ((Status & 64) == 64)
            {
                // Function failure

                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION ||
                    m_Mode == DaliUtils.modDALI.EMTestType.TEST_OPEN)
                {
                    bFunction = true;
                }
            }

            // Check for function or duration test failure.
            // This is only valid if the tests are complete
            // the next test looks at these flags

            if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_OPEN)
            {
                if (bDuration || bFunction)
                {
                    bValue = true;
                }

            }
            else if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
            {
                if (bDuration)
                {
                    bValue = true;
                }
            }
            else if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
            {
                if (bFunction)
                {
                    bValue = true;
                }
            }
            return bValue;
        }

        /// <summary>
        /// Hides the other test's flag so the text shows only the test being run: function mode
        /// clears bit 5 (32) and duration mode clears bit 4 (16); e.g. 0x30 becomes 0x10 in
        /// function mode. Other modes pass the byte through unchanged.
        /// </summary>
        private byte FilterEmergencyMode(byte Status)
        {
            byte bValue;
            if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
            {
                bValue = (byte)(Status & ~(32));
            }
            else if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
            {
                bValue = (byte)(Status & ~(16));
            }
            else
            {
                bValue = Status;
            }
            return bValue;
        }

        /// <summary>
        /// Function mode clears bits 7 and 5 (128 | 32), and duration mode clears bits 6 and 4 (64
        /// | 16); e.g. 0xF0 becomes 0x50 in function mode. Applied before the failure text is built
        /// and before IsTestFailed.
        /// </summary>
        private byte FilterFailureStatus(byte Status)
        {
            byte bValue;
            if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
            {
                bValue = (byte)(Status & ~(128 | 32));
            }
            else if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
            {
                bValue = (byte)(Status & ~(64 | 16));
            }
            else
            {
                bValue = Status;
            }
            return bValue;
        }

        /// <summary>
        /// Function mode clears bits 5 and 2 (32 | 4), and duration mode clears bits 4 and 1 (16 |
        /// 2), so only the current test's progress and completion bits remain; e.g. 0x36 becomes
        /// 0x12 in function mode.
        /// </summary>
        private byte FilterEmergencyStatus(byte Status)
        {
            byte bValue;
            if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
            {
                bValue = (byte)(Status & ~(32 | 4));
            }
            else if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
            {
                bValue = (byte)(Status & ~(16 | 2));
            }
            else
            {
                bValue = Status;
            }
            return bValue;
        }

        /// <summary>
        /// Handles one row of an emergency test's result pass: POLL1 before the wait, POLL2 after
        /// it, and POLL2 alone for poll-only and open runs. It checks that the device answers as
        /// type 1, reads its emergency mode, emergency status and failure status, and builds the
        /// Status text and Condition from them. At the end of the list it moves POLL1 to WAIT and
        /// POLL2 to STOP.
        /// </summary>
        private void DoScanBallast()
        {
            string strIP = string.Empty;
            int nPanel = 0;
            byte Loop = 0;
            byte Addr = 0;
            bool bConnected = false;
            byte nAnswer = 0;
            byte nDurationTime = 0;
            byte nEmgStatus = 0;
            byte nFailureStatus = 0;
            bool bInProgress = false;
            string sResult = string.Empty;
            string sValue;
            bool bFail = false;
            bool bCompleted;

            ListViewItem item;
            string sDate;

            string sCondition = string.Empty;
            // A row that never reaches the evaluation below keeps this default: ERROR in the final
            // pass and "-" in the first.
            if (m_State == EMTestState.EMSTATE_POLL2)
            {
                sCondition = "ERROR";
            }
            else
            {
                sCondition = "-";
            }

            if (GetNextAddress(out item, out strIP, out nPanel, out Loop, out Addr))
            {
                DebugTime(Addr.ToString("00") + ":Into ballast scan ");
                ModeText("Status poll");
                FileText(strIP + ":" + nPanel.ToString("000") + ":" + Loop.ToString() + ":" + Addr.ToString("00"));

                // One timestamp for every write to this row.
                sDate = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToLongTimeString();

                // Check for a new IP address
                if (m_NetDali.IPAddress.Equals(strIP) == false || m_NetDali.IsOpen() == false||m_NetDali.Loop!=Loop)
                {
                    // Reconnects when the IP, the loop or the open state differs from what this
                    // row needs.
                    m_NetDali.Close();
                    m_NetDali.IPAddress = strIP;
                    m_NetDali.Loop = Loop;
                    if (m_NetDali.Open() == false)
                    {
                        // "0" makes the next row's comparison fail, so that row tries to connect
                        // again.
                        m_NetDali.IPAddress = "0";
                        sCondition = "ERROR";

                        SetListviewText(item, "Comms error", sDate, sCondition);
                        DebugTime(Addr.ToString("00") + ":Out ballast scan IP fail ");
                        return;
                    }
                }

                // Query device type
                for (int iLoop = 0; iLoop < 3; iLoop++)
                {
                    // Up to three device-type queries, each itself up to three sends, with a 2 s
                    // pause after every miss; setting iLoop to 100 leaves the loop at the first
                    // answer of 1.
                    bConnected = BallastQuery(Addr, QUERY_DEVICE_TYPE, out nAnswer);
                    if (bConnected && nAnswer == 0x01)
                    {
                        iLoop = 100;
                    }
                    else
                    {
                        Thread.Sleep(2000);
                        DebugTime(Addr.ToString("00") + ":Ballast Error " );
                    }
                }
                // With no answer at all the row gets "Comms error" and ERROR, written by the
                // SetListviewText call at the end.
                if (!bConnected)
                {
                    sResult = "Comms error";
                    sCondition = "ERROR";
                }
                else
                {
                    // A device that answers with any type other than 1 is shown as "Dali Ballast"
                    // and is not tested.
                    if (nAnswer != 0x01)
                    {
                        sCondition = "ERROR";

                        SetListviewText(item, "Dali Ballast", sDate, sCondition);
                        DebugTime(Addr.ToString("00") + ":Out ballast scan ballast ");
                        return;
                    }

                    // Query the device
                    bConnected = ExtendedQuery(Addr, 1, QUERY_EMERGENCY_MODE, out nAnswer);
                    // Each query runs only if the previous one answered, 100 ms apart; any missing
                    // answer marks the row as a comms error.
                    if (bConnected)
                    {
                        Thread.Sleep(100);
                        bConnected = ExtendedQuery(Addr, 1, QUERY_EMERGENCY_STATUS, out nEmgStatus);
                    }
                    if (bConnected)
                    {
                        Thread.Sleep(100);
                        bConnected = ExtendedQuery(Addr, 1, QUERY_FAILURE_STATUS, out nFailureStatus);
                    }

                    if (!bConnected)
                    {
                        sCondition = "ERROR";

                        SetListviewText(item, "Comms error", sDate, sCondition);
                        DebugTime(Addr.ToString("00") + ":Out ballast scan comms ");
                        return;
                    }

                    // Emergency mode

                    nAnswer = FilterEmergencyMode(nAnswer);
                    // Records a running test for this device, so a later pass can still judge the
                    // result once the bit has cleared.
                    if (IsTestInProgress(nAnswer))
                    {
                        m_DaliHome.SetInProgress(nPanel, Loop, Addr, true);
                    }

                    sResult = m_modDali.EmgModeText(nAnswer);
                    Thread.Sleep(100);

                    // We only look at status if either its in complete or pending status

                    bFail = IsTestPending(nEmgStatus);
                    // Status is judged when a test seen running earlier has now stopped, when the
                    // run is poll-only, or when the status byte shows the current test's bit while
                    // no test is running now. Otherwise the row shows only the mode text, with the
                    // default condition.
                    bInProgress = IsTestInProgress(nAnswer);
                    if (bInProgress == false && m_DaliHome.GetInProgress(nPanel, Loop, Addr) ||
                        (m_JustPoll ||
                        (bFail == true && bInProgress == false)))
                    {
                        // What type of test running?
                        // Emergency or Duration?

                        nEmgStatus = FilterEmergencyStatus(nEmgStatus);
                        sValue = m_modDali.EmergencyStatusText(nEmgStatus);
                        if (sResult.Length > 0 && sValue.Length > 0)
                        {
                            sResult += ",";
                        }
                        sResult += sValue;

                        // Flags - check for failures

                        bFail = IsTestPending(nFailureStatus);
                        // When the failure byte has bit 5 set in duration mode or bit 4 in
                        // function mode, its text is appended before the completion check.
                        if (bFail)
                        {
                            // Failure found in s/base, show it
                            bFail = true;
                            sValue = m_modDali.EmgFailureStatusText(nFailureStatus, m_Mode, bFail, false);
                            if (sResult.Length > 0 && sValue.Length > 0)
                            {
                                sResult += ",";
                            }
                            sResult += sValue;
                        }

                        // Tested on the filtered status byte, so only the current test's
                        // completion bit counts.
                        bCompleted = IsTestComplete(nEmgStatus);
                        // Only a completed test, or a poll-only run, gets a PASS or ERROR verdict;
                        // otherwise the row is marked as not completed.
                        if (bCompleted || m_JustPoll)
                        {
                            // Show s/base Failure if completed

                            nFailureStatus = FilterFailureStatus(nFailureStatus);
                            sValue = m_modDali.EmgFailureStatusText(nFailureStatus, m_Mode, bFail, bCompleted);
                            if (sResult.Length > 0 && sValue.Length > 0)
                            {
                                sResult += ",";
                            }
                            sResult += sValue;
                            Thread.Sleep(100);

                            // PASS needs a completed test and no failure bit for the current mode.
                            // A poll-only run on a device without completion therefore gets ERROR,
                            // with the duration result appended.
                            if (IsTestFailed(nFailureStatus) == false && bCompleted != false)
                            {
                                // Definitely good
                                sCondition = "PASS";
                            }
                            else
                            {
                                // Is in some busted state
                                sCondition = "ERROR";
                                Thread.Sleep(100);
                                // The reply flag is not checked; if the query failed, the value
                                // decoded here is 0.
                                bConnected = ExtendedQuery(Addr, 1, QUERY_DURATION_TEST_RESULT, out nDurationTime);
                                sValue = m_modDali.ExtendedCmdValueText(1, QUERY_DURATION_TEST_RESULT, nDurationTime);
                                if (sResult.Length > 0 && sValue.Length > 0)
                                {
                                    sResult += ",";
                                }
                                sResult = sResult + "Duration time " + sValue;
 
                            }
                        }
                        else
                        {
                            sResult += ", Test not completed";
                            sCondition = "ERROR";
                        }
                    }
                }
                // Written on every path that reaches this point, including the "Comms error" case
                // above.
                SetListviewText(item, sResult,sDate,sCondition);
            }
            else
            {
                // End of the list: the first result pass leads to the wait, and the final one
                // leads to saving.
                if (m_State == EMTestState.EMSTATE_POLL1)
                {
                    m_State = EMTestState.EMSTATE_WAIT;
                }
                else if (m_State == EMTestState.EMSTATE_POLL2)
                {
                    // Signal end of scan
                    m_State = EMTestState.EMSTATE_STOP;
                }
                // The next stage starts again from the first row.
                m_PollPosition = -1;
            }
            DebugTime(Addr.ToString("00") + ":Totally out ballast ");
        }

        private void DoEmergencyWait()
        {
            // m_StartDelay is set in TestStart, so the wait includes the time spent in the START
            // and POLL1 passes.
            TimeSpan timeSpan = DateTime.Now - m_StartDelay;
            // Once the target is reached in an emergency mode, the list is rescanned from the top
            // in POLL2.
            if (timeSpan.TotalMinutes >= m_TargetDelay)
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION ||
                    m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION ||
                    m_Mode == DaliUtils.modDALI.EMTestType.TEST_OPEN)
                {
                    m_PollPosition = -1;
                    m_State = EMTestState.EMSTATE_POLL2;
                }
            }
            else
            {
                // Shows the whole minutes left and waits 1 s per call; e.g. a 5-minute target with
                // 3.4 minutes gone shows 001.
                int nValue = (int)(m_TargetDelay - timeSpan.TotalMinutes);
                FileText("Minutes to end of test " + nValue.ToString("000"));
                Thread.Sleep(1000);
            }
        }

        /// <summary>
        /// Resets the flag of the test type and then starts that test, 100 ms apart. Any mode other
        /// than duration gets a function test. Only the function start's validated reply is
        /// returned; the duration path checks no reply and returns false.
        /// </summary>
        public bool SendStartEmergency(byte Addr)
        {
            bool bValue = false;

            if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
            {
                ResetEmergencyDurationTest(Addr);
                Thread.Sleep(100);
                SendStartEmergencyDurationTest(Addr);
            }
            else
            {
                SendResetEmergencyFunctionTest(Addr);
                Thread.Sleep(100);
                bValue = SendStartEmergencyFunctionTest(Addr);
            }
            return bValue;
        }

        /// <summary>
        /// Sends the enabling frame and then the function test start (0xE3), checks the reply with
        /// ValidateResult, and repeats the pair once when it fails; returns false only if both
        /// tries fail.
        /// </summary>
        public bool SendStartEmergencyFunctionTest(byte Addr)
        {
            byte[] retArray;
            byte bytCmd;
            bool bValue = true;
            Console.WriteLine("Start Function " + Addr.ToString());

            bytCmd = 0xE3;    // 227
            m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
            m_NetDali.DaliSend(2, Addr, false, bytCmd, out retArray);
            if (m_NetDali.ValidateResult(retArray) == false)
            {
                // Ok so maybe we failed to see the test ongoing, try again

                m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
                m_NetDali.DaliSend(2, Addr, false, bytCmd, out retArray);
                if (m_NetDali.ValidateResult(retArray) == false)
                {
                    bValue = false;
                }
            }
            return bValue;
        }

        /// <summary>
        /// Same pattern as the function start, but sends RESET_FUNCTION_FLAG.
        /// </summary>
        public bool SendResetEmergencyFunctionTest(byte Addr)
        {
            byte[] retArray;
            byte bytCmd;
            bool bValue = true;
            Console.WriteLine("Start Function " + Addr.ToString());

            bytCmd = RESET_FUNCTION_FLAG;
            m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
            m_NetDali.DaliSend(2, Addr, false, bytCmd, out retArray);
            if (m_NetDali.ValidateResult(retArray) == false)
            {
                // Ok so maybe we failed to see the test ongoing, try again

                m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
                m_NetDali.DaliSend(2, Addr, false, bytCmd, out retArray);
                if (m_NetDali.ValidateResult(retArray) == false)
                {
                    bValue = false;
                }
            }
            return bValue;
        }

        /// <summary>
        /// Writes the first three reply bytes in hex, so bytData must hold at least three bytes.
        /// </summary>
        private void PrintResult(String sTitle, byte[] bytData)
        {
            Console.WriteLine(sTitle + ":" + bytData[0].ToString("X2") + ":" + bytData[1].ToString("X2") + ":" + bytData[2].ToString("X2"));
        }


        /// <summary>
        /// Sends the enabling frame and START_DURATION_TEST without checking any reply.
        /// </summary>
        private void SendStartEmergencyDurationTest(byte Addr)
        {

            Console.WriteLine("Start Emergency " + Addr.ToString());
            byte[] retArray;
            m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
            m_NetDali.DaliSend(2, Addr, false, START_DURATION_TEST, out retArray);
        }

        /// <summary>
        /// Enabling frame followed by RESET_DURATION_FLAG; no reply is checked.
        /// </summary>
        private void ResetEmergencyDurationTest(byte Addr)
        {
            Console.WriteLine("Reset duration test " + Addr.ToString());
            byte[] retArray;

            m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
            m_NetDali.DaliSend(2, Addr, false, RESET_DURATION_FLAG, out retArray);
        }

        /// <summary>
        /// Enabling frame followed by RESET_FUNCTION_FLAG; no reply is checked.
        /// </summary>
        private void ResetEmergencyFunctionTest(byte Addr)
        {
            Console.WriteLine("Reset function test " + Addr.ToString());
            byte[] retArray;

            m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
            m_NetDali.DaliSend(2, Addr, false, RESET_FUNCTION_FLAG, out retArray);
        }

        /// <summary>
        /// Sends the enabling frame (with the device type as data), waits 50 ms, then sends the
        /// query and reads a one-byte answer: a 3-byte reply with bit 0 of its first byte set
        /// carries the value in its second byte. It retries until an answer arrives or four
        /// attempts have been made (the loop stops once nTries exceeds 3); returnByte is 0 when
        /// every attempt fails.
        /// </summary>
        private bool ExtendedQuery(byte bytAddress, byte bytDeviceType, byte bytCmd, out byte returnByte)
        {
            byte[] retArray;
            bool bResponse = false;

            uint nRetVal;
            bool bRetry = true;
            int nTries = 0;
            returnByte = 0;
            while (bRetry)
            {
            
                returnByte = 0;
                m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, true, bytDeviceType, out retArray);
                Thread.Sleep(50);
                nRetVal = m_NetDali.DaliSend(2, bytAddress, false, bytCmd, out retArray);
                if (retArray == null || nRetVal == 0)
                {
                    bResponse = false;
                }
                else if (retArray.Length == 3)
                {
                    if ((retArray[0] & 1) == 1)
                    {
                        returnByte = retArray[1];
                        bResponse = true;
                    }
                    else
                    {
                        bResponse = false;
                    }
                }
                else
                {
                    bResponse = false;
                }
                Thread.Sleep(50);

                nTries++;
                if (bResponse || nTries > 3)
                {
                    bRetry = false;
                }
 
            }
            return bResponse;
        }

        /// <summary>
        /// START stage for one row: clears the row's in-progress flag, connects if needed, and
        /// sends the reset and start commands. After 1 s it reads the emergency mode, sends the
        /// start once more if the current test's bit is not yet set, and marks the device in
        /// progress when the mode byte confirms the test. When the list ends it moves to POLL1.
        /// </summary>
        private void DoStartEmergencyTest()
        {
            string strIP = string.Empty;
            int nPanel = 0;
            byte Loop = 0;
            byte Addr = 0;
            ListViewItem item;

            if (GetNextAddress(out item, out strIP, out nPanel, out Loop, out Addr))
            {
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION)
                {
                    ModeText("Start Duration Test");
                }
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
                {
                    ModeText("Start Function Test");
                }

                FileText(strIP + ":" + nPanel.ToString("000") + ":" + Loop.ToString() + ":" + Addr.ToString("00"));
                // Cleared first, so only a start confirmed below marks the device in progress.
                m_DaliHome.SetInProgress(nPanel, Loop, Addr, false);
                // Reconnects when the IP, the loop or the open state differs from what this row
                // needs.
                if (m_NetDali.IPAddress.Equals(strIP) == false || m_NetDali.IsOpen() == false || m_NetDali.Loop != Loop)
                {
                    Thread.Sleep(100);
                    m_NetDali.Close();
                    m_NetDali.IPAddress = strIP;
                    m_NetDali.Loop = Loop;
                    if (m_NetDali.Open() == false)
                    {
                        string sResult = "No Connection";
                        string sDate = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToLongTimeString();
                        string sCondition = string.Empty;
                        SetListviewText(item, sResult,sDate,sCondition);
                        // The row keeps "No Connection" and the run moves on to the next row at
                        // the next pass.
                        m_GlobalErrors++;
                        // Try next one
                        return;
                    }
                }
                // In function mode, a validated start already marks the device in progress.
                if (SendStartEmergency(Addr) && m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
                {
                    m_DaliHome.SetInProgress(nPanel, Loop, Addr, true);
                }
                Thread.Sleep(1000);

                byte nMode;
                bool bConnected;
                nMode = 0;
                bConnected = ExtendedQuery(Addr, 1, QUERY_EMERGENCY_MODE, out nMode);
                if (bConnected)
                {
                    // Bit 5 (32) confirms a duration test and bit 4 (16) a function test; e.g. a
                    // function run that reads 0x00 sends the start again and reads the mode once
                    // more.
                    if (((nMode & 32) == 0 && m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION) ||
                        ((nMode & 16) == 0 && m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION))
                    {
                        SendStartEmergency(Addr);
                        Thread.Sleep(1000);
                        nMode = 0;
                        bConnected = ExtendedQuery(Addr, 1, QUERY_EMERGENCY_MODE, out nMode);
                    }

                    // Checks the mode byte once more, whether it is the first or the repeated
                    // read.
                    if (((nMode & 32) == 32 && m_Mode == DaliUtils.modDALI.EMTestType.TEST_DURATION) ||
                        ((nMode & 16) == 16 && m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION))
                    {
                        if (bConnected)
                        {
                            m_DaliHome.SetInProgress(nPanel, Loop, Addr, true);
                        }
                    }

                }
            }
            else
            {
                // Start Monitoring results
                m_State = EMTestState.EMSTATE_POLL1;
                // The result pass starts from the first row.
                m_PollPosition = -1;
                // Cleared so the first result row opens a fresh connection.
                m_NetDali.IPAddress = string.Empty;
            }
        }

        /// <summary>
        /// Runs on the UI thread through Invoke from DoScanController. Saves all rows into the
        /// current test, clears the mode text, and offers the error report when errors were counted
        /// and the run is not closing by itself.
        /// </summary>
        private void FinishTest()
        {
            SaveSheet(m_CurrentTest);
            statusBar.Items[0].Text = string.Empty;
            if (m_GlobalErrors > 0 && m_CloseAtEnd == false)
            {
                if (MessageBox.Show("Scan reports " + m_GlobalErrors.ToString() + " errors. View report?",
                    "Lamp errors", MessageBoxButtons.YesNo) == DialogResult.Yes)
                {
                    ShowReport(m_CurrentTest);
                }
            }

        }

        /// <summary>
        /// Each 5 s tick sends the enabling frame and STOP_TEST to the next row, reconnecting when
        /// the IP or loop changes; a row whose connection fails is skipped. mnuStopAll_Click resets
        /// the position and starts the timer.
        /// </summary>
        private void tmrStop_Tick(object sender, EventArgs e)
        {
            string strIP = string.Empty;
            int nPanel = 0;
            byte Loop = 0;
            byte Addr = 0;
            byte[] retArray;
            ListViewItem item;

            if (GetNextAddress(out item, out strIP, out nPanel, out Loop, out Addr))
            {
                // Check for a new IP address
                if (m_NetDali.IPAddress.Equals(strIP) == false || 
                    m_NetDali.Loop !=Loop)
                {
                    m_NetDali.Close();
                    m_NetDali.IPAddress = strIP;
                    m_NetDali.Loop = Loop;
                    if (m_NetDali.Open() == false)
                    {
                        m_NetDali.IPAddress = "0";
                        return;
                    }
                }
                m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
                m_NetDali.DaliSend(2, Addr, false, STOP_TEST, out retArray);
            }
            else
            {
                // Every row has had its STOP_TEST.
                tmrStop.Enabled = false;
            }

        }

        /// <summary>
        /// Sends one extended command, after the enabling frame, to one address, reusing the open
        /// connection when IP and loop match; a failed open drops the command.
        /// </summary>
        private void SendControl(string sIP, byte Loop,byte Addr, byte bytCmd)
        {
            {
                if (m_NetDali.IPAddress.Equals(sIP) == false || m_NetDali.Loop!=Loop)
                {
                    m_NetDali.Close();
                    m_NetDali.IPAddress = sIP;
                    m_NetDali.Loop = Loop;
                    if (m_NetDali.Open() == false)
                    {
                        m_NetDali.IPAddress = "0";
                        return;
                    }
                }


                byte[] retArray;
                m_NetDali.DaliSend(3, ENABLE_DEVICE_TYPE_1, false, 1, out retArray);
                m_NetDali.DaliSend(2, Addr, false, bytCmd, out retArray);
            }
        }

        /// <summary>
        /// Targets the first selected row. With no selection, SelectedItems[0] throws and the
        /// command is dropped.
        /// </summary>
        private void SendExtendedCommand(byte bytCmd)
        {
            string strIP = string.Empty;
            int nPanel = 0;
            byte Loop = 0;
            byte Addr = 0;

            try
            {
                ListViewItem listItem = lvwDevices.SelectedItems[0];
                ExtractItemData(listItem, out strIP, out nPanel, out Loop, out Addr);
                SendControl(strIP, Loop, Addr, bytCmd);

            }
            catch
            {
            }
        }

        private void DALI_Identify()
        {
            // These wrappers each send one fixed command code to the selected row through
            // SendExtendedCommand.
            SendExtendedCommand(0xF0);    // 240
        }
 
        private void DALI_StopTest()
        {
            SendExtendedCommand(STOP_TEST);    // 229
        }

        private void DALI_StartDuration()
        {
            SendExtendedCommand(START_DURATION_TEST);    // 228
        }

        private void DALI_StartFunction()
        {
            SendExtendedCommand(0xE3);  // 227
        }

        private void DALI_Reset()
        {
            SendExtendedCommand(0xE0);    // 224
        }
        private void DALI_ResetFunctionFlag()
        {
            SendExtendedCommand(RESET_FUNCTION_FLAG);    // 230
        }

        private void DALI_ResetDurationFlag()
        {
            SendExtendedCommand(RESET_DURATION_FLAG);    // 231
        }

        private void mnuStopAll_Click(object sender, EventArgs e)
        {
            // Not beside a poll thread, which walks the same list position and socket.
            if (m_PollThread == null || !m_PollThread.IsAlive)
            {
                // -1 so the first tick reaches row 0.
                m_PollPosition = -1;
                tmrStop.Enabled = true;
            }
        }

        private void mnuSelectAll_Click(object sender, EventArgs e)
        {

            foreach (ListViewItem listItem in lvwDevices.Items)
            {
                listItem.Checked = true;
            }
        }

        private void mnuClearAll_Click(object sender, EventArgs e)
        {

            foreach (ListViewItem listItem in lvwDevices.Items)
            {
                listItem.Checked = false;
            }
        }

        private void mnuPrint_Click(object sender, EventArgs e)
        {
            // The list control prints its own rows.
            lvwDevices.Print();
        }

        // Templates

        public void TemplateOpen()
        {
                return;
        }

        /// <summary>
        /// Runs the two-step new-template flow: the settings dialog, then a device grid primed from
        /// the data folder with the new filters for the user to tick. On OK it inserts a Templates
        /// row with the next ID and an empty selection, then SaveTemplate fills in the ticked
        /// selection and the remaining fields. Returns true only when both steps succeed.
        /// </summary>
        public bool TemplateNew()
        {
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            dlgNewTemplate dlg = new dlgNewTemplate();
            dlgTemplateView dlgEdit = new dlgTemplateView();

            bool bValue = false;
            string sSelection = string.Empty;

            dlg.m_DongleNetworks = (int)m_Dongle.m_DongleNetwork;
            dlg.DongleAllowStatus = m_Dongle.m_DongleAllowStatus;

            dlg.Prime();
           
            // AllowFiles
            dlg.AllowedFiles = m_AllowedFiles.GetArray();

            // Cancelling the first dialog leaves m_Template and the store untouched.
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // Copy the results to the m_Template (to keep Template number)
                m_Template = dlg.m_Template;
                m_GlobalErrors = 0;

                OleDbDataReader oleDRec;
                String strData;
                int nMax;

                DB.Open(m_StoreDB);

                // Add a new row, but get the maximum ID first
                strData = "SELECT MAX( ID ) FROM Templates";
                oleDRec = DB.RetrieveList(strData);
                try
                {
                    // MAX on an empty table yields one row holding NULL, so GetInt32 throws and
                    // the catch falls back to 1; e.g. stored IDs 1..4 give 5.
                    if (oleDRec.Read())
                    {
                        nMax = oleDRec.GetInt32(0);
                        nMax++;
                    }
                    else
                    {
                        // No templates
                        nMax = 1;
                    }
                }
                catch (Exception f)
                {

                    Console.WriteLine(f.Message);
                    nMax = 1;
                }
                // Closed after the empty table's throw too. A failed query gives no reader.
                if (oleDRec != null)
                {
                    oleDRec.Close();
                }

                //Need to reset the ID to maximum
                m_Template.ID = nMax;

                // Prime it before view
                PrimeFolder(dlgEdit.Grid,m_Template.Section);

                // Select first by default
                dlgEdit.SelectAll();

                // Cancelling the grid still leaves m_Template holding the unsaved new template.
                if (dlgEdit.ShowDialog() == DialogResult.OK)
                {
                    // The template's text fields are cleaned before they are placed inside the
                    // quoted literals below.
                    m_Template.CleanReservedCharacters();

                    // The selection is written empty here and filled in by SaveTemplate from the
                    // grid's checkboxes; SiteCode and TestDuration are also set only there.
                    strData = "INSERT INTO Templates " +
                      "( ID,Name,Description," +
                      "Filter1,Filter2,Filter3," +
                      "[Level],StartID,EndID," +
                      "Path,Selection,RunOptions,FilterOptions" +
                      ") VALUES (" +
                       nMax + ", " + 
                      "'" + dlg.m_Template.Name + "', " +
                      "'" + dlg.m_Template.Description + "', " +
                      "'" + m_Template.Filter1 + "', " +
                      "'" + m_Template.Filter2 + "', " +
                      "'" + m_Template.Filter3 + "', " +
                      m_Template.Level + " , " +
                      m_Template.StartID + " , " +
                      m_Template.EndID + " , " +
                      "'" + SqlText(m_DataFolder) + "', " +
                      "'" + sSelection + "', " +
                      m_Template.RunOptions + " , " +
                      m_Template.FilterOptions + 
                      ")";
                    try
                    {
                        // The connection is closed before SaveTemplate opens the store again on
                        // its own.
                        DB.ExecuteSql(strData);
                        DB.Close();
                        System.Threading.Thread.Sleep(2000);

                        // Save the selection
                        SaveTemplate(dlgEdit.Grid, m_Template);
                        bValue = true;
                    }
                    catch (Exception f)
                    {
                        MessageBox.Show(f.Message);
                    }
                }
                // Also closed when the view is cancelled or the insert fails.
                DB.Close();
            }

            return bValue;
        }

        /// <summary>
        /// Overwrites the Templates row with ID emTemplate.ID with every template field plus the
        /// grid's selection string. Text fields pass through CleanReservedCharacters first, and the
        /// folder path through SqlText. Errors are shown in a message box.
        /// </summary>
        public void SaveTemplate(ListView listview, DaliSupportMDB.EMTemplates emTemplate)
        {
            // Save the template

            string strData;
            string sSelection = string.Empty;
           

            try
            {
                DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
                emTemplate.CleanReservedCharacters();
                // GenerateSelection always succeeds, so the update always runs.
                if (GenerateSelection(listview, out sSelection))
                {
                    DB.Open(m_StoreDB);
                    strData =
                        "UPDATE Templates SET Selection = '" + sSelection +
                        "', Name = '" + emTemplate.Name +
                        "', Description = '" + emTemplate.Description +
                        "', Filter1 = '" + emTemplate.Filter1 +
                        "', Filter2 = '" + emTemplate.Filter2 +
                        "', Filter3 = '" + emTemplate.Filter3 +
                        "', [Level] = " + emTemplate.Level +
                        ", StartID = " + emTemplate.StartID +
                        ", EndID = " + emTemplate.EndID +
                        ", Path = '" + SqlText(m_DataFolder) +
                        "', RunOptions = " + emTemplate.RunOptions +
                        ", FilterOptions = " + emTemplate.FilterOptions +
                        ", SiteCode = " + emTemplate.SiteCode +
                        ", TestDuration = " + emTemplate.TestDuration +
                        " WHERE ID = " + emTemplate.ID;
                    DB.ExecuteSql(strData);
                    DB.Close();
                }
            }
            catch (Exception f)
            {
                MessageBox.Show(f.Message);
            }
        }

        /// <summary>
        /// Loads template ID from the store, makes it m_Template and lists its devices into
        /// listview using its stored selection. Returns false, with m_Template null, when loading
        /// throws; a null from GetTemplate also throws at Section and ends the same way.
        /// </summary>
        public bool PrimeFromTemplate(ListView listview, int ID)
        {
            bool bOk = false;
            try
            {
                DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
                DB.Open(m_StoreDB);
                m_Template = DB.GetTemplate(ID);
                PrimeFolder(listview, m_Template.Section);
                DB.Close();
                bOk = true;
            }
            catch
            {
                m_Template = null;
            }
            if (m_Template == null)
            {
                bOk = false;
            }
            return bOk;
        }

        // Tests

        public int TestNew()
        {
            // Shows the new-test dialog. On OK it adopts the dialog's mode, delay and close flag,
            // saves a changed function delay to settings, creates the test with its rows, and
            // optionally starts it. Returns 0 when cancelled or failed, 1 when created and 2 when
            // also started.
            string sTestName;
            int nTemplate;
            DateTime testDate;
            string sNote;

            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();

            dlgTest dlg = new dlgTest();
            int nValue = 0;
            try
            {

                dlg.DongleAllowStatus = m_Dongle.m_DongleAllowStatus;
                dlg.Prime(m_StoreDB);
                dlg.Duration = m_FunctionDelay;
                if (dlg.ShowDialog() == DialogResult.OK)
                {
                    sTestName = dlg.TestName;
                    nTemplate = dlg.Template;
                    testDate = dlg.TestDate;
                    sNote = dlg.Note;
                    m_Mode = dlg.m_Type;
                    m_FunctionDelay = dlg.Duration;
                    m_CloseAtEnd = dlg.CloseAtEnd;
                    // Saved only when changed, so CreateNewTest, which reads the delay back from
                    // settings, sees the new value.
                    if (setup.FunctionDelay != m_FunctionDelay)
                    {
                        setup.FunctionDelay = m_FunctionDelay;
                        setup.Save();
                    }
                    // To DB
                    CreateNewTest(nTemplate, sTestName, sNote, (int)m_Mode);
                    System.Threading.Thread.Sleep(1000);
                    nValue =1;
                    if (dlg.RunTest)
                    {
                        // Passing true makes an open (extract data) run poll-only.
                        TestStart(dlg.m_Type,m_Mode==DaliUtils.modDALI.EMTestType.TEST_OPEN);
                        nValue = 2;
                    }
                }
            }
            catch (Exception f)
            {

                MessageBox.Show(f.Message);
            }
            return nValue;
        }

        /// <summary>
        /// Title stored with a new test; modes without a case here get an empty title.
        /// </summary>
        private string TestTypeTitle()
        {
            string sTest = string.Empty;

            switch (m_Mode)
            {
                case DaliUtils.modDALI.EMTestType.TEST_DURATION:
                    sTest = "Duration test";
                    break;
                case DaliUtils.modDALI.EMTestType.TEST_FUNCTION:
                    sTest = "Function test";
                    break;
                case DaliUtils.modDALI.EMTestType.TEST_OPEN:
                    sTest = "Extract data";
                    break;
                case DaliUtils.modDALI.EMTestType.TEST_STATUS:
                    sTest = "Status test";
                    break;
            }
            return sTest;
        }

        /// <summary>
        /// Adds a Tests row with the next ID and a name ending in _ID (e.g. "Night" stored as ID 7
        /// becomes "Night_7"). It then loads the template's devices into the main list and saves
        /// them as the test's first Records. m_CurrentTest is set to the new ID even when the
        /// insert fails, since that failure is swallowed.
        /// </summary>
        private void CreateNewTest(int nTemplate, string sName, string sNotes, int TestType)
        {
            String strData;
            int nMax;
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            OleDbDataReader oleDRec;
            
            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();

            DB.Open(m_StoreDB);

            // Add a new row, but get the maximum ID first
            strData = "SELECT MAX( ID ) FROM Tests";
            oleDRec = DB.RetrieveList(strData);

            // Reloads the function delay from saved settings.
            m_FunctionDelay = setup.FunctionDelay;

            try
            {
                // As in TemplateNew, an empty table gives ID 1.
                if (oleDRec.Read())
                {
                    nMax = oleDRec.GetInt32(0);
                    nMax++;
                }
                else
                {
                    // No tests
                    nMax = 1;
                }
            }
            catch (Exception f)
            {

                Console.WriteLine(f.Message);
                nMax = 1;
            }


            // Create a new test


            try
            {
                // Set before the rows are saved so they link to this test.
                m_CurrentTest = nMax;

                // First the results or results will not be able to link

                try
                {
                    strData =
                        "INSERT INTO Tests ( ID,TemplateID,Name,Notes,TestType, Title ) VALUES (" +
                        nMax.ToString() + "," +
                        nTemplate.ToString() + ",'" +
                        SqlText(sName) + "_" + nMax.ToString() + "','" +
                        SqlText(sNotes) + "'," +
                        TestType.ToString() +
                        " , '" + TestTypeTitle() + "' )";

                    DB.ExecuteSql(strData);
                }
                catch (Exception)
                {
                }

                DB.Close();

                // When the template cannot be loaded, the test row exists but has no Records.
                if (!PrimeFromTemplate(lvwDevices, nTemplate))
                {
                    return;
                }

                // Stores the freshly listed rows with empty status, so the test can be reopened
                // before it is run.
                SaveSheet(nMax);
 
            }
            catch (Exception f)
            {
                MessageBox.Show(f.Message);
            }
        }

        /// <summary>
        /// Creates the test, waits a second, then runs it in the mode from the command line; open
        /// mode runs poll-only.
        /// </summary>
        private void CmdLineStartTest(int nTemplate, string sName, string sNotes)
        {
            CreateNewTest(nTemplate, sName, sNotes, (int)m_Mode);
            System.Threading.Thread.Sleep(1000);
            TestStart(m_Mode, m_Mode == DaliUtils.modDALI.EMTestType.TEST_OPEN);
        }

        /// <summary>
        /// Looks the test up by template ID and name; nothing happens when none matches.
        /// </summary>
        private void CmdLineOpenTest(int nTemplate, string sName)
        {
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();

            DB.Open(m_StoreDB);
            DaliSupportMDB.EMTests emTest = DB.GetTest(nTemplate, sName);
            DB.Close();

            if (emTest != null)
            {
                TestPrime(true, emTest, m_Mode);
            }
 
        }

        private void mnuTestLoad_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Makes emTest current and loads its stored rows into the list. When bPoll is set it runs
        /// the test again: with TEST_NONE it takes the mode from the test's RunOptions and runs
        /// poll-only, otherwise it runs the given mode normally.
        /// </summary>
        public void TestPrime(bool bPoll,DaliSupportMDB.EMTests emTest,DaliUtils.modDALI.EMTestType emTestType)
        {
 
            m_CurrentTest = emTest.ID;
            m_Mode = emTestType;
            m_Tests = emTest;
            // Load the sheet
            LoadSheet(emTest);
            if (bPoll)
            {
                m_StartDelay = DateTime.Now;
                m_TargetDelay = m_Template.TestDuration;

                Thread.Sleep(1000);
                if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_NONE)
                {
                    // TEST_NONE if run from command line and we're leaving it open
                    // to the initial setting
                    m_Mode = (DaliUtils.modDALI.EMTestType)emTest.RunOptions;
                    emTestType = m_Mode;
                    TestStart(emTestType,true);
                }
                else
                {
                    TestStart(emTestType,false);
                }
            }
        }

        /// <summary>
        /// Records the template and test as last used, resets the connection and every per-run
        /// counter, sets the wait (the function delay for function tests, the template's
        /// TestDuration otherwise), checks the key and starts PollThread. Poll-only runs and open
        /// runs go straight to POLL2, and modes other than status, duration, function and open
        /// start no thread.
        /// </summary>
        public void TestStart(DaliUtils.modDALI.EMTestType emTestType, bool PollOnly)
        {
            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();
            setup.LastTemplate = m_Template.ID;
            setup.LastTest = m_CurrentTest;
            setup.Save();

            // Cleared so the first row of the run always opens a new connection.
            m_NetDali.Close();
            m_NetDali.IPAddress = "";

            m_Mode = emTestType;
            m_State = EMTestState.EMSTATE_START;
            m_StartDelay = DateTime.Now;
 
            if (m_Mode == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
            {
                m_TargetDelay = m_FunctionDelay;
            }
            else
            {
                m_TargetDelay = m_Template.TestDuration;
            }
            m_JustPoll = PollOnly;
            m_OfflineScan = false;
            m_OfflineRetries = 0;
            m_GlobalErrors = 0;
            m_SomeOffLine = false;

            // A poll-only run skips starting and waiting and goes directly to the final result
            // pass.
            if (PollOnly)
            {
                m_State = EMTestState.EMSTATE_POLL2;
            }

            // The run state above is already set when these checks refuse, but no thread is
            // started.
            if (!m_Dongle.m_DongleAllowConnect)
            {
                MessageBox.Show("Unable to connect. This function is enabled by the appropriate Lorsalix Dongle", "Access warning");
                return;
            }

            // Status tests need the key's status permission as well.
            if (emTestType == DaliUtils.modDALI.EMTestType.TEST_STATUS)
            {
                if (!m_Dongle.m_DongleAllowStatus)
                {
                    MessageBox.Show("Unable to connect. This function is enabled by the appropriate Lorsalix Dongle", "Access warning");
                    return;
                }

                // A status test starts from the first row with empty bank data.
                m_PollPosition = -1;
                m_LastRead = false;

                ClearBanks();

                try
                {
                    m_ThreadStop = false;
                    m_PollThread = new Thread(new ThreadStart(PollThread));
                }
                catch (Exception)
                {
                }
                m_PollThread.Start();

            }
            else if (emTestType == DaliUtils.modDALI.EMTestType.TEST_DURATION)
            {
                m_PollPosition = -1;
                try
                {
                    m_ThreadStop = false;
                    m_PollThread = new Thread(new ThreadStart(PollThread));
                }
                catch (Exception)
                {
                }
                m_PollThread.Start();
            }
            else if (emTestType == DaliUtils.modDALI.EMTestType.TEST_FUNCTION)
            {
                m_PollPosition = -1;
                try
                {
                    m_ThreadStop = false;
                    m_PollThread = new Thread(new ThreadStart(PollThread));
                }
                catch (Exception)
                {
                }
                m_PollThread.Start();
            }
            else if (emTestType == DaliUtils.modDALI.EMTestType.TEST_OPEN)
            {
                m_State = EMTestState.EMSTATE_POLL2;
                m_PollPosition = -1;
                try
                {
                    m_ThreadStop = false;
                    m_PollThread = new Thread(new ThreadStart(PollThread));
                }
                catch (Exception)
                {
                }
                m_PollThread.Start();
            }
        }

        /// <summary>
        /// Rebuilds the list from a saved test's Records and reloads its template into m_Template.
        /// Rows from files the key no longer allows are left out. Each row is tagged with its
        /// panel's controller, whose IP and file name are refreshed from the record.
        /// </summary>
        private void LoadSheet(DaliSupportMDB.EMTests emTest)
        {
            
            System.Collections.ArrayList arrResults;
            ListViewItem lvwItem;

            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            DB.Open(m_StoreDB);
            int ID = emTest.ID;
            arrResults = DB.ListResults(ID);
            m_Template = DB.GetTemplate(emTest.TemplateID);

            DB.Close();

            lvwDevices.Items.Clear();
            m_CurrentTest = ID;

            DaliController cCont;
            String strStatus;
            foreach (DaliSupportMDB.EMRecords em1 in arrResults)
            {
                // Every record's controller is updated, even when its row is not shown.
                cCont = m_DaliHome.GetController(em1.PanelID);
                cCont.IPAddress = em1.IP;
                cCont.Database = em1.Source;
                if (m_AllowedFiles.IsFileAllowed(em1.Source))
                {
                    lvwItem = lvwDevices.Items.Add(em1.SiteCode.ToString());
                    lvwItem.Tag = cCont;
                    lvwItem.SubItems.Add(em1.PanelID.ToString());
                    lvwItem.SubItems.Add(em1.DB);
                    lvwItem.SubItems.Add(em1.Level.ToString());
                    lvwItem.SubItems.Add(em1.DaliLoop);
                    lvwItem.SubItems.Add(em1.Code);
                    lvwItem.SubItems.Add(em1.DeviceType);
                    lvwItem.SubItems.Add(em1.Description);
                    lvwItem.SubItems.Add(em1.Location);
                    lvwItem.SubItems.Add(em1.StatusTime);
                    // The Condition column shows Error when the stored status contains upper-case
                    // ERROR or FAILURE, and the stored result otherwise; the stored status goes
                    // into the Status column.
                    if (em1.Status.IndexOf("ERROR") >= 0 || em1.Status.IndexOf("FAILURE") >= 0)
                    {
                        strStatus = "Error";
                    }
                    else
                    {
                        strStatus = em1.Result;
                    }
                    lvwItem.SubItems.Add(strStatus);
                    lvwItem.SubItems.Add(em1.Status);
                }
            }
        }

        /// <summary>
        /// Replaces all Records of test nID with the current list: the old rows are deleted, then
        /// one row is inserted per list row. Controller ID, level and site code are written
        /// unquoted from the row text, and the other columns go through SqlText. An insert error
        /// stops the loop and is shown, and rows already inserted stay.
        /// </summary>
        private void SaveSheet(int nID)
        {
            String strData;
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            DB.Open(m_StoreDB);
            try
            {
                // A failed delete is ignored and the inserts still run.
                strData = "DELETE FROM Records WHERE TestID = " + nID.ToString();
                DB.ExecuteSql(strData);
            }
            catch (Exception)
            {
            }
            try
            {

                DaliController cCont;
                // Now store each record
                foreach (ListViewItem item in lvwDevices.Items)
                {
                    // Each row's Tag must be a DaliController for the source file and IP columns.
                    cCont = (DaliController)item.Tag;
                    strData =
                        "INSERT INTO Records (TestID,Source,IP,PanelID,Loop,Code,DeviceType,Description,Location,Status,StatusTime,Result,[Level],SiteCode,DB " +
                        ") VALUES (" +
                        nID.ToString() + "," +
                        "'" + SqlText(cCont.Database) + "'," +
                        "'" + SqlText(cCont.IPAddress) + "'," +
                        item.SubItems[COL_CONTROLLERID].Text + "," +
                        "'" + SqlText(item.SubItems[COL_DALI].Text) + "'," +
                        "'" + SqlText(item.SubItems[COL_DEVICECODE].Text) + "'," + 
                        "'" + SqlText(item.SubItems[COL_DEVICETYPE].Text) + "'," +
                        "'" + SqlText(item.SubItems[COL_LUMINAIRE].Text) + "'," +
                        "'" + SqlText(item.SubItems[COL_LOCATION].Text) + "'," +
                        "'" + SqlText(item.SubItems[COL_STATUS].Text) + "'," +
                        "'" + SqlText(item.SubItems[COL_DATE].Text) + "'," +
                        "'" + SqlText(item.SubItems[COL_CONDITION].Text) + "'," +
                        item.SubItems[COL_LEVEL].Text+"," +
                        item.SubItems[COL_SITECODE].Text + "," +
                        "'" + SqlText(item.SubItems[COL_DB].Text) + "'" +
                        ")";
                    DB.ExecuteSql(strData);
                }
                DB.Close();
            }
            catch (Exception f)
            {
                DB.Close();
                MessageBox.Show(f.Message);
            }
            return;
        }

        private void mnuTestSave_Click(object sender, EventArgs e)
        {
            SaveSheet(m_CurrentTest);
        }

        // Reporting

        private void mnuViewReport_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Opens the all-errors report for test ID. The list-tests dialog is primed here but never
        /// shown.
        /// </summary>
        public void ShowReport(int ID)
        {
            // Default Report
            dlgReport dlg = new dlgReport();

            dlgListTests dlgTests = new dlgListTests();
            dlgTests.m_ListOnly = true;
            dlgTests.Prime(m_StoreDB,this);
            dlg.Prime(MonReportType.REPORT_ALL_ERRORS,ID);
            dlg.ShowDialog();
 
        }

        /// <summary>
        /// The Control menu is usable only while a row is selected.
        /// </summary>
        private void controlToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (lvwDevices.SelectedItems.Count < 1)
            {
                mnuControl.Enabled = false;
                return;
            }
            mnuControl.Enabled = true;
        }

        private void lvwDevices_Click(object sender, EventArgs e)
        {
            mnuControl.Enabled = true;
        }

        /// <summary>
        /// Loads rows from a tab-separated text file: the first field fills Site Code and the next
        /// ten fill columns 1..10, with missing fields left empty; every row is checked. Rows
        /// therefore end at the Condition column, matching what mnuTestsExport_Click writes.
        /// </summary>
        private void mnuImport_Click(object sender, EventArgs e)
        {
            OpenFileDialog lvwDlg = new OpenFileDialog();
            lvwDlg.Filter = "XLS files (*.xls)|*.xls|All files (*.*)|*.*";
            lvwDlg.FileName = m_Path;
            if (lvwDlg.ShowDialog() == DialogResult.OK)
            {
                StreamReader objReader = new StreamReader(lvwDlg.FileName);
                lvwDevices.Items.Clear();
                while (!objReader.EndOfStream)
                {
                    String strLine = objReader.ReadLine();
                    string[] Lib = strLine.Split('\t');
                    string sText = Lib[0];
                    ListViewItem item = lvwDevices.Items.Add(sText);
                    item.Checked = true;
                    // Always adds ten sub-items, however many fields the line has.
                    for (int i = 1; i < 11; i++)
                    {
                        if (i < Lib.Length)
                        {
                            sText = Lib[i];
                        }
                        else
                        {
                            sText = string.Empty;
                        }
                        item.SubItems.Add(sText);
                    }
                    // The file names no controller: the row takes its panel's, as LoadSheet does.
                    int nPanel;
                    // A non-numeric controller ID gives panel 0.
                    int.TryParse(item.SubItems[COL_CONTROLLERID].Text, out nPanel);
                    item.Tag = m_DaliHome.GetController(nPanel);
                }
                objReader.Close();
            }
        }

        /// <summary>
        /// Writes checked rows only, with columns 0..10 joined by tabs, so each line has 11 fields
        /// and 10 tabs.
        /// </summary>
        private void mnuTestsExport_Click(object sender, EventArgs e)
        {
            SaveFileDialog lvwDlg = new SaveFileDialog();
            Controllers.Properties.Settings Config = new Controllers.Properties.Settings();

            lvwDlg.Filter = "XLS files (*.xls)|*.xls|All files (*.*)|*.*";
            lvwDlg.OverwritePrompt = true;
            lvwDlg.FileName = m_Path;
            if (lvwDlg.ShowDialog() == DialogResult.OK)
            {
                Config.Filename = m_Path;
                StreamWriter objWriter = new StreamWriter(lvwDlg.FileName);
                string sLine;
                // Row 1 - Name, Status
                foreach (ListViewItem item in lvwDevices.Items)
                {

                    if (item.Checked)
                    {
                        sLine = string.Empty;
                        for (int i = 0; i < 11; i++)
                        {
                            sLine = sLine +item.SubItems[i].Text;
                            if (i < 10)
                            {
                                sLine = sLine + "\t";
                            }
                        }
                        objWriter.WriteLine(sLine);
                    }
                }
                objWriter.Close();
            }
        }

        /// <summary>
        /// After the paths dialog, reads the folders from settings, recomputes the store path and
        /// DataDirectory as the constructor does, clears the list, rebuilds the allowed-file list
        /// and upgrades the store if needed.
        /// </summary>
        private void mnuDataFolder_Click(object sender, EventArgs e)
        {

            frmPaths dlg = new frmPaths();
            Controllers.Properties.Settings setup = new Controllers.Properties.Settings();

            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // Update fields
                m_Path = setup.Filename;
                m_DataFolder = setup.DataFolder;
                m_ConfigFolder = setup.ConfigFolder;
                m_StoreDB = m_ConfigFolder + "/StatusReports.mdb";

                if (m_ConfigFolder.Length > 3)
                {
                    AppDomain.CurrentDomain.SetData("DataDirectory", m_ConfigFolder);
                }
                else
                {
                    AppDomain.CurrentDomain.SetData("DataDirectory", Application.StartupPath);
                }
                lvwDevices.Items.Clear();
                try
                {
                    m_AllowedFiles.PrimeAllowedList(m_DataFolder, "*.mdb");
                }
                catch (Exception)
                {
                }

                AlterRecords();
            }
        }

        /// <summary>
        /// Each 30 s tick checks whether the challenge interval has passed. If so it runs the
        /// dongle check with the timer paused, picks the next interval at random from 46 to 60
        /// minutes (Next(15) gives 0..14), and restarts the clock. Errors are ignored.
        /// </summary>
        private void tmrWatchDog_Tick(object sender, EventArgs e)
        {
            try
            {
                if ((DateTime.Now - m_ChallangeTime).TotalMinutes > m_ChallangeDiff)
                {
                    tmrWatchDog.Enabled = false;
                    m_Dongle.DongleWatchDog_Timer();
                    tmrWatchDog.Enabled = true;
                    {
                        Random rnd = new Random();
                        m_ChallangeDiff = 60 - (int)rnd.Next(15);
                    }
                    m_ChallangeTime = DateTime.Now;
                }
            }
            catch (Exception)
            {
                ;
            }
        }

        /// <summary>
        /// A right-click on a row shows the source file and IP of that row's controller.
        /// </summary>
        private void lvwDevices_MouseDown(object sender, MouseEventArgs e)
        {

            if (e.Button == MouseButtons.Right)
            {
                ListViewItem listItem = lvwDevices.GetItemAt(e.X, e.Y);
                if (listItem != null)
                {
                    int nPanel = int.Parse(listItem.SubItems[COL_CONTROLLERID].Text);
                    DaliController cCon = m_DaliHome.GetController(nPanel);
                    if (cCon != null)
                    {
                        System.Windows.Forms.MessageBox.Show(cCon.Database+":"+cCon.IPAddress);
                     }
                }
            }
        }

        private void mnuTestStop_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Deletes the test row and then its Records, 500 ms apart; DELETE * is Access SQL. Errors
        /// are only written to the console.
        /// </summary>
        public void DeleteTest(int TestID)
        {
            try
            {
                String strData;
                DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
                DB.Open(m_StoreDB);

                strData = "DELETE * FROM Tests WHERE ID= " + TestID.ToString();
                DB.ExecuteSql(strData);
                System.Threading.Thread.Sleep(500);
                strData = "DELETE * FROM Records WHERE TestID= " + TestID.ToString();
                DB.ExecuteSql(strData);

                DB.Close();
            }
            catch (Exception f)
            {
                Console.WriteLine(f.Message);
            }
        }

        /// <summary>
        /// ModeText writes status bar item 0 (statusPosition) and FileText item 1 (statusFileName);
        /// exceptions are swallowed.
        /// </summary>
        private void ModeText(string sMode)
        {
            try
            {
                statusBar.Items[0].Text = sMode;
            }
            catch (Exception)
            {
            }
        }

        private void FileText(string sFile)
        {
            try
            {
                statusBar.Items[1].Text = sFile;
            }
            catch (Exception)
            {
            }
        }

        private void mnuTemplates_Click(object sender, EventArgs e)
        {
            dlgSelectTemplate dlgTemplate = new dlgSelectTemplate();
            dlgTemplate.Prime(m_StoreDB, this);
            dlgTemplate.ShowDialog();
        }

        private void mnuTests_Click(object sender, EventArgs e)
        {
            dlgListTests dlgTests = new dlgListTests();
            dlgTests.Prime(m_StoreDB, this);
            dlgTests.ShowDialog();        
        }

        /// <summary>
        /// Runs a poll-only pass in the current mode over the rows already listed.
        /// </summary>
        private void mnuJustPoll_Click(object sender, EventArgs e)
        {
            TestStart(m_Mode, true);
        }

        /// <summary>
        /// After confirmation it sets the stop flag, clears the list and optionally deletes the
        /// current test with its records. The thread notices the flag only after its current step.
        /// </summary>
        private void mnuPollingStop_Click(object sender, EventArgs e)
        {
            dlgStopTest dlgStop = new dlgStopTest();
            if (dlgStop.ShowDialog() == DialogResult.Yes)
            {
                lock (m_Locker)
                {
                    m_ThreadStop = true;
                }
                lvwDevices.Items.Clear();
                if (dlgStop.DeleteRecords)
                {
                    DeleteTest(m_CurrentTest);
                }
            }
        }

        public bool TemplatesEdit(DaliSupportMDB.EMTemplates emTemplate)
        {
            // Edit current Template
            dlgNewTemplate dlg = new dlgNewTemplate();
            dlgTemplateView dlgEdit = new dlgTemplateView();
            // Edits a stored template: the settings dialog first, then the device grid. Returns
            // true when the grid is confirmed and saved.
            bool bValue = false;
            dlg.m_DongleNetworks = (int)m_Dongle.m_DongleNetwork;
            dlg.DongleAllowStatus = m_Dongle.m_DongleAllowStatus;
            dlg.Prime(emTemplate);
            
            // AllowedFiles
            dlg.AllowedFiles = m_AllowedFiles.GetArray();

            if (dlg.ShowDialog() == DialogResult.OK)
            {
                // Modified?

                if (dlg.IsDirty())
                {
                    // Saved before the reload so PrimeFromTemplate lists devices with the new
                    // filters. The grid first holds the stored selection, which the save keeps.
                    PrimeFromTemplate(dlgEdit.Grid, emTemplate.ID);
                    dlgEdit.PrimeSelection(emTemplate.Section);
                    // The dialog's edited copy replaces the template that PrimeFromTemplate
                    // loaded.
                    m_Template = dlg.m_Template;
                    SaveTemplate(dlgEdit.Grid, m_Template);
                }

                // Prime before starting
                PrimeFromTemplate(dlgEdit.Grid, emTemplate.ID);
                // Relisted with the template as now stored, with its selection ticked.
                dlgEdit.PrimeSelection(m_Template.Section);

                if (dlgEdit.ShowDialog() == DialogResult.OK)
                {
                    SaveTemplate(dlgEdit.Grid, m_Template);
                    bValue = true;
                }
            }
            return bValue;
        }

        /// <summary>
        /// Asks for confirmation, then deletes the Templates row; m_Template is cleared first.
        /// Tests made from the template are not touched.
        /// </summary>
        private void DeleteTemplate(DaliSupportMDB.EMTemplates emTemplate)
        {
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            try
            {
                if (emTemplate != null)
                {
                    if (MessageBox.Show("Do you really want to delete template ID " 
                                        + emTemplate.ID.ToString(), "Delete", MessageBoxButtons.YesNo) == DialogResult.Yes)
                    {
                        m_Template = null;
                        string strData = "DELETE * FROM Templates WHERE ID = " + emTemplate.ID.ToString();
                        DB.Open(m_StoreDB);
                        DB.ExecuteSql(strData);
                        DB.Close();
                    }
                }
            }
            catch (Exception f)
            {
                DB.Close();
                MessageBox.Show(f.Message);
                return;
            }
            return;
        }

        private void mnuFileOpenReport_Click(object sender, EventArgs e)
        {
            dlgListTests dlg = new dlgListTests();
            dlg.Prime(m_StoreDB,this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                ShowReport(dlg.m_Test.ID);
            }
        }

        private void mnuFileNewTest_Click(object sender, EventArgs e)
        {
            TestNew();
        }

        /// <summary>
        /// Loads a stored test into the list without polling.
        /// </summary>
        private void mnuFileOpenTest_Click(object sender, EventArgs e)
        {
            dlgListTests dlg = new dlgListTests();
            dlg.Prime(m_StoreDB, this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                TestPrime(false, dlg.m_Test,dlg.m_Type);

            }
        }

        private void mnuFileDeleteTest_Click(object sender, EventArgs e)
        {
            dlgListTests dlg = new dlgListTests();
            dlg.Prime(m_StoreDB, this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                if (MessageBox.Show("Delete Test ID=" + dlg.m_Test.ID.ToString(), "Delete Test", MessageBoxButtons.YesNo) == DialogResult.Yes)
                {
                    DeleteTest(dlg.m_Test.ID);

                }
            }
        }

        private void mnuFileOpenTemplate_Click(object sender, EventArgs e)
        {
            dlgSelectTemplate dlg = new dlgSelectTemplate();
            dlg.Prime(m_StoreDB,this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                TemplatesEdit(dlg.m_Template);
            }
        }

        private void mnuFileNewTemplate_Click(object sender, EventArgs e)
        {
            TemplateNew();
        }

        private void mnuFileDeleteTemplate_Click(object sender, EventArgs e)
        {
            dlgSelectTemplate dlg = new dlgSelectTemplate();
            dlg.Prime(m_StoreDB,this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                DeleteTemplate(dlg.m_Template);
            }   
        }

        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Application.Exit();
        }

        /// <summary>
        /// Picks a test, looks up its template, and shows the emergency report when the template's
        /// RunOptions is 1 and the general report otherwise; the store stays open while the dialog
        /// runs.
        /// </summary>
        private void mnuReportAll_Click(object sender, EventArgs e)
        {
            dlgListTests dlg = new dlgListTests();
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            DB.Open(m_StoreDB);
            dlg.m_ListOnly = true;
            dlg.Prime(m_StoreDB, this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                DaliSupportMDB.EMTemplates emTemplate;
                DaliSupportMDB.EMTests emTest = dlg.m_Test;
                emTemplate = DB.GetTemplate(emTest.TemplateID);
                if (emTemplate.RunOptions == 1)
                {
                    dlgEMReport emRep = new dlgEMReport();
                    emRep.Prime(MonReportType.REPORT_ALL, emTest.ID);
                    emRep.ShowDialog();
                }
                else
                {
                    dlgReport dlgRep = new dlgReport();
                    dlgRep.Prime(MonReportType.REPORT_ALL, emTest.ID);
                    dlgRep.ShowDialog();
                }
            }
            DB.Close();
        }

        /// <summary>
        /// Same flow as mnuReportAll_Click, but shows errors only.
        /// </summary>
        private void mnuReportErrors_Click(object sender, EventArgs e)
        {
            dlgListTests dlg = new dlgListTests();
            DaliSupportMDB.OPCSupport DB = new DaliSupportMDB.OPCSupport();
            DB.Open(m_StoreDB);
            dlg.m_ListOnly = true;
            dlg.Prime(m_StoreDB, this);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                DaliSupportMDB.EMTemplates emTemplate;
                DaliSupportMDB.EMTests emTest = dlg.m_Test;
                emTemplate = DB.GetTemplate(emTest.TemplateID);
                if (emTemplate.RunOptions == 1)
                {
                    dlgEMReport emRep = new dlgEMReport();
                    emRep.Prime(MonReportType.REPORT_ALL_ERRORS, emTest.ID);
                    emRep.ShowDialog();
                }
                else
                {
                    dlgReport dlgRep = new dlgReport();
                    dlgRep.Prime(MonReportType.REPORT_ALL_ERRORS, emTest.ID);
                    dlgRep.ShowDialog();
                }

            }
            DB.Close();
        }

        private void mnuFileOpen_Click(object sender, EventArgs e)
        {

        }

        private void mnuFileOpenReport_DropDownOpening(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// The Report submenu is enabled only when the key allows at least one network.
        /// </summary>
        private void mnuFileOpen_DropDownOpening(object sender, EventArgs e)
        {
            if (m_Dongle.m_DongleNetwork > 0)
            {
                mnuFileOpenReport.Enabled = true;
            }
            else
            {
                mnuFileOpenReport.Enabled = false;
            }
        }

        /// <summary>
        /// Print is enabled only when the key allows at least one network.
        /// </summary>
        private void mnuFile_DropDownOpening(object sender, EventArgs e)
        {
            if (m_Dongle.m_DongleNetwork > 0)
            {
                mnuPrint.Enabled = true;
            }
            else
            {
                mnuPrint.Enabled = false;
            }
        }

        private void frmMain_Load(object sender, EventArgs e)
        {

        }

        private void mnuAbout_Click(object sender, EventArgs e)
        {
            AboutBox1 dlg = new AboutBox1();
            dlg.ShowDialog();
        }

        private void helpToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            DisplayHelp();
        }

        /// <summary>
        /// Opens the help file from the program folder and shows a message if it cannot be loaded.
        /// </summary>
        private void DisplayHelp()
        {

            string sHelpFile = Application.StartupPath + "\\DCBMREPORTER HELP.HLP";
            try
            {
                Help.ShowHelp(this, sHelpFile);
            }
            catch (Exception)
            {
                MessageBox.Show("Cannot load the help file: " + sHelpFile);
            }
        }

        /// <summary>
        /// Asks the poll thread to stop but does not wait for it.
        /// </summary>
        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                lock (m_Locker)
                {
                    m_ThreadStop = true;
                }

            }
            catch (Exception)
            {
            }
        }
    
}
}
