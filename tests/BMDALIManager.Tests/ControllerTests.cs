using System.Drawing;
using System.IO;
using System.Windows.Forms;
using BMDALI_Manager;
using Xunit;

namespace BMDALIManager.Tests
{
    /// <summary>
    /// Round trips against the controller stand-in: panels 1 (no faults, level 0), 2 (faults,
    /// level -1) and 3 (faults, level 2) of stubs/Controller/controllers.txt.
    /// </summary>
    public class ControllerTests
    {
        [Fact]
        public void EachSearchListsTheControllersItSelects()
        {
            using (new StandIn())
            using (Driver app = new Driver())
            {
                // Search sorts the IDs, so the order the replies arrive in does not matter.
                Assert.Equal(new[] { "1", "2", "3" }, app.Search("mnuSearchAll_Click", 3));
                ListViewItem row = app.Row("2");
                // Each octet is padded to three digits.
                Assert.Equal("010.235.001.011", row.SubItems[4].Text);
                Assert.Equal("Plant Room", row.SubItems[9].Text);
                Assert.Equal("Basement", row.SubItems[10].Text);
                Assert.Equal("-1", row.SubItems[11].Text);
                Assert.Equal("Store", row.SubItems[13].Text);
                // Panel 2 has faults, so its row is drawn in red.
                Assert.Equal(Color.Red, row.ForeColor);

                // The alarm search lists the two panels with faults, and the all-clear search
                // lists the other one.
                Assert.Equal(new[] { "2", "3" }, app.Search("mnuSearchAlarms_Click", 2));
                Assert.Equal(new[] { "1" }, app.Search("mnuSearchOK_Click", 1));

                // Armed before the click, so its timer is already running when the dialog opens;
                // level 2 should match panel 3 alone.
                Driver.Answer<dlgLevel>(dlg => ((NumericUpDown)dlg.Controls["nudLevel"]).Value = 2);
                Assert.Equal(new[] { "3" }, app.Search("mnuSearchLevel_Click", 1));

                // Hosts 11 to 12 of 10.235.1 take in panel 2, at .11 as its row above shows, and
                // panel 3, but not panel 1.
                Driver.Answer<dlgSearchRange>(dlg => { dlg.Base = "10.235.1"; dlg.Start = 11; dlg.End = 12; });
                Assert.Equal(new[] { "2", "3" }, app.Search("mnuSearchAddress_Click", 2));
            }
        }

        [Fact]
        public void UpdateWritesTheEditedDetailsBack()
        {
            using (StandIn controllers = new StandIn())
            using (Driver app = new Driver())
            {
                app.Search("mnuSearchAll_Click", 3);
                app.Select("1");
                app.Get<TextBox>("txtDescription").Text = "Reception";
                app.Get<TextBox>("txtLocation").Text = "Front";
                app.Get<NumericUpDown>("nudLevel").Value = 5;
                app.Get<ComboBox>("cboTrace").SelectedIndex = 1;
                app.Click("cmdUpdate_Click");
                Assert.True(Driver.WaitFor(() => controllers.Logged("updated")));

                // The rows below come from panel 1's replies, not from the edited boxes.
                app.Search("mnuSearchAll_Click", 3);
                ListViewItem row = app.Row("1");
                Assert.Equal("Reception", row.SubItems[9].Text);
                Assert.Equal("Front", row.SubItems[10].Text);
                Assert.Equal("5", row.SubItems[11].Text);
                Assert.Equal("ON", row.SubItems[14].Text);
                Assert.Equal("Run", row.SubItems[2].Text);
                // Panel 2 is unchanged, so the update reached panel 1 only.
                Assert.Equal("Plant Room", app.Row("2").SubItems[9].Text);
            }
        }

        [Fact]
        public void TraceAndModeCommandsReachTheirControllers()
        {
            using (new StandIn())
            using (Driver app = new Driver())
            {
                app.Search("mnuSearchAll_Click", 3);
                app.Click("mnuAllTraceOn_Click");
                app.Select("3");
                app.Click("mnuTraceOff_Click");
                app.Click("mnuModeStop_Click");
                // These commands give nothing to wait on, so the form runs for 300 ms before the
                // next search.
                Driver.Pump(300);

                app.Search("mnuSearchAll_Click", 3);
                // Panel 1 keeps the all-on trace and Run, while panel 3 shows the later trace off
                // and stop.
                Assert.Equal("ON", app.Row("1").SubItems[14].Text);
                Assert.Equal("OFF", app.Row("3").SubItems[14].Text);
                Assert.Equal("Run", app.Row("1").SubItems[2].Text);
                Assert.Equal("Stop", app.Row("3").SubItems[2].Text);
            }
        }

        [Fact]
        public void StatusButtonOpensTheSelectedControllersWebPage()
        {
            // Created first, so the logging xdg-open is on the PATH before the form starts it.
            using (OtherPrograms programs = new OtherPrograms("xdg-open"))
            using (new StandIn())
            using (Driver app = new Driver())
            {
                app.Search("mnuSearchAll_Click", 3);
                app.Select("2");
                app.Call("toolBar_ButtonClick", app.Get<ToolBar>("toolBar"), new ToolBarButtonClickEventArgs(app.Get<ToolBarButton>("tbbStatus")));

                Assert.True(Driver.WaitFor(() => File.Exists(programs.Log)));
                // The URL drops the zero padding of the list's address column.
                Assert.Equal(new[] { "xdg-open http://10.235.1.11" }, File.ReadAllLines(programs.Log));
            }
        }

        [Fact]
        public void LoopButtonsSwitchTheSelectedControllersLoops()
        {
            using (StandIn controllers = new StandIn())
            using (Driver app = new Driver())
            {
                app.Search("mnuSearchAll_Click", 3);
                app.Select("2");
                // Loop A adds loop A, loop B then adds B while A stays on, and Off clears both.
                app.Click("cmdLoopA_Click");
                Assert.True(Driver.WaitFor(() => controllers.Logged("Panel 2: loop A on, loop B off")));
                app.Click("cmdLoopB_Click");
                Assert.True(Driver.WaitFor(() => controllers.Logged("Panel 2: loop A on, loop B on")));
                app.Click("cmdOff_Click");
                Assert.True(Driver.WaitFor(() => controllers.Logged("Panel 2: loop A off, loop B off")));
            }
        }
    }
}
