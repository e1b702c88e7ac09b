using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Windows.Forms;
using Xunit;

namespace BMDALIManager.Tests
{
    /// <summary>
    /// The jobs of frmMain that need no controller stand-in: where a controller takes part, the
    /// test sends or takes its datagrams on this machine.
    /// </summary>
    public class FormTests
    {
        [Fact]
        public void AnOlderControllersReplyLeavesTheNewerFieldsAtTheirDefaults()
        {
            // Firmware 2000 sends nothing after the version.
            string reply = "$007502130" + "00" + "00204A0000FF" + "0AEB0114" + "FFFFFF00" + "E903" + "0700" + "DAL" +
                "Stairs".PadRight(30) + "North".PadRight(10) + "SITE9".PadRight(10) + "Loop A".PadRight(10) +
                "Loop B".PadRight(10) + "000" + "06" + "2000" + "00*";
            using (Driver app = new Driver())
            {
                // ParseWhoAreYou adds a row without any network, so the fresh form's list holds
                // only this one.
                app.Call("ParseWhoAreYou", reply);
                ListViewItem row = app.List.Items[0];
                string[] text = row.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text).ToArray();
                Assert.Equal(new[] { "BM2660-DALI", "2000", "Run", "00204A0000FF", "010.235.001.020", "255.255.255.000",
                    "1001", "SITE9", "7", "Stairs", "North", "0", "Loop A", "Loop B", "ON", "06",
                    "000.000.000.000", "00", "32", "000.000.000.000", "0A" }, text);
            }
        }

        /// <summary>
        /// A search reply of firmware 2700, which sends the NV delay, from panel N at 127.0.0.N.
        /// </summary>
        static string Reply(int n, string nvDelay)
        {
            // N fills the last byte of the MAC and of the address, and the low byte of the panel
            // ID: N = 2 gives MAC 00204A000002 at 127.0.0.2.
            string data = "00" + "00204A0000" + n.ToString("X2") + "7F0000" + n.ToString("X2") + "FFFFFF00" + "E903" + n.ToString("X2") + "00" +
                "DAL" + "Stairs".PadRight(30) + "North".PadRight(10) + "SITE9".PadRight(10) + "Loop A".PadRight(10) +
                "Loop B".PadRight(10) + "000" + "06" + "2700" + "14" + "00" + "00000000" + "32" + "00000000" + nvDelay;
            // The length is counted from the data, so it follows nvDelay; panel 2 with a
            // two-character delay starts $002502144.
            return "$" + n.ToString("000") + "502" + data.Length.ToString("000") + data + "00*";
        }

        [Fact]
        public void UpdateGoesToTheSelectedControllerWhateverItsNVDelay()
        {
            using (UdpClient controller = new UdpClient(new IPEndPoint(IPAddress.Parse("127.0.0.2"), 1235)))
            using (Driver app = new Driver())
            {
                // Only the box is set, not chkBroadcastUpdate_Click, which the test below runs to
                // have the choice remembered.
                app.Get<CheckBox>("chkBroadcastUpdate").Checked = false;
                app.Call("ParseWhoAreYou", Reply(3, "0A"));
                app.Call("ParseWhoAreYou", Reply(2, "05"));
                // Panel 2 is selected last and has a different NV delay from panel 3, so the
                // update must follow the later choice.
                app.Select("3");
                app.Select("2");
                app.Click("cmdUpdate_Click");

                controller.Client.ReceiveTimeout = 2000;
                IPEndPoint from = new IPEndPoint(IPAddress.Any, 0);
                Assert.Contains("00204A000002", Encoding.ASCII.GetString(controller.Receive(ref from)));
            }
        }

        [Fact]
        public void ASearchListensItsWholeTimeWhileTheLastOneStillListens()
        {
            using (UdpClient controller = new UdpClient())
            using (Driver app = new Driver())
            {
                app.Click("mnuSearchAll_Click");
                int timeout = app.Get<int>("m_ListenTimeOut");
                // With timeout T, the second search starts at 5T/8 and the reply goes at 9T/8,
                // after the first window ends and midway through the second; for T = 2000 ms that
                // is 1250 ms and 2250 ms.
                Driver.Pump(timeout * 5 / 8);
                app.Click("mnuSearchAll_Click");
                Driver.Pump(timeout / 2);

                // A reply after the first search's time, within the second's.
                byte[] reply = Encoding.ASCII.GetBytes(Reply(2, "0A"));
                controller.Send(reply, reply.Length, new IPEndPoint(IPAddress.Loopback, 1235));
                Assert.True(Driver.WaitFor(() => app.List.Items.Count == 1, 2000));
            }
        }

        [Fact]
        public void TraceAndModeMenusDoNothingBeforeAControllerIsSelected()
        {
            using (Driver app = new Driver())
            {
                // There is no assertion: the test passes if no handler throws while nothing is
                // selected.
                foreach (string handler in new[] { "mnuTraceOn_Click", "mnuTraceOff_Click", "mnuModeRun_Click", "mnuModeStop_Click" })
                {
                    app.Click(handler);
                }
            }
        }

