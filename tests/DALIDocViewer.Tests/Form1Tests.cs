using System;
using System.Configuration;
using System.Drawing;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using DALIDocViewer;
using Xunit;

namespace DALIDocViewer.Tests
{
    /// <summary>
    /// Drives Form1 through its own handlers on a copy of the sample page file, in a folder of its
    /// own, with the broadcast setting pointed at 127.0.0.1. Keys are pressed through the panel
    /// stand-in's KEY1 file.
    /// </summary>
    public class Form1Tests : IDisposable
    {
        readonly string m_Folder = Path.Combine(Path.GetTempPath(), "DALIDocViewer.Tests." + Guid.NewGuid().ToString("N"));
        readonly string m_StartFolder = Environment.CurrentDirectory;
        /// <summary>
        /// Created by Start, which every test calls before Dispose uses it.
        /// </summary>
        Form1 m_Form;

        static Form1Tests()
        {
            // Set before Form1 first reads it; a test host reads no program's .exe.config.
            Type settings = typeof(Form1).Assembly.GetType("DALIDocViewer.Properties.Settings");
            // Default is a static property, hence the null target.
            SettingsBase values = (SettingsBase)settings.GetProperty("Default").GetValue(null, null);
            values["BroadcastAddress"] = "127.0.0.1";
        }

