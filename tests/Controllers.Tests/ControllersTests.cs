/*
 * Exercises frmMain's template, test, report and licence jobs against database files built with
 * sqlite3 in a fresh temporary folder. The constructor pipes SQL scripts into the sqlite3 tool to
 * create StatusReports.mdb and Data/north.mdb, copies Config.xml, and then makes that folder the
 * working directory, which the code under test reads its relative paths from. Dispose restores the
 * old directory and deletes the folder. Each test builds a licensed frmMain through Licensed and
 * may seed rows with AddTest. It then answers the modal dialogs in the order they appear, through
 * Dialogs, and checks the outcome by reopening the store with Store.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DaliSupportMDB;
using DaliUtils;
using Xunit;

namespace Controllers.Tests
{
    /// <summary>
    /// frmMain's jobs in a folder of its own, with a store, one network database (the sample of
    /// six ballasts) and a Config.xml naming it, as the README makes them.
    /// </summary>
    public partial class ControllersTests : IDisposable
    {
        /// <summary>
        /// A new GUID per instance gives each test its own folder, since xUnit builds a fresh class
        /// instance for every test.
        /// </summary>
        private readonly string m_Folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Captured before the constructor changes directory, so Dispose can put it back and later
        /// tests do not resolve paths inside a deleted folder.
        /// </summary>
        private readonly string m_Start = Directory.GetCurrentDirectory();

        public ControllersTests()
        {
            // The scripts and Config.xml are read from the output folder, not the working
            // directory, because the working directory changes at the end of the constructor.
            string sFiles = AppDomain.CurrentDomain.BaseDirectory;
            Directory.CreateDirectory(Path.Combine(m_Folder, "Data"));
            Sqlite3(Path.Combine(m_Folder, "StatusReports.mdb"), File.ReadAllText(Path.Combine(sFiles, "StatusReports.sql")));
            // The schema and the sample rows go in as one script, so sqlite3 runs them in that
            // order against the same new file.
            Sqlite3(Path.Combine(m_Folder, "Data", "north.mdb"), File.ReadAllText(Path.Combine(sFiles, "Network.sql")) +
                File.ReadAllText(Path.Combine(sFiles, "NetworkSample.sql")));
            File.Copy(Path.Combine(sFiles, "Config.xml"), Path.Combine(m_Folder, "Config.xml"));
            // Done last, so that the relative paths used by frmMain, Store and AddTest
            // ("./StatusReports.mdb", "Data") resolve inside the new folder.
            Directory.SetCurrentDirectory(m_Folder);
        }

        public void Dispose()
        {
            Directory.SetCurrentDirectory(m_Start);
            // The recursive delete also removes whatever a test wrote there, such as extra .mdb
            // files or a rewritten Config.xml.
            Directory.Delete(m_Folder, true);
        }

        /// <summary>
        /// Runs a script through the sqlite3 executable found on the PATH, which creates the file
        /// if it is missing. The file name is quoted so that a path with spaces stays one argument.
        /// Closing standard input ends sqlite3's input, and WaitForExit makes the writes visible
        /// before the caller goes on; the exit code is not checked.
        /// </summary>
        private static void Sqlite3(string sFile, string sSql)
        {
            ProcessStartInfo info = new ProcessStartInfo("sqlite3", "\"" + sFile + "\"");
            info.UseShellExecute = false;
            info.RedirectStandardInput = true;
            using (Process sqlite = Process.Start(info))
            {
                sqlite.StandardInput.Write(sSql);
                sqlite.StandardInput.Close();
                sqlite.WaitForExit();
            }
        }

        /// <summary>
        /// A licence for five networks, as a dongle would give, and the files it admits.
        /// </summary>
        private static frmMain Licensed()
        {
            frmMain form = new frmMain();
            // The dongle fields and the AllowedFiles limit are set directly rather than read from
            // a device, all of them to five networks.
            form.m_Dongle.m_DongleNetwork = 5;
            form.m_Dongle.m_DongleAllowConnect = true;
            form.m_Dongle.m_DongleAllowStatus = true;
            form.m_AllowedFiles.DongleNetworks = 5;
            form.m_AllowedFiles.PrimeAllowedList("Data", "*.mdb");
            return form;
        }

        /// <summary>
        /// Template 1 over north.mdb without its second ballast, and its function test 1 with a
        /// record for three ballasts, the second in error.
        /// </summary>
        private static void AddTest()
        {
            // Uses a relative path, so it depends on the working directory set by the constructor.
            // The records cover PA00, PA02 and PB00, the sample without PA01, which matches the
            // Section "101111" produced in NewTemplateIsSavedWithItsSelection.
            Sqlite3("StatusReports.mdb",
                "INSERT INTO Templates VALUES (1, 'North', '', 'north.mdb', '', '', 20, 0, 255, 'Data', '101111', 1, 0, 0, 180);" +
                "INSERT INTO Tests (ID, TemplateID, Name, Notes, TestType, Title) VALUES (1, 1, 'Weekly_1', '', 2, 'Function test');" +
                "INSERT INTO Records (TestID, Source, IP, PanelID, Loop, Code, DeviceType, Description, Location, Status, StatusTime, Result, Level, SiteCode, DB)" +
                " VALUES (1, 'north.mdb', '127.0.0.1', 1, 'Loop A', 'PA00', '-', 'Exit sign', 'Stair 1', 'Normal mode,Function test done', 'd', 'PASS', 1, 1, 'North')," +
                " (1, 'north.mdb', '127.0.0.1', 1, 'Loop A', 'PA02', '-', 'Downlight', 'Lobby', 'Function test failure', 'd', 'ERROR', 1, 1, 'North')," +
                " (1, 'north.mdb', '127.0.0.1', 1, 'Loop B', 'PB00', '-', 'Bulkhead', 'Car park', 'Normal mode,Function test done', 'd', 'PASS', 1, 1, 'North');");
        }

        private static OPCSupport Store()
        {
            OPCSupport DB = new OPCSupport();
            // Each call opens a new connection, so reads made after a form action see what the
            // form wrote.
            DB.Open("./StatusReports.mdb");
            return DB;
        }

        /// <summary>
        /// Walks the main menu by item text, one level per argument, and clicks the last item
        /// found. First throws if any text is missing, which fails the test.
        /// </summary>
        private static void Choose(frmMain form, params string[] Path)
        {
            ToolStripItemCollection items = form.MainMenuStrip.Items;
            ToolStripMenuItem item = null;
            foreach (string sText in Path)
            {
                item = items.OfType<ToolStripMenuItem>().First(i => i.Text == sText);
                items = item.DropDownItems;
            }
            item.PerformClick();
        }

        private static ListView Devices(frmMain form)
        {
            // Searches child controls recursively and takes the first match; an empty result
            // throws.
            return (ListView)form.Controls.Find("lvwDevices", true)[0];
        }

        [Fact]
        public void NewTemplateIsSavedWithItsSelection()
        {
            frmMain form = Licensed();
            using (new Dialogs(
                dlg =>
                {
                    // The list shows only the admitted files, so this also checks the priming done
                    // by Licensed.
                    Assert.Equal(new object[] { "north.mdb" }, Dialogs.Find<ListBox>(dlg, "lbFiles").Items.Cast<object>());
                    Dialogs.Find<TextBox>(dlg, "txtName").Text = "North";
                    Dialogs.Find<TextBox>(dlg, "txtFilter1").Text = "north.mdb";
                    Dialogs.Press(dlg, "cmdOK");
                },
                view =>
                {
                    ListView grid = Dialogs.Find<ListView>(view, "lvwGrid");
                    // All six sample ballasts start checked. Clearing row 1 should save the
                    // Section as "101111", one character per row with the cleared row as 0.
                    Assert.Equal(6, grid.Items.Cast<ListViewItem>().Count(i => i.Checked));
                    grid.Items[1].Checked = false;
                    Dialogs.Press(view, "cmdOK");
                }))
            {
                Assert.True(form.TemplateNew());
            }

            EMTemplates emTemplate = Store().GetTemplate(1);
            Assert.Equal("North", emTemplate.Name);
            Assert.Equal("north.mdb", emTemplate.Filter1);
            Assert.Equal("101111", emTemplate.Section);
        }

        [Fact]
        public void EditedTemplateKeepsItsSelectionWhenItsViewIsCancelled()
        {
            frmMain form = Licensed();
            AddTest();
            using (new Dialogs(
                dlg =>
                {
                    Dialogs.Find<TextBox>(dlg, "txtDescription").Text = "Floor 1";
                    Dialogs.Press(dlg, "cmdOK");
                },
                view => Dialogs.Press(view, "cmdCancel")))
            {
                // Cancelling the view makes TemplatesEdit return false. The description from the
                // first dialog is still stored, and the Section set by AddTest is kept.
                Assert.False(form.TemplatesEdit(Store().GetTemplate(1)));
            }

            EMTemplates emTemplate = Store().GetTemplate(1);
            Assert.Equal("Floor 1", emTemplate.Description);
            Assert.Equal("101111", emTemplate.Section);
        }

        [Fact]
        public void ListGroupsStaysOpenForAPanelThatIsNoNumber()
        {
            // Shown modeless, so the message box it raises is the only modal form the Dialogs
            // timer answers.
            frmListGroups groups = new frmListGroups();
            groups.Show();
            Dialogs.Find<TextBox>(groups, "txtPanel").Text = "North";
            Dialogs.Find<TextBox>(groups, "txtGroup").Text = "3";
            // A panel that is not a number raises a box answered with OK. The form must then stay
            // visible and have no DialogResult.
            using (new Dialogs(box => Dialogs.Press(box, "OK")))
            {
                Dialogs.Press(groups, "cmdSearch");
            }
            Assert.True(groups.Visible);
            Assert.Equal(DialogResult.None, groups.DialogResult);
            groups.Close();
        }

        [Fact]
        public void NewTestIsRecordedWithTheTemplatesDevices()
        {
            frmMain form = Licensed();
            AddTest();
            // Only the new-test dialog is expected; any other modal form is cancelled and reported
            // as a failure.
            using (new Dialogs(dlg =>
                {
                    Dialogs.Find<TextBox>(dlg, "txtName").Text = "Monthly";
                    Dialogs.Find<RadioButton>(dlg, "rbDuration").Checked = true;
                    Dialogs.Press(dlg, "cmdOK");
                }))
            {
                Assert.Equal(1, form.TestNew());
            }

            // The new test gets ID 2 because AddTest already stored test 1, and its name gets that
            // ID appended, giving Monthly_2.
            OPCSupport DB = Store();
            EMTests emTest = DB.GetTest(2);
            Assert.Equal("Monthly_2", emTest.Name);
            Assert.Equal((short)modDALI.EMTestType.TEST_DURATION, emTest.RunOptions);
            // The records follow template 1's selection: the five sample ballasts other than PA01,
            // in the sample's order.
            Assert.Equal(new[] { "PA00", "PA02", "PA03", "PB00", "PB01" },
                DB.ListResults(2).Cast<EMRecords>().Select(r => r.Code));
        }

        [Fact]
        public void SavedTestIsReopenedWithItsRecords()
        {
            frmMain form = Licensed();
            AddTest();
            // OK accepts the test list as it opens; with only test 1 stored, that is the test
            // opened.
            using (new Dialogs(list => Dialogs.Press(list, "cmdOK")))
            {
                Choose(form, "File", "Open", "Test");
            }

            ListView lvwDevices = Devices(form);
            // Column 5 holds the device code and column 10 the result, in record order.
            Assert.Equal(new[] { "PA00", "PA02", "PB00" }, lvwDevices.Items.Cast<ListViewItem>().Select(i => i.SubItems[5].Text));
            Assert.Equal(new[] { "PASS", "ERROR", "PASS" }, lvwDevices.Items.Cast<ListViewItem>().Select(i => i.SubItems[10].Text));
        }

        [Fact]
        public void ReportOfErrorsListsOnlyTheRowsInError()
        {
            frmMain form = Licensed();
            AddTest();
            string[] codes = null;
            using (new Dialogs(
                list => Dialogs.Press(list, "cmdOK"),
                report =>
                {
                    Assert.IsType<dlgEMReport>(report);
                    // Column 2 of the report holds the code. It is copied out before the report
                    // closes, so it can be checked once the dialogs are done.
                    codes = Dialogs.Find<ListView>(report, "lvwReport").Items.Cast<ListViewItem>().Select(i => i.SubItems[2].Text).ToArray();
                    Dialogs.Press(report, "cmdClose");
                }))
            {
                Choose(form, "File", "Open", "Report", "Report Errors");
            }
            Assert.Equal(new[] { "PA02" }, codes);
        }

        [Fact]
        public void DeletedTestTakesItsRecords()
        {
            frmMain form = Licensed();
            AddTest();
            // Two dialogs in turn: the test list, then a confirmation box whose button is found by
            // its text Yes.
            using (new Dialogs(list => Dialogs.Press(list, "cmdOK"), confirm => Dialogs.Press(confirm, "Yes")))
            {
                Choose(form, "File", "Delete", "Test");
            }

            OPCSupport DB = Store();
            Assert.Null(DB.GetTest(1));
            Assert.Empty(DB.ListResults(1));
        }

        [Fact]
        public void WithoutAKeyNoNetworkIsAdmittedAndPollingIsRefused()
        {
            // Built without Licensed, so no dongle value is set.
            frmMain form = new frmMain();
            Assert.Contains("Unlicenced", form.Text);
            Assert.Empty(form.m_AllowedFiles.GetArray());

            string sRefusal = null;
            using (new Dialogs(box => { sRefusal = box.Text; Dialogs.Press(box, "OK"); }))
            {
                // Starting a status poll without a licence shows an Access warning box and creates
                // no poll thread.
                form.TestStart(modDALI.EMTestType.TEST_STATUS, true);
            }
            Assert.Equal("Access warning", sRefusal);
            Assert.Null(form.m_PollThread);
        }

        [Fact]
        public void AllowedFilesAdmitsExactlyTheFilesConfigXmlNames()
        {
            // Replaces the copied Config.xml with two entries, one differing only in case from
            // north.mdb on disk. East.mdb is written to disk but is not named.
            File.WriteAllText("Config.xml", "<Config><item Type=\"DALI\" Ident=\"North.mdb\" /><item Type=\"DALI\" Ident=\"South.mdb\" /></Config>");
            File.WriteAllText("Data/South.mdb", string.Empty);
            File.WriteAllText("Data/East.mdb", string.Empty);
            AllowedFiles allowed = new AllowedFiles();
            allowed.DongleNetworks = 5;

            // PrimeConfig counts the two entries. PrimeAllowedList then admits the named files
            // that exist, in lower case, so East.mdb is refused and South.mdb matches regardless
            // of case.
            Assert.Equal(2, allowed.PrimeConfig());
            allowed.PrimeAllowedList("Data", "*.mdb");

            Assert.Equal(new[] { "north.mdb", "south.mdb" }, allowed.GetArray().OrderBy(s => s));
            Assert.True(allowed.IsFileAllowed("South.mdb"));
            Assert.False(allowed.IsFileAllowed("East.mdb"));
        }
    }
}