        [Fact]
        public void ColumnClickSortsTheRowsByThatColumn()
        {
            using (Driver app = new Driver())
            {
                // The rows are added neither sorted nor reversed, so only a real sort by column 9
                // gives the expected order.
                foreach (string description in new[] { "Offices", "Lobby", "Plant" })
                {
                    ListViewItem item = new ListViewItem("BM2660-DALI");
                    for (int i = 1; i < 21; i++)
                    {
                        item.SubItems.Add(i == 9 ? description : string.Empty);
                    }
                    app.List.Items.Add(item);
                }
                app.Call("lvModules_ColumnClick", app.List, new ColumnClickEventArgs(9));
                Assert.Equal(new[] { "Lobby", "Offices", "Plant" }, app.List.Items.Cast<ListViewItem>().Select(i => i.SubItems[9].Text));
            }
        }

        [Fact]
        public void InputBoxesRefuseBadValues()
        {
            using (Driver app = new Driver())
            {
                TextBox octet = app.Get<TextBox>("txtIP1");
                // A value over 255 loses its last digit, so 256 becomes 25, and a non-digit is
                // removed.
                octet.Text = "256";
                Assert.Equal("25", octet.Text);
                octet.Text = "x";
                Assert.Equal(string.Empty, octet.Text);
                TextBox panel = app.Get<TextBox>("txtPanelID");
                // Panel IDs keep at most three digits and refuse 0.
                panel.Text = "1000";
                Assert.Equal("100", panel.Text);
                panel.Text = "0";
                Assert.Equal(string.Empty, panel.Text);
            }
        }

        [Fact]
        public void BroadcastUpdateIsRememberedAtTheNextStart()
        {
            using (Driver app = new Driver())
            {
                CheckBox broadcast = app.Get<CheckBox>("chkBroadcastUpdate");
                bool before = broadcast.Checked;
                try
                {
                    // The click handler stores the choice, which the second frmMain reads when it
                    // starts; that form opens while this one is still open.
                    broadcast.Checked = !before;
                    app.Click("chkBroadcastUpdate_Click");
                    using (Driver next = new Driver())
                    {
                        Assert.Equal(!before, next.Get<CheckBox>("chkBroadcastUpdate").Checked);
                    }
                }
                finally
                {
                    // Stores the first value again, so the saved setting is left as the test found
                    // it.
                    broadcast.Checked = before;
                    app.Click("chkBroadcastUpdate_Click");
                }
            }
        }

        [Fact]
        public void OtherProgramsStartWithTheirNamesAndArguments()
        {
            // Points help at the helpviewer stub so that its start is logged too; the finally
            // block clears it for later tests.
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "helpviewer");
            try
            {
                using (OtherPrograms programs = new OtherPrograms("dcbmtrace.exe", "BMUpdate.exe", "DCBMMonitor.exe", "helpviewer"))
                using (Driver app = new Driver())
                {
                    ToolBar toolBar = app.Get<ToolBar>("toolBar");
                    app.Call("toolBar_ButtonClick", toolBar, new ToolBarButtonClickEventArgs(app.Get<ToolBarButton>("tbbMonitor")));
                    app.Click("mnuEditBMUpdate_Click");
                    ListViewItem item = new ListViewItem("BM2660-DALI");
                    for (int i = 1; i < 21; i++)
                    {
                        // Panel ID 7 in column 8 and Lobby in column 9 make the database name
                        // Lobby_7.mdb that DCBMMonitor.exe is started with.
                        item.SubItems.Add(i == 8 ? "7" : i == 9 ? "Lobby" : string.Empty);
                    }
                    app.List.Items.Add(item);
                    item.Focused = true;
                    app.Click("lvModules_DoubleClick");
                    app.Call("toolBar_ButtonClick", toolBar, new ToolBarButtonClickEventArgs(app.Get<ToolBarButton>("tbHelp")));

                    // The programs start on their own, so the test waits for all four lines and
                    // sorts them, because the order they are written in isn't fixed.
                    Assert.True(Driver.WaitFor(() => File.Exists(programs.Log) && File.ReadAllLines(programs.Log).Length == 4));
                    string[] started = File.ReadAllLines(programs.Log).OrderBy(l => l).ToArray();
                    // The trailing space is the stub echoing an empty argument list.
                    Assert.Equal("BMUpdate.exe ", started[0]);
                    Assert.Equal("DCBMMonitor.exe Lobby_7.mdb", started[1]);
                    Assert.Equal("dcbmtrace.exe ", started[2]);
                    Assert.EndsWith("/DC_MGR_ HELP.chm", started[3]);
                }
            }
            finally
            {
                Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", null);
            }
        }
    }
}
