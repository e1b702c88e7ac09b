/*
 * Runs frmMain's polling, status scans, function tests and duration tests against a Controller.exe
 * process under mono, which answers for north.mdb and a second network, south.mdb. StandIn moves
 * both networks to free local ports, writes Config.xml and template 1, starts the process and
 * waits for two listening lines. It must be created before Run, because Licensed primes the
 * allowed list from the Data folder. Run shows a licensed form, answers the queued dialogs and
 * pumps messages until the poll thread ends. Results are then read from the device list columns
 * and from the store.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using DaliSkt;
using Xunit;

namespace Controllers.Tests
{
    /// <summary>
    /// Polling, status and emergency tests against the controller stand-in on this machine.
    /// </summary>
    public partial class ControllersTests
    {
        /// <summary>
        /// The controller stand-in (stubs/Controller) serving north.mdb and a second controller,
        /// south.mdb with the one ballast PA04, each at a port of its own, so that the scans
        /// reconnect as the controller changes. PB00, on loop B, fails: a link left on loop A
        /// would find PA00 there instead. Template 1 lists both networks, and waits no time for
        /// a duration test.
        /// </summary>
        private sealed class StandIn : IDisposable
        {
            private readonly Process m_Process;
            /// <summary>
            /// Counts the listening lines. It is raised on the output-reading thread, hence
            /// Interlocked, and the constructor polls it.
            /// </summary>
            private int m_Listening;

            public StandIn()
            {
                // Each network gets a port of its own, so moving from north.mdb to south.mdb needs
                // a new connection.
                Sqlite3("Data/north.mdb", "UPDATE Project SET IPAddress = '127.0.0.1:" + FreePort() + "';");
                // south.mdb gets the schema plus one project, device type, device and point, the
                // ballast PA04.
                Sqlite3("Data/south.mdb", File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Network.sql")) +
                    "INSERT INTO Project VALUES (2, '127.0.0.1:" + FreePort() + "', 'Loop A', 'Loop B', 21, 'South', 1);" +
                    "INSERT INTO DeviceTypes VALUES (1, 'Emergency'); INSERT INTO Devices VALUES (1, 1);" +
                    "INSERT INTO Points VALUES (5, 'PA04', 'Exit sign', 'Gate', -1, 1);");
                // Both networks are named, so both are admitted.
                File.WriteAllText("Config.xml", "<Config><item Type=\"DALI\" Ident=\"north.mdb\" /><item Type=\"DALI\" Ident=\"south.mdb\" /></Config>");
                // Template 1 takes north.mdb and south.mdb as its first two filters.
                Sqlite3("StatusReports.mdb", "INSERT INTO Templates VALUES (1, 'Site', '', 'north.mdb', 'south.mdb', '', 20, 0, 255, 'Data', '', 1, 0, 0, 0);");

                string sRoot = AppDomain.CurrentDomain.BaseDirectory;
                // Climbs from the output folder to the one holding DaliSuite.slnx to find the
                // built Controller.exe. TrimEnd is needed because GetDirectoryName on a path
                // ending in a slash returns the same folder.
                while (!File.Exists(Path.Combine(sRoot, "DaliSuite.slnx")))
                {
                    sRoot = Path.GetDirectoryName(sRoot.TrimEnd('/'));
                }
                ProcessStartInfo start = new ProcessStartInfo("mono", "\"" + Path.Combine(sRoot, "stubs/Controller/bin/Debug/Controller.exe") +
                    "\" -dali Data/north.mdb Data/south.mdb -fail PB00");
                start.UseShellExecute = false;
                start.RedirectStandardOutput = true;
                m_Process = Process.Start(start);
                // Attached before BeginOutputReadLine, so no line is missed.
                m_Process.OutputDataReceived += (sender, e) =>
                {
                    if (e.Data != null && e.Data.Contains("listening"))
                    {
                        Interlocked.Increment(ref m_Listening);
                    }
                };
                m_Process.BeginOutputReadLine();
                Stopwatch watch = Stopwatch.StartNew();
                // Waits up to ten seconds for both listeners, stopping early if the process exits.
                while (m_Listening < 2 && !m_Process.HasExited && watch.ElapsedMilliseconds < 10000)
                {
                    Thread.Sleep(50);
                }
                if (m_Listening < 2)
                {
                    // Kills the process here, since a constructor that throws leaves no object for
                    // a using block to dispose.
                    Dispose();
                    throw new Exception("The controller stand-in did not start");
                }
            }

            public void Dispose()
            {
                // Kill is only called on a running process; WaitForExit then waits for it to be
                // gone.
                if (!m_Process.HasExited)
                {
                    m_Process.Kill();
                }
                m_Process.WaitForExit();
            }
        }

        private static int FreePort()
        {
            // Binding to port 0 lets the system pick a free port, which is read back and released
            // for the controller to use.
            TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int nPort = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return nPort;
        }

        /// <summary>
        /// The answer to File > New > Test: a test of template 1 of this type, run now or not.
        /// </summary>
        private static Action<Form> NewTest(string sType, bool bRun)
        {
            // Sets the test type by radio button name, such as rbStatus, the duration to 1, and
            // chkRunTest from bRun.
            return dlg =>
            {
                Dialogs.Find<TextBox>(dlg, "txtName").Text = "Run";
                Dialogs.Find<RadioButton>(dlg, sType).Checked = true;
                Dialogs.Find<NumericUpDown>(dlg, "nudDuration").Value = 1;
                Dialogs.Find<CheckBox>(dlg, "chkRunTest").Checked = bRun;
                Dialogs.Press(dlg, "cmdOK");
            };
        }

        /// <summary>
        /// Makes the start in the licensed window, answering the dialogs that follow, and waits
        /// for the poll thread to end.
        /// </summary>
        private static frmMain Run(Action<frmMain> start, int nSeconds, params Action<Form>[] answers)
        {
            frmMain form = Licensed();
            // Shown so that its timers and the updates from the poll thread are processed while
            // DoEvents pumps.
            form.Show();
            using (new Dialogs(answers))
            {
                start(form);
                // m_PollThread must exist once start returns. The final DoEvents lets pending
                // updates reach the list before the dialogs are checked.
                WaitFor(() => !form.m_PollThread.IsAlive, nSeconds);
                Application.DoEvents();
            }
            return form;
        }

        private static void WaitFor(Func<bool> done, int nSeconds)
        {
            Stopwatch watch = Stopwatch.StartNew();
            while (!done())
            {
                // Fails the test once nSeconds have passed. Meanwhile DoEvents keeps the UI thread
                // answering dialogs and updates.
                Assert.True(watch.Elapsed.TotalSeconds < nSeconds, "The poll thread is still running");
                Application.DoEvents();
                Thread.Sleep(20);
            }
        }

        private static string[] Column(frmMain form, int nColumn)
        {
            return Devices(form).Items.Cast<ListViewItem>().Select(i => i.SubItems[nColumn].Text).ToArray();
        }

        /// <summary>
        /// The six north.mdb ballasts in order, then PA04 from south.mdb: the expected row order
        /// across both networks.
        /// </summary>
        private static readonly string[] Codes = { "PA00", "PA01", "PA02", "PA03", "PB00", "PB01", "PA04" };

        [Fact]
        public void StatusScanFillsEachRowAndOffersTheReportOfTheRowsInError()
        {
            string[] reported = null;
            frmMain form;
            using (new StandIn())
            {
                // Three dialogs in turn: the new-test dialog, a Lamp errors box answered Yes, and
                // then the error report.
                form = Run(f => Assert.Equal(2, f.TestNew()), 60, NewTest("rbStatus", true),
                    box =>
                    {
                        Assert.Equal("Lamp errors", box.Text);
                        Dialogs.Press(box, "Yes");
                    },
                    report =>
                    {
                        reported = Dialogs.Find<ListView>(report, "lvwReport").Items.Cast<ListViewItem>().Select(i => i.SubItems[2].Text).ToArray();
                        Dialogs.Press(report, "cmdClose");
                    });
            }

            Assert.Equal(Codes, Column(form, 5));
            // Only the fifth row, PB00, shows Error, and it alone is reported.
            Assert.Equal(new[] { "OK", "OK", "OK", "OK", "Error", "OK", "OK" }, Column(form, 10));
            Assert.Equal(new[] { "Lamp off", "Lamp off", "Lamp off", "Lamp off", "Lamp failure,Lamp off", "Lamp off", "Lamp off" }, Column(form, 11));
            Assert.Equal(new[] { "PB00" }, reported);
            form.Close();
        }

        [Fact]
        public void FunctionTestEndsPassAndAFailingBallastError()
        {
            frmMain form;
            using (new StandIn())
            {
                // Allows up to 150 seconds for the function test's poll thread to end.
                form = Run(f => f.TestNew(), 150, NewTest("rbFunction", true));
            }

            string[] results = { "PASS", "PASS", "PASS", "PASS", "ERROR", "PASS", "PASS" };
            Assert.Equal(results, Column(form, 10));
            Assert.All(Column(form, 11), s => Assert.StartsWith("Normal mode,Function test done", s));
            // Index 4 is PB00.
            Assert.Contains("Function test failure", Column(form, 11)[4]);
            // The stored results match the list row for row, in test 1, the first test in an empty
            // store.
            Assert.Equal(results, Store().ListResults(1).Cast<DaliSupportMDB.EMRecords>().Select(r => r.Result));
            form.Close();
        }

        [Fact]
        public void DurationTestEndsPassAndAFailingBallastError()
        {
            frmMain form;
            using (new StandIn())
            {
                form = Run(f => f.TestNew(), 90, NewTest("rbDuration", true));
            }

            Assert.Equal(new[] { "PASS", "PASS", "PASS", "PASS", "ERROR", "PASS", "PASS" }, Column(form, 10));
            Assert.Contains("Duration test failure", Column(form, 11)[4]);
            Assert.EndsWith("Duration time 0 min", Column(form, 11)[4]);
            // All seven ballasts from both networks are stored, in list order.
            Assert.Equal(Codes, Store().ListResults(1).Cast<DaliSupportMDB.EMRecords>().Select(r => r.Code));
            form.Close();
        }

        [Fact]
        public void PollOnlyScansTheOpenedTestAgain()
        {
            frmMain form;
            using (new StandIn())
            {
                // Creates a test without running it, opens it through the list dialog, and then
                // only polls.
                form = Run(f =>
                    {
                        f.TestNew();
                        Choose(f, "File", "Open", "Test");
                        Choose(f, "Actions", "Poll only");
                    }, 60, NewTest("rbFunction", false), list => Dialogs.Press(list, "cmdOK"));
            }

            // Polled only: no test was started, so none is done.
            Assert.All(Column(form, 10), s => Assert.Equal("ERROR", s));
            Assert.All(Column(form, 11), s => Assert.StartsWith("Normal mode,Battery charged", s));
            // The stored status of each record equals column 11 of its row.
            Assert.Equal(Column(form, 11), Store().ListResults(1).Cast<DaliSupportMDB.EMRecords>().Select(r => r.Status));
            form.Close();
        }

        [Fact]
        public void StopPollingEndsTheTestAndDeletesItWhenAsked()
        {
            frmMain form;
            using (new StandIn())
            {
                form = Run(f =>
                    {
                        f.TestNew();
                        ToolStripMenuItem actions = f.MainMenuStrip.Items.OfType<ToolStripMenuItem>().First(i => i.Text == "Actions");
                        ToolStripItem stop = actions.DropDownItems.OfType<ToolStripMenuItem>().First(i => i.Text == "Stop Polling");
                        // Waits until Stop Polling is enabled, so that the click lands while the
                        // test is running.
                        WaitFor(() => stop.Enabled, 30);
                        Choose(f, "Actions", "Stop Polling");
                    }, 15, NewTest("rbFunction", true), stop =>
                    {
                        // With chkDeleteRecords checked, stopping also deletes the test and its
                        // records, which leaves the list empty.
                        Dialogs.Find<CheckBox>(stop, "chkDeleteRecords").Checked = true;
                        Dialogs.Press(stop, "cmdYes");
                    });
            }

            Assert.Empty(Devices(form).Items);
            Assert.Null(Store().GetTest(1));
            Assert.Empty(Store().ListResults(1));
            form.Close();
        }

        [Fact]
        public void DaliSocketFailsFastWhenNothingListens()
        {
            DaliSocket link = new DaliSocket();
            // Nothing listens on a port that has just been freed, so the connection is refused at
            // once.
            link.IPAddress = "127.0.0.1:" + FreePort();
            byte[] reply;
            string sData;
            Stopwatch watch = Stopwatch.StartNew();

            Assert.False(link.Open());
            // With no connection, DaliSend returns 0 and a null reply, and ReadPoints fails; all
            // three calls must finish within one second.
            Assert.Equal(0u, link.DaliSend(2, 0, false, 0x99, out reply));
            Assert.Null(reply);
            Assert.False(link.ReadPoints(1, out sData));
            Assert.True(watch.ElapsedMilliseconds < 1000);
        }
    }
}