        public Form1Tests()
        {
            Directory.CreateDirectory(m_Folder);
            // Only these three files are copied; tests then add, edit or delete files in the
            // folder.
            foreach (string name in new[] { "PageDescription.xml", "page1.jpg", "page2.jpg" })
            {
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), Path.Combine(m_Folder, name));
            }
            // Form1 reads its page file, its pictures and the KEY1, ExitFile.txt and
            // RestartFile.txt files from the working directory.
            Environment.CurrentDirectory = m_Folder;
        }

        public void Dispose()
        {
            // m_Exit is static and shared by every form, so it is cleared again after the join.
            Form1.m_Exit = true;
            m_Form.m_PollThread.Join();
            Form1.m_Exit = false;
            m_Form.Dispose();
            Environment.CurrentDirectory = m_StartFolder;
            Directory.Delete(m_Folder, true);
        }

        void Start()
        {
            m_Form = new Form1();
        }

        void EditPageFile(string text, string replacement)
        {
            // Changes the file on disk, so it takes effect only at the next Start or reload.
            File.WriteAllText("PageDescription.xml", File.ReadAllText("PageDescription.xml").Replace(text, replacement));
        }

        object Call(string handler, params object[] args)
        {
            // Finds private instance methods by name; a missing name gives null and the call then
            // throws.
            return typeof(Form1).GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(m_Form, args);
        }

        FieldInfo Field(string name)
        {
            return typeof(Form1).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance);
        }

        T Get<T>(string name)
        {
            return (T)Field(name).GetValue(m_Form);
        }

        void Click(string button)
        {
            // All the page buttons share cmdCommandAll_Click, which tells them apart by sender.
            Call("cmdCommandAll_Click", Get<Button>(button), EventArgs.Empty);
        }

        /// <summary>
        /// Writes the key status to the stand-in's KEY1 file and waits for the poll thread to read it.
        /// </summary>
        void PressKeys(int status)
        {
            File.WriteAllText("KEY1", status.ToString());
            // Checks m_ButtonStatus every 50 ms, up to 100 times (five seconds), until the poll
            // thread has read the file.
            for (int i = 0; i < 100 && Get<int>("m_ButtonStatus") != status; i++)
            {
                Thread.Sleep(50);
            }
            Assert.Equal(status, Get<int>("m_ButtonStatus"));
        }

        static string[] Receive(int port, int count, Action action)
        {
            // Bound before action runs, so no datagram is missed. Each Receive waits at most five
            // seconds and then throws a SocketException.
            using (UdpClient listener = new UdpClient(new IPEndPoint(IPAddress.Loopback, port)))
            {
                listener.Client.ReceiveTimeout = 5000;
                action();
                string[] received = new string[count];
                IPEndPoint from = null;
                for (int i = 0; i < count; i++)
                {
                    // Each datagram becomes one ASCII string, so count must match the number of
                    // sends.
                    received[i] = Encoding.ASCII.GetString(listener.Receive(ref from));
                }
                return received;
            }
        }

        [Fact]
        public void StartShowsTheFirstPageOfTheFile()
        {
            Start();

            Assert.Equal("DALI Maps: Ground floor", m_Form.Text);
            Assert.NotNull(Get<Image>("thumbnail"));
            Button first = Get<Button>("cmdCommand01");
            Assert.Equal("Floor 1", first.Text);
            // The position and size come from the page file.
            Assert.Equal(new Rectangle(300, 40, 120, 40), first.Bounds);
            // The label and the hot area are no controls of their own; unused entries are hidden.
            Assert.False(Get<Button>("cmdCommand03").Enabled);
            Assert.False(Get<Button>("cmdCommand04").Visible);
            Assert.False(Get<Button>("cmdCommand05").Enabled);
        }

        [Fact]
        public void PictureLargerThanTheScreenIsShrunkWhole()
        {
            // 480x640, white with a red mark in its bottom-right corner.
            using (Bitmap large = new Bitmap(480, 640))
            {
                using (Graphics g = Graphics.FromImage(large))
                {
                    g.Clear(Color.White);
                    g.FillRectangle(Brushes.Red, 420, 580, 60, 60);
                }
                large.Save("large.png", System.Drawing.Imaging.ImageFormat.Png);
            }
            EditPageFile("page1.jpg", "large.png");
            Start();

            Bitmap shown = (Bitmap)Get<Image>("thumbnail");
            // The 480x640 picture is halved to 240x320, keeping its shape. The red mark at 420–480
            // x 580–640 lands at 210–240 x 290–320, so pixel (230, 310) is red only if the whole
            // picture was scaled rather than cropped.
            Assert.Equal(new Size(240, 320), shown.Size);
            Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(230, 310).ToArgb());
        }

        [Fact]
        public void FirstPageWhosePictureFailsToLoadIsShownWithoutIt()
        {
            File.Delete("page1.jpg");
            Start();

            // The title and buttons still come from the page file.
            Assert.Equal("DALI Maps: Ground floor", m_Form.Text);
            Assert.Equal("Floor 1", Get<Button>("cmdCommand01").Text);
        }

        [Fact]
        public void PageButtonShowsItsPage()
        {
            Start();

            Click("cmdCommand01");

            Assert.Equal("DALI Maps: Floor 1", m_Form.Text);
            Assert.Equal("Home", Get<Button>("cmdCommand01").Text);
        }

        [Fact]
        public void CommandButtonSendsItsCommandOverUdp()
        {
            Start();

            // Commands arrive on port 1235; trace lines use port 1234, as in the last test.
            string[] received = Receive(1235, 1, () => Click("cmdCommand02"));

            Assert.Equal("$00101400000*", received[0]);
        }

        [Fact]
        public void HotAreaRepeatsItsCommandWhileHeldInside()
        {
            // With an offset, panel Y 30 is Y 70 of the file, inside zone A (Y 20 to 100).
            EditPageFile("<Offset>0</Offset>", "<Offset>40</Offset>");
            Start();
            Panel panel = Get<Panel>("panelFrame");
            System.Windows.Forms.Timer repeat = Get<System.Windows.Forms.Timer>("tmrLongDown");

            string[] received = Receive(1235, 2, () =>
            {
                // The press sends the command once and the tick sends it again.
                Call("panelFrame_MouseDown", panel, new MouseEventArgs(MouseButtons.Left, 1, 50, 30, 0));
                Call("tmrLongDown_Tick", repeat, EventArgs.Empty);
            });

            Assert.Equal(new[] { "$00201400000*", "$00201400000*" }, received);
            // After the first tick, the repeat runs every 200 ms.
            Assert.Equal(200, repeat.Interval);
            // Moving to Y 50 stays inside the zone and keeps the timer; moving to X 200 leaves it
            // and stops the timer.
            Call("panelFrame_MouseMove", panel, new MouseEventArgs(MouseButtons.Left, 0, 50, 50, 0));
            Assert.True(repeat.Enabled);
            Call("panelFrame_MouseMove", panel, new MouseEventArgs(MouseButtons.Left, 0, 200, 50, 0));
            Assert.False(repeat.Enabled);
        }

        [Fact]
        public void LabelIsDrawnOnThePanel()
        {
            Start();
            Panel panel = Get<Panel>("panelFrame");

            bool inked = false;
            using (Bitmap screen = new Bitmap(panel.Width, panel.Height))
            {
                using (Graphics g = Graphics.FromImage(screen))
                {
                    g.Clear(Color.White);
                    Call("panelFrame_Paint", panel, new PaintEventArgs(g, panel.ClientRectangle));
                }
                // The label stands at X 20, Y 220 of the file, lifted by its font size, below the picture.
                for (int x = 20; x < 240 && !inked; x++)
                {
                    for (int y = 200; y < 230 && !inked; y++)
                    {
                        // Any pixel with red below 128 counts as ink on the white background.
                        inked = screen.GetPixel(x, y).R < 128;
                    }
                }
            }
            Assert.True(inked);
        }

        [Fact]
        public void HardwareKeyFiresThePageKeyAction()
        {
            Start();

            PressKeys(1);
            // The poll thread only records the status; tmrButtons_Tick acts on it.
            Call("tmrButtons_Tick", null, EventArgs.Empty);

            Assert.Equal("DALI Maps: Floor 1", m_Form.Text);
        }

        [Fact]
        public void ScreenGoesOffAfterTheTimeoutAndAKeyWakesItOnTheFirstPage()
        {
            Start();
            Click("cmdCommand01");
            // Backdating the last press by six minutes lets the next tick switch the screen off.
            Field("m_LastPress").SetValue(m_Form, DateTime.Now.AddMinutes(-6));

            Call("tmrButtons_Tick", null, EventArgs.Empty);
            Assert.False(Get<bool>("m_ScreenOn"));

            PressKeys(1);
            Call("tmrButtons_Tick", null, EventArgs.Empty);

            Assert.True(Get<bool>("m_ScreenOn"));
            // The waking key is not fired: its action would have shown page 1.
            Assert.Equal("DALI Maps: Ground floor", m_Form.Text);
        }

        [Fact]
        public void KeySevenQuitsOnlyWhenExitFileExists()
        {
            Start();
            // Without ExitFile.txt, this key leaves m_Exit false.
            PressKeys(64);
            Call("tmrButtons_Tick", null, EventArgs.Empty);
            Assert.False(Form1.m_Exit);

            // The status goes back to 0 before the second press.
            PressKeys(0);
            File.WriteAllText("ExitFile.txt", "");
            PressKeys(64);
            Call("tmrButtons_Tick", null, EventArgs.Empty);
            Assert.True(Form1.m_Exit);
            Assert.False(File.Exists("ExitFile.txt"));

            // With m_Exit set, the next tick stops tmrButtons, and the poll thread must end within
            // five seconds.
            Call("tmrButtons_Tick", null, EventArgs.Empty);
            Assert.True(m_Form.m_PollThread.Join(5000));
            Assert.False(Get<System.Windows.Forms.Timer>("tmrButtons").Enabled);
        }

        [Fact]
        public void RestartFileReloadsThePageFileOnTheFirstPage()
        {
            Start();
            Click("cmdCommand01");
            EditPageFile("Ground floor", "Lobby");
            File.WriteAllText("RestartFile.txt", "");

            // RestartFile.txt makes the tick reload the edited file on its first page and delete
            // the marker.
            Call("tmrRestart_Tick", null, EventArgs.Empty);

            Assert.Equal("DALI Maps: Lobby", m_Form.Text);
            Assert.False(File.Exists("RestartFile.txt"));
        }

        [Fact]
        public void ImageThatFailsToLoadSendsATraceLineAndShowsTheFirstPage()
        {
            EditPageFile("page2.jpg", "missing.jpg");
            Start();

            string[] received = Receive(1234, 1, () => Click("cmdCommand01"));

            // Only the shape of the trace line is matched: a # with twelve hex digits, fixed text,
            // and then the message naming missing.jpg.
            Assert.Matches("^#[0-9A-F]{12}99990001" + "08Invalid image:missing.jpg - ", received[0]);
            Assert.Equal("DALI Maps: Ground floor", m_Form.Text);
        }
    }
}
