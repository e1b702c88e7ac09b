/*
 * Runs a full-screen page viewer: it deserialises a PageHome description from an XML file, shows
 * the current page's image scaled to fit 240 by 320, and lays out up to twenty command buttons
 * from that page's configuration. Input arrives three ways: clicks on the on-screen buttons, taps
 * on enabled but invisible button areas of panelFrame, and hardware keys read by a background
 * thread that leaves their state in m_ButtonStatus for the 200 ms tmrButtons timer. Actions go
 * through FireButton, which changes page or broadcasts a UDP text command depending on the button
 * type. Other timers blank the screen after inactivity, refresh a watchdog, reload the
 * configuration when a restart marker file appears, and end the program when an exit marker file
 * exists and key 7 is pressed. m_CurrentPage, m_CurrentButton and m_Offset are shared by the
 * layout, hit-testing and painting code, so they must stay consistent with the loaded PageHome.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using System.IO;
using System.Reflection;
using System.Xml;
using System.Xml.Serialization;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Text;


using System.Net.Sockets;
using System.Net;
using System.Threading;

namespace DALIDocViewer
{
	/// <summary>
	/// Summary description for Form1.
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
        /// <summary>
        /// Scaled copy of the current page image that both paint handlers draw; OpenImage disposes
        /// the previous one before building a new one.
        /// </summary>
        private System.Drawing.Image thumbnail;
        private System.Windows.Forms.Button cmdCommand20;
		private System.Windows.Forms.Button cmdCommand19;
		private System.Windows.Forms.Button cmdCommand18;
		private System.Windows.Forms.Button cmdCommand17;
		private System.Windows.Forms.Button cmdCommand16;
		private System.Windows.Forms.Button cmdCommand15;
		private System.Windows.Forms.Button cmdCommand14;
		private System.Windows.Forms.Button cmdCommand13;
		private System.Windows.Forms.Button cmdCommand12;
		private System.Windows.Forms.Button cmdCommand11;
		private System.Windows.Forms.Button cmdCommand10;
		private System.Windows.Forms.Button cmdCommand09;
		private System.Windows.Forms.Button cmdCommand08;
		private System.Windows.Forms.Button cmdCommand07;
		private System.Windows.Forms.Button cmdCommand06;
		private System.Windows.Forms.Button cmdCommand05;
		private System.Windows.Forms.Button cmdCommand04;
		private System.Windows.Forms.Button cmdCommand03;
		private System.Windows.Forms.Button cmdCommand02;
		private System.Windows.Forms.Button cmdCommand01;

        /// <summary>
        /// Name of the last image that OpenImage decoded; it is set before scaling, so it can name
        /// an image whose resize failed.
        /// </summary>
        private string m_FileName = string.Empty;
		/// <summary>
		/// Config file name, resolved against AppPath; LoadConfigFile skips loading when this is
		/// empty.
		/// </summary>
		string m_ConfigFile = "PageDescription.xml";
	    /// <summary>
	    /// Replaced by LoadConfigFile with whatever PageHomeLoad returns, which is null when the
	    /// file cannot be read or parsed.
	    /// </summary>
	    PageHome m_PageHome;
        /// <summary>
        /// Kept as a field so the catch block in PageHomeLoad can close a stream that was opened
        /// before the failure.
        /// </summary>
        private System.IO.FileStream m_File;
        private System.Windows.Forms.Panel panelFrame;
        /// <summary>
        /// Directory of the executing assembly's CodeBase; the constructor clears it when it starts
        /// with "file", so file names are then used exactly as given.
        /// </summary>
        string AppPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetName().CodeBase);
        /// <summary>
        /// Runs PollButtons; it talks to the UI only through m_ButtonStatus and m_Exit.
        /// </summary>
        public Thread m_PollThread = null;
	    /// <summary>
	    /// The broadcast address setting (by default the limited broadcast address). Commands go
	    /// to GroupPort and trace lines to TracePort.
	    /// </summary>
	    static IPAddress GroupAddress = IPAddress.Parse(Properties.Settings.Default.BroadcastAddress);
	    static int GroupPort = 1235;
        static int TracePort = 1234;
		/// <summary>
		/// Written by the poll thread as the sum of four device bytes and read by tmrButtons_Tick
		/// on the UI thread; 0 means no key, -1 or -2 mean device setup failed, and CallHomePage
		/// resets it to 0.
		/// </summary>
		private int m_ButtonStatus;
		/// <summary>
		/// Repeat timer for held type-4 hot zones: the first tick comes after 1000 ms, later ticks
		/// every 200 ms.
		/// </summary>
		private System.Windows.Forms.Timer tmrLongDown;
		/// <summary>
		/// Index into the current page's Buttons of the last pressed button; tmrLongDown_Tick and
		/// StillInsideButtons both read it.
		/// </summary>
		private int m_CurrentButton = 9999;
        /// <summary>
        /// Index into m_PageHome.Pages; SetCurrentPage keeps it within 0 to 99.
        /// </summary>
        private int m_CurrentPage;
        private System.Windows.Forms.Timer tmrButtons;
        private bool m_AutoLoad;
        /// <summary>
        /// Full-size decoded image; it lives only while OpenImage builds thumbnail from it.
        /// </summary>
        private System.Drawing.Bitmap hScreen;
        /// <summary>
        /// Trace sequence counter, kept within 16 bits by SendTrace.
        /// </summary>
        private int m_Seq = 1;
        /// <summary>
        /// Vertical shift between panel coordinates and config coordinates: added to a tap's Y
        /// before hit testing, subtracted from a label's Y before drawing. It starts at
        /// panelFrame.Top and is then taken from the config.
        /// </summary>
        private int m_Offset;
        /// <summary>
        /// Time of the last positive hardware key status; the screen timeout is measured from here.
        /// </summary>
        private DateTime m_LastPress;
        private bool m_ScreenOn;
		/// <summary>
		/// Marker file paths under AppPath, polled by tmrButtons_Tick and tmrRestart_Tick.
		/// </summary>
		private string m_ExitFile;
		private string m_FileRestart;
        /// <summary>
        /// Ticks every 15 s to look for the restart marker file.
        /// </summary>
        private System.Windows.Forms.Timer tmrRestart;
        /// <summary>
        /// Static and volatile because the UI thread sets it and the poll thread reads it in its
        /// loop condition.
        /// </summary>
        public static volatile bool m_Exit = false;
		private int nCounter = 1;
        /// <summary>
        /// Ticks every 1500 ms to step through numbered page images; InitializeComponent leaves it
        /// disabled.
        /// </summary>
        private System.Windows.Forms.Timer tempTimer;

        /// <summary>
        /// coredll import; flags from PlaySoundFlags are combined with a bitwise OR.
        /// </summary>
        [DllImport("coredll")]
        public static extern bool PlaySound(string szSound, IntPtr hMod, PlaySoundFlags flags);
        public enum PlaySoundFlags : int
        {
            SND_SYNC = 0x0000,  //play synchronously (default) 
            SND_ASYNC = 0x0001,  //play asynchronously 
            SND_NODEFAULT = 0x0002,  //silence (!default) if sound not found 
            SND_MEMORY = 0x0004,  //pszSound points to a memory file
            SND_LOOP = 0x0008,  //loop the sound until next sndPlaySound 
            SND_NOSTOP = 0x0010,  //don't stop any currently playing sound 
            SND_NOWAIT = 0x00002000, //don't wait if the driver is busy 
            SND_ALIAS = 0x00010000, //name is a registry alias 
            SND_ALIAS_ID = 0x00110000, //alias is a predefined id 
            SND_FILENAME = 0x00020000, //name is file name 
            SND_RESOURCE = 0x00040004, //name is resource name or atom 
        }

        /// <summary>
        /// Native routines in advlib230: the constructor calls AdvLibInit, tmrButtons_Tick calls
        /// AdvLibWatchdogRefresh and AdvLibSetScreenOff, and CallHomePage calls AdvLibSetScreenOn.
        /// </summary>
        [DllImport("advlib230")]
        private static extern bool AdvLibSetScreenOn();
        [DllImport("advlib230")]
        private static extern bool AdvLibSetScreenOff();
        [DllImport("advlib230")]
        private static extern bool AdvLibInit();

        [DllImport("advlib230")]
        private static extern void AdvLibUninit();

        [DllImport("advlib230")]
        private static extern bool AdvLibLEDControl(int number, bool status);

        [DllImport("advlib230")]
        private static extern bool AdvLibWatchdogRefresh();

        [DllImport("advlib230")]
        private static extern bool AdvLibWatchdogStart();

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// InitializeComponent must run first because panelFrame is read below. The whole setup
		/// sits inside a try with an empty catch, so a failure part way through leaves the form
		/// only partly initialised.
		/// </summary>
		public Form1()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
            try
            {
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;

                m_ScreenOn = true;
                m_PageHome = new PageHome();
                m_AutoLoad = true;

                // The poll thread starts before the config is loaded; it needs only the device,
                // not m_PageHome.
                StartPollThread();

                // Substring(0, 4) throws when AppPath has fewer than four characters, which the
                // outer catch absorbs.
                if (AppPath.Substring(0, 4) == "file")
                {
                    AppPath = "";
                }
                else
                {
                    WindowState = System.Windows.Forms.FormWindowState.Maximized;

                }
                // Default offset, replaced by m_PageHome.Offset once the config loads.
                m_Offset = panelFrame.Top;
                LoadConfigFile();

                System.Windows.Forms.Cursor.Hide();
                m_LastPress = DateTime.Now;

                // Wrapped on its own so that a missing or failing native library does not skip
                // setting the marker file paths below.
                try
                {
                    AdvLibInit();
                }
                catch (Exception exc)
                {

                }
                // Path.Combine with an empty AppPath yields just "ExitFile.txt", a path relative
                // to the working directory.
                m_ExitFile = Path.Combine(AppPath, "ExitFile.txt");
				m_FileRestart = Path.Combine(AppPath, "RestartFile.txt");


            }
            catch { }
		}

        /// <summary>
        /// The thread is not marked as a background thread; it ends when m_Exit becomes true or
        /// when tmrButtons_Tick aborts it.
        /// </summary>
        private void StartPollThread()
        {
            try
            {
                m_PollThread = new Thread(new ThreadStart(this.PollButtons));
                m_PollThread.Priority = ThreadPriority.Normal;
                m_PollThread.Start();
            }
            catch (Exception exc)
            {

            }

        }

        /// <summary>
        /// Called from the constructor and from tmrRestart_Tick, which sets m_CurrentPage to 0
        /// first. After loading it copies the config offset and lays out the current page.
        /// </summary>
        private void LoadConfigFile()
        {
            int nOldPage = 0;
            try
            {
                if (m_AutoLoad&& m_ConfigFile.Length > 0)
                {
                    m_PageHome= PageHomeLoad(Path.Combine(AppPath, m_ConfigFile));
                    m_Offset = m_PageHome.Offset;
                    try
                    {
                        nOldPage = m_CurrentPage;
                        LoadCurrentPage();
                    }
                    catch (Exception exc)
                    {
                        m_CurrentPage = nOldPage;
                    }
                }

            }
            catch (Exception exc)
            {

            }

        }

        /// <summary>
        /// Deserialises a PageHome with XmlSerializer and returns null on any error, such as a
        /// missing file or malformed XML.
        /// </summary>
        public PageHome PageHomeLoad( string fileName)
        {
            try
            {
                XmlSerializer serializer = new XmlSerializer(typeof(PageHome));
                m_File = new FileStream(fileName, System.IO.FileMode.Open);
                XmlReaderSettings settings = new XmlReaderSettings();
                // Any document containing a DTD makes the reader throw, so the method returns null
                // for it.
                settings.ProhibitDtd = true;
                XmlReader reader = XmlReader.Create(m_File, settings);
                PageHome hMimic = (PageHome)serializer.Deserialize(reader);
                m_File.Close();
                return hMimic;
            }
            catch (Exception exc)
            {
                if (m_File != null)
                {
                    m_File.Close();
                }
                Console.WriteLine();
            }
            return null;
        }

        /// <summary>
        /// Applies page m_CurrentPage to the form: image, title, border, control box and the twenty
        /// buttons. The page needs at least twenty Buttons entries; an exception stops the layout
        /// at that point and the remaining buttons keep their previous settings.
        /// </summary>
        private void LoadCurrentPage()
        {
            try
            {
                System.Windows.Forms.Cursor.Hide();

 
                // An empty Image name skips loading entirely, so the previous page's picture stays
                // in thumbnail. A named image that fails to open sends the viewer to page 0 with
                // the screen on; page 0 itself is then shown without its picture.
                if (m_PageHome.Pages[m_CurrentPage].Image.Length > 0 && !OpenImage(m_PageHome.Pages[m_CurrentPage].Image) && m_CurrentPage != 0)
                {

                    CallHomePage();
               
               
                    return;
                }
                // Caption text is shown after a fixed "DALI Maps: " prefix.
                this.Text = "DALI Maps: " + m_PageHome.Pages[m_CurrentPage].Caption;

                // Titlebar false gives a borderless window; true gives a fixed dialog frame.
                if (!m_PageHome.Pages[m_CurrentPage].Titlebar)
                {
                    FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
                }
                else
                {
                    FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
                }



                ControlBox = m_PageHome.Pages[m_CurrentPage].Control;

                // Control cmdCommandNN always maps to Buttons[NN - 1], matching the Tag minus one
                // used in cmdCommandAll_Click.
                SetButtons(cmdCommand01, 0);
                SetButtons(cmdCommand02, 1);
                SetButtons(cmdCommand03, 2);
                SetButtons(cmdCommand04, 3);
                SetButtons(cmdCommand05, 4);
                SetButtons(cmdCommand06, 5);
                SetButtons(cmdCommand07, 6);
                SetButtons(cmdCommand08, 7);
                SetButtons(cmdCommand09, 8);
                SetButtons(cmdCommand10, 9);
                SetButtons(cmdCommand11, 10);
                SetButtons(cmdCommand12, 11);
                SetButtons(cmdCommand13, 12);
                SetButtons(cmdCommand14, 13);
                SetButtons(cmdCommand15, 14);
                SetButtons(cmdCommand16, 15);
                SetButtons(cmdCommand17, 16);
                SetButtons(cmdCommand18, 17);
                SetButtons(cmdCommand19, 18);
                SetButtons(cmdCommand20, 19);

            }
            catch (Exception exc)
            {
            }
        }
        /// <summary>
        /// Copies one button definition onto a control. Disabled entries and type-5 entries are
        /// hidden and disabled; type 5 is drawn as a text label by the paint handlers instead.
        /// </summary>
        private void SetButtons(Button ButtonPointer, int nButton)
        {
            int x, y;
            string sCaption = string.Empty;
            if (m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Enabled)
            {
                // Visibility comes from the config before the type check; an enabled entry with
                // Visible false becomes a tap area handled by LookForInvisibleButtons.
                ButtonPointer.Visible = m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Visible;
                if (m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Type == 5)
                {
                    ButtonPointer.Enabled = false;
                    ButtonPointer.Visible = false;
                    return;
                }

                ButtonPointer.Text = sCaption + m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Caption;
                // An empty caption falls back to a numbered name: index 4 gives "Button5".
                if (ButtonPointer.Text.Length < 1)
                {
                    ButtonPointer.Text = "Button" + (nButton + 1).ToString();
                }
                ButtonPointer.Enabled = true;

                x = m_PageHome.Pages[m_CurrentPage].Buttons[nButton].X;
                y = m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Y;

                // Only Y is clamped at zero; X is used as given.
                if (y < 0)
                {
                    y = 0;
                };
                ButtonPointer.Location = new Point(x, y);
                ButtonPointer.Height = m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Height;
                // A zero height or width from the config falls back to 23 or 75, the designer's
                // default button size.
                if (ButtonPointer.Height == 0)
                {
                    ButtonPointer.Height = 23;
                }
                ButtonPointer.Width = m_PageHome.Pages[m_CurrentPage].Buttons[nButton].Width;
                if (ButtonPointer.Width == 0)
                {
                    ButtonPointer.Width = 75;
                    return;
                }

            }
            else
            {
                ButtonPointer.Enabled = false;
                ButtonPointer.Visible = false;
            }
        }
		/// <summary>
		/// Decodes FileName relative to AppPath, scales it into thumbnail and returns true; on any
		/// error it broadcasts a trace and returns false. The caller decides what a false result
		/// means.
		/// </summary>
		private bool OpenImage( string FileName)
		{
            string FullFileName="Empty";
			bool bRet=true;
            int nStep = 0;
            try
            {
                // The old thumbnail is released before the new image is decoded.
                if (thumbnail != null)
                {
                    thumbnail.Dispose();
                }
               
                // nStep records how far the load got and ends the trace message: "- 2" means
                // opening the file failed, "- 4" means decoding failed.
                nStep = 1;
            }
            catch (Exception exc)
            {
                thumbnail = null;
                return false;
            }
            try
            {
               
                nStep = 1;
                FullFileName = Path.Combine(AppPath,FileName );
                nStep = 2;
                
                // The StreamReader is used only for its underlying stream, which the Bitmap is
                // built from.
                using (StreamReader sr = new StreamReader(FullFileName))
                {
                    nStep = 4;
                    hScreen = new Bitmap(sr.BaseStream);
                    nStep = 5;
                }
 
                nStep = 6;
                // The using block disposes the full-size image once the scaled copy exists, so
                // only thumbnail survives.
                using (Image img = hScreen)
                {
                    nStep = 7;
                    m_FileName = FileName;
                    // Passing true forces a full collection before the scaled bitmap is allocated;
                    // the returned byte count is ignored.
                    GC.GetTotalMemory(true);
                    resizePictureArea(img);
                }

                nStep = 8;
                hScreen.Dispose();
            }
            catch (Exception exc)
            {
                // The trace carries the full path, the exception text and the step reached.
                SendTrace("08Invalid image:" + FullFileName + " - " + exc.Message + " - " + nStep);
               
				bRet=false;
			}

			return bRet;
		}
    /// <summary>
    /// Fits the image within a 240 wide by 320 high box and stores the result in thumbnail;
    /// ResizeImage returns null on failure.
    /// </summary>
    private void resizePictureArea(Image loadedImage)
    {
        try
        {
            Size newdimensions = ShrinkToDimensions(loadedImage.Width, loadedImage.Height, 240, 320);
        
            thumbnail = ResizeImage(loadedImage, newdimensions);
        }
        catch (Exception exc)
        {
            Console.WriteLine(exc);
        }
    }

        /// <summary>
        /// Returns a new bitmap of newSize holding the whole input scaled to it, or null if the
        /// bitmap cannot be created or drawn.
        /// </summary>
        private Image ResizeImage(Image input, Size newSize)
        {
            try
            {
                Bitmap outputImage = new Bitmap(newSize.Width, newSize.Height);
                using (Graphics g = Graphics.FromImage(outputImage))
                {
                    // The whole input is drawn scaled to newSize.
                    g.DrawImage(input,0,0,newSize.Width,newSize.Height);
                }
                return outputImage;
            }
            catch (Exception exc)
            {
                Console.WriteLine();   
            }
        return null;
    }

    /// <summary>
    /// Only the longer side is compared with its limit and the other side is scaled in proportion,
    /// using integer division. 480x360 is landscape and 480 &gt; 240, so it becomes 240 by
    /// 360*240/480 = 180. 100x333 is portrait and 333 &gt; 320, so it becomes 32000/333 = 96 by
    /// 320. Sides within the limit are returned unchanged.
    /// </summary>
    private Size ShrinkToDimensions(int originalWidth, int originalHeight, int maxWidth, int maxHeight)
    {

        int newWidth = 0;
        int newHeight = 0;
        try
        {
            if (originalWidth >= originalHeight)
            {
                if (originalWidth <= maxWidth)
                {
                    newWidth = originalWidth;
                    newHeight = originalHeight;
                }
                else
                {
                    newWidth = maxWidth;
                    newHeight = (originalHeight * maxWidth) / originalWidth;
                }
            }
            else
            {
                if (originalHeight <= maxHeight)
                {
                    newWidth = originalWidth;
                    newHeight = originalHeight;
                }
                else
                {
                    newWidth = (originalWidth * maxHeight) / originalHeight;
                    newHeight = maxHeight;
                }
            }
        }
     catch (Exception exc)
        {
         Console.WriteLine(exc);   
        }
            

        return new Size(newWidth, newHeight);
    }


    /// <summary>
    /// Draws the thumbnail at the origin and every type-5 caption. The loop always reads twenty
    /// entries; a shorter Buttons array throws, and the remaining labels are skipped.
    /// </summary>
    private void Form1_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
    {
        MimicButtons Mbutton;
        Graphics graph = e.Graphics;
        try
        {
            if (hScreen != null)
            {
                graph.DrawImage(thumbnail, 0, 0);
            }

            for (int i = 0; i < 20; i++)
            {
                Mbutton = m_PageHome.Pages[m_CurrentPage].Buttons[i];
                if (Mbutton.Type == 5)
                {
                    // Subtracting m_Offset turns config coordinates into panel coordinates, the
                    // reverse of the adjustment in LookForInvisibleButtons.
                    PaintAt(e.Graphics, new Point(Mbutton.X, Mbutton.Y - m_Offset), Brushes.Black, "Arial", 12, Mbutton.Caption);
                }

            }
        }
        catch (Exception exc)
        {
            Console.WriteLine(exc);
        }
    }
    /// <summary>
    /// Draws sText in a new font with its top raised by the font size, so the point given is
    /// roughly the bottom of the text. A label at config Y 100 with m_Offset 20 and size 12 is
    /// drawn from Y 100 - 20 - 12 = 68.
    /// </summary>
    private void PaintAt(Graphics g, Point ptAt, Brush brColor, string sFont, int fontSize, string sText)
    {
        try
        {
            Font fnt = new Font(sFont, fontSize, FontStyle.Regular);
            ptAt.Y -= (int)fnt.Size;
            if (sText.Length > 0)
            {
                g.DrawString(sText, fnt, brColor, ptAt.X, ptAt.Y);
            }
            fnt.Dispose();
        }
        catch (Exception exc)
        {
            Console.WriteLine(exc);
        }
    }


        /// <summary>
        /// Clamps the requested index to 0 to 99 (so -3 becomes 0 and 150 becomes 99), lays out
        /// that page and repaints the panel. The catch restores the previous index if anything here
        /// throws.
        /// </summary>
        private void SetCurrentPage(int nScreen)
        {
            int nPastPage = m_CurrentPage;
            m_CurrentPage = nScreen;
            if (m_CurrentPage < 0)
            {
                m_CurrentPage = 0;
            }
            if (m_CurrentPage > 99)
            {
                m_CurrentPage = 99;
            }
            try
            {
                LoadCurrentPage();
                panelFrame.Refresh();
            }
            catch (Exception exc)
            {
                m_CurrentPage = nPastPage;
            }
         
        }

        /// <summary>
        /// Fire a button depending on the button function
        /// </summary>
        /// <param name="mButton">The struct containing the button definition</param>
        /// <param name="bRepeat">if this is a one time press, or a repeated functin</param>
        private void FireButton(MimicButtons mButton, bool bRepeat)
        {
            // Button types: 1 goes to the page number in Command, 2 and 3 call LaunchDALI and
            // Launch, 4 broadcasts Command over UDP; any other type does nothing.
            try
            {
                if (mButton.Type == 1)
                {
                    // Command "3" shows page 3; non-numeric text throws, the catch below absorbs
                    // it and the page stays as it was.
                    SetCurrentPage(int.Parse(mButton.Command));
                }

                if (mButton.Type == 2)
                {
                    LaunchDALI(mButton.Command);
                }

                if (mButton.Type == 3)
                {
                    Launch(mButton.Command);
                }

                if (mButton.Type == 4)
                {
                    SendMsg(mButton.Command);
                }
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }
        /// <summary>
        /// SendMsg: Broadcast the command over UDP
        /// </summary>
        /// <param name="sCmd">text command</param>
        private void SendMsg(string sCmd)
        {
            // A new UdpClient is used for each send and closed in finally. ASCII encoding turns
            // any non-ASCII character into '?', and send errors are ignored.
            UdpClient groupClient = new UdpClient();
            IPEndPoint groupEP = new IPEndPoint(GroupAddress, GroupPort);

            try
            {
                Byte[] sendBytes = Encoding.ASCII.GetBytes(sCmd);
                groupClient.Send(sendBytes, sendBytes.Length, groupEP);
            }
            catch
            {
            }
            finally
            {
                groupClient.Close();
            }
        }
        /// <summary>
        /// SendTrace: Broadcast a time-stamped trace message over UDP
        /// </summary>
        /// <param name="sCmd">text command</param>
        private void SendTrace(string sCmd)
        {
            // Builds "#", then day, month, year minus 2000, hour, minute and second as two
            // uppercase hex digits each (hour 14 becomes "0E"), then "9999", the sequence number
            // and the text, and sends it to TracePort.
            UdpClient groupClient = new UdpClient();
            IPEndPoint groupEP = new IPEndPoint(GroupAddress, TracePort);

            string sendString = string.Empty;
            DateTime dt = DateTime.Now;
            int nYear = dt.Year - 2000;
            sendString = "#";
            sendString += dt.Day.ToString("X2") + dt.Month.ToString("X2") + nYear.ToString("X2") + dt.Hour.ToString("X2") + dt.Minute.ToString("X2") + dt.Second.ToString("X2");
            // The sequence number is written as four hex digits, so 1 becomes "0001", and counts up
            // with each message, wrapping after FFFF.
            sendString += "9999" + m_Seq.ToString("X4");
            m_Seq = (m_Seq + 1) & 0xFFFF;
            sendString += sCmd;
            try
            {
                Byte[] sendBytes = Encoding.ASCII.GetBytes(sendString);
                groupClient.Send(sendBytes, sendBytes.Length, groupEP);
            }
            catch
            {
            }
            finally
            {
                groupClient.Close();
            }
        }


        /// <summary>
        /// Currently Not Used.  It was for the standalone PC version
        /// </summary>
        /// <param name="DbName"></param>
        private void LaunchDALI(string DbName)
        {
        }



        /// <summary>
        /// Currently Not Used.
        /// </summary>
        /// <param name="DbName"></param>
        private void Launch(string DbName)
        {
        }


        /// <summary>
        /// Hit-tests a panel point against the current page's enabled but invisible buttons, in
        /// index order, so the lowest index wins where areas overlap. Edges are inclusive: X 10
        /// with Width 50 accepts X 10 to 60. A hit fires the button and records its index; a miss
        /// stops the repeat timer. The result is always true.
        /// </summary>
        private bool LookForInvisibleButtons(Point ptMouse)
        {
            bool bRet = true;
            try
            {
                Page mPage = m_PageHome.Pages[m_CurrentPage];
                MimicButtons Mbutton;
                Point PtAdj = new Point();
                PtAdj.X = ptMouse.X;
                // A tap at panel Y 30 with m_Offset 20 is tested as config Y 50.
                PtAdj.Y = ptMouse.Y + m_Offset;
                for (int i = 0; i < mPage.Buttons.Length; i++)
                {
                    Mbutton = mPage.Buttons[i];
                    if (Mbutton.Enabled && !Mbutton.Visible)
                    {
                        if ((PtAdj.X >= Mbutton.X) && (PtAdj.X <= (Mbutton.X + Mbutton.Width)))
                        {
                            if ((PtAdj.Y >= Mbutton.Y) && (PtAdj.Y <= (Mbutton.Y + Mbutton.Height)))
                            {
                                FireButton(Mbutton, false);
                                
                                // Only type-4 areas repeat while held; disabling and then enabling
                                // the timer restarts the 1000 ms wait before the first repeat.
                                if (Mbutton.Type == 4)
                                {
                                    tmrLongDown.Enabled = false;
                                    tmrLongDown.Interval = 1000;

                                    tmrLongDown.Enabled = true;
                                }

                                m_CurrentButton = i;
                                return true;
                            }
                        }
                    }
                }
                tmrLongDown.Enabled = false;

            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
            return bRet;
        }

		/// <summary>
		/// Uses the same hit test as a mouse-down on the panel; an argument that is not a
		/// MouseEventArgs makes the cast throw, and the catch ignores it.
		/// </summary>
		private void Form1_Click(object sender, System.EventArgs e)
		{
            try
            {
                /// e is passed as an EventArgs object for compactframework compatibility.
                /// Cast it down to get the mouse event
                MouseEventArgs me = (MouseEventArgs)e;
                LookForInvisibleButtons(new Point(me.X, me.Y));
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }

        /// <summary>
        /// Runs on panelFrame.Refresh from SetCurrentPage; it draws the already scaled thumbnail at
        /// the origin, then the type-5 captions shifted up by m_Offset.
        /// </summary>
        private void panelFrame_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {
            try
            {
                MimicButtons Mbutton;
                Graphics graph = e.Graphics;


                if (thumbnail != null)
                {
                    graph.DrawImage(thumbnail, 0, 0);
                }
                for (int i = 0; i < 20; i++)
                {
                    Mbutton = m_PageHome.Pages[m_CurrentPage].Buttons[i];
                    if (Mbutton.Type == 5)
                    {
                        PaintAt(e.Graphics, new Point(Mbutton.X, Mbutton.Y - m_Offset), Brushes.Black, "Arial", 12, Mbutton.Caption);
                    }

                }
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }

        private void panelFrame_Click(object sender, System.EventArgs e)
        {

        }

        /// <summary>
        /// Mouse-down rather than Click, so a held press starts the repeat timer right away;
        /// panelFrame_MouseUp stops it on release.
        /// </summary>
        private void panelFrame_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            try
            {
                LookForInvisibleButtons(new Point(e.X, e.Y));
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }

        /// <summary>
        /// Currently Not Used.  It was for the standalone PC version
        /// </summary>
        public void PlayNotify()
        {
            try
            {
                // SND_ASYNC returns at once, and SND_FILENAME makes the name a file path.
                PlaySound("notify.wav", IntPtr.Zero, PlaySoundFlags.SND_ASYNC | PlaySoundFlags.SND_FILENAME);
            }
            catch (Exception exc)
            {

            }

        }

        /// <summary>
        /// Tags run from "1" to "20", so cmdCommand12 with Tag "12" fires Buttons[11]. On-screen
        /// buttons fire once and never start the repeat timer.
        /// </summary>
        private void cmdCommandAll_Click(object sender, System.EventArgs e)
        {
            try
            {
                Button BtnPtr = (Button)sender;
                int item = int.Parse(BtnPtr.Tag.ToString());
                m_CurrentButton = item - 1;
                MimicButtons mButton = m_PageHome.Pages[m_CurrentPage].Buttons[m_CurrentButton];
                FireButton(mButton, false);
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }

  

        /// <summary>
        /// Shared by all twenty buttons; releasing a key on any of them stops the repeat timer.
        /// </summary>
        private void cmdCommand01_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            try
            {
                tmrLongDown.Enabled = false;
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }

        private void cmdCommand01_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
        }

        /// <summary>
        /// Fires the held button again. The first tick also drops the interval from 1000 to 200 ms,
        /// so a hold fires at 0 (mouse-down), 1000, 1200 and 1400 ms and onward until release or
        /// leaving the area.
        /// </summary>
        private void tmrLongDown_Tick(object sender, System.EventArgs e)
        {
            try
            {
                Page mPage = m_PageHome.Pages[m_CurrentPage];
                FireButton(mPage.Buttons[m_CurrentButton], true);

                if (tmrLongDown.Interval == 1000)
                {
                    tmrLongDown.Enabled = false;
                    tmrLongDown.Interval = 200;

                    tmrLongDown.Enabled = true;
                }
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }

        }


        /// <summary>
        /// Only checked while a repeat is running, so ordinary pointer movement costs nothing.
        /// </summary>
        private void panelFrame_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            try
            {
                Point ptMouse = new Point();
                ptMouse.X = e.X;
                // StillInsideButtons adds m_Offset itself.
                ptMouse.Y = e.Y;
                if (tmrLongDown.Enabled)
                {
                    StillInsideButtons(ptMouse);
                }
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }
        /// <summary>
        /// StillInsideButtons: When pressed the timed sequences only stop when the stylus moves outside the button pressed
        /// </summary>
        /// <param name="ptMouse">stylus position</param>
        /// <returns>always true; the repeat timer is stopped when the stylus is outside the button</returns>
        private bool StillInsideButtons(Point ptMouse)
        {
            // Only the button in m_CurrentButton is tested, using the same offset and inclusive
            // edges as LookForInvisibleButtons; a disabled entry also stops the timer.
            bool bRet = true;
            try
            {
                Page mPage = m_PageHome.Pages[m_CurrentPage];
                MimicButtons Mbutton;
                Point PtAdj = new Point();
                PtAdj.X = ptMouse.X;
                PtAdj.Y = ptMouse.Y + m_Offset;

                Mbutton = mPage.Buttons[m_CurrentButton];
                if (Mbutton.Enabled)
                {
                    if ((PtAdj.X >= Mbutton.X) && (PtAdj.X <= (Mbutton.X + Mbutton.Width)))
                    {
                        if ((PtAdj.Y >= Mbutton.Y) && (PtAdj.Y <= (Mbutton.Y + Mbutton.Height)))
                        {
                            return true;
                        }
                    }
                }
                tmrLongDown.Enabled = false;
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
            return bRet;
        }

        /// <summary>
        /// Releasing the stylus always ends any repeat.
        /// </summary>
        private void panelFrame_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            try
            {
                tmrLongDown.Enabled = false;
            }
            catch (Exception exc)
            {
                Console.WriteLine(exc);
            }
        }

        /// <summary>
        /// Body of m_PollThread. It opens the "KEY1:" device and a named event, recording -1 or -2
        /// in m_ButtonStatus if either fails, and loops only when both succeeded. Each pass waits
        /// up to 50 ms, so a change to m_Exit is seen within about that time. When the event is
        /// signalled it reads four bytes with control code 4097 and stores their sum; the value
        /// stays until the next signalled read or until CallHomePage clears it.
        /// </summary>
        public void PollButtons()
        {
            int intHandle = -1;
            IntPtr eventHandle;
            int intEventResult;

            int dwBytesReturned = 0;
            Byte[] dataOutput = new Byte[4];
            Byte[] commandBytes = new Byte[4];
            string sDevName = "KEY1:";

            m_ButtonStatus = 0;
            try
            {
                intHandle = (int)CommAPI.CreateFile(sDevName);

                if (intHandle == -1)
                {
                    m_ButtonStatus = -1;
                }

                // If both steps fail, -2 replaces the -1 recorded above.
                eventHandle = CommAPI.CreateEvent(false, false, "ButtonGPIOEvent");
                if (eventHandle == IntPtr.Zero)
                {
                    m_ButtonStatus = -2;
                }

                if (m_ButtonStatus == 0)
                {
                    while (!m_Exit)
                    {
                        intEventResult = CommAPI.
                        WaitForSingleObject(eventHandle, 50);

                        // 0 is WAIT_OBJECT_0, meaning the event was signalled rather than timed
                        // out.
                        if (intEventResult == 0)
                        {
                            try
                            {
                                CommAPI.DeviceIoControlCE(intHandle,
                                            4097,
                                            commandBytes, commandBytes.Length,
                                            dataOutput, dataOutput.Length,
                                            ref dwBytesReturned, IntPtr.Zero);
                                // The bytes are summed, not combined bitwise: bytes 0, 0, 0, 64
                                // give 64, which tmrButtons_Tick maps to key 7.
                                m_ButtonStatus = dataOutput[3] + dataOutput[2] + dataOutput[1] + dataOutput[0];
                            }
                            catch (Exception exc)
                            {
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
            }

        }
		/// <summary>
		/// Poll the Hardware Buttons every 200ms to see if one has been pressed
		/// </summary>
        private void tmrButtons_Tick(object sender, System.EventArgs e)
        {
            int nButton = 0;
            try
            {
                // On exit it stops this timer, aborts the poll thread and asks the application to
                // close.
                if (m_Exit)
                {
                    tmrButtons.Enabled = false;
                    m_PollThread.Abort();
                    Application.Exit();

                }
                // The watchdog is refreshed on each 200 ms tick, only while the UI thread keeps
                // processing timer events.
                AdvLibWatchdogRefresh();
                // Any positive status counts as activity. With the screen off, the press only
                // wakes the screen and shows page 0; the key's own action is not fired.
                if (m_ButtonStatus > 0)
                {
                    m_LastPress = DateTime.Now;
                    if (!m_ScreenOn)
                    {
                        CallHomePage();
                        return;
                    }
                }
                // With ScreenTimeout 5, the screen turns off once more than 5 minutes pass without
                // a positive status; 0 or less disables the timeout.
                if (m_ButtonStatus == 0)
                {
                    // Turn the screen off when nothing has been pressed for the configured number of minutes
                    TimeSpan tsElapsed = (DateTime.Now - m_LastPress);
                    if (m_PageHome.ScreenTimeout > 0)
                    {

                        if (tsElapsed.TotalMinutes > m_PageHome.ScreenTimeout && m_ScreenOn)
                        {
                            AdvLibSetScreenOff();
                            m_ScreenOn = false;
                        }
                    }

                    return;
                }
                // Only the single-bit values 1, 2, 4, 8, 16, 32 and 64 map to keys 1 to 7. Other
                // sums, such as 3 or a negative setup error, leave nButton at 0 and nothing fires.
                if (m_ButtonStatus == 1) nButton = 1;
                if (m_ButtonStatus == 2) nButton = 2;
                if (m_ButtonStatus == 4) nButton = 3;
                if (m_ButtonStatus == 8) nButton = 4;
                if (m_ButtonStatus == 16) nButton = 5;
                if (m_ButtonStatus == 32) nButton = 6;
                // Key 7 ends the program only when the exit marker file exists; the file is
                // deleted first, the key's own action still fires on this tick, and the exit
                // happens on the next tick.
                if (m_ButtonStatus == 64)
				{
					nButton=7;
					if( File.Exists(m_ExitFile))
					{
						File.Delete(m_ExitFile);
						m_Exit=true;
					}
				}

				if (nButton > 0)
                {
                    // Each page has its own key table: status 8 gives key 4, which fires Keys[3].
                    MimicButtons mButton = m_PageHome.Pages[m_CurrentPage].Keys[nButton - 1];
                    FireButton(mButton, false);
                }

            }
            catch (Exception exc)
            {
                // Any failure while handling a key, including a missing page or key entry, falls
                // back to page 0 with the screen on.
                CallHomePage();
            }

        }

        /// <summary>
        /// Power up and call the home page
        /// </summary>
        private void CallHomePage()
        {
            // Clearing m_ButtonStatus after showing page 0 stops the next tick from treating the
            // key that woke the screen as a new press.
            try
            {
                m_ScreenOn = true;
                AdvLibSetScreenOn();
                SetCurrentPage(0);
                m_ButtonStatus = 0;
            }
            catch (Exception exc)
            {
            }

        }
		/// <summary>
		/// Check the hard drive for a requested restart of the pages
		/// </summary>
		private void tmrRestart_Tick(object sender, System.EventArgs e)
		{
			// The marker is deleted before reloading, so one file triggers one reload;
			// LoadConfigFile then lays out page 0 and SetCurrentPage(0) repaints the panel.
			try
			{
				if (File.Exists(m_FileRestart) )
				{
					File.Delete(m_FileRestart);
					m_CurrentPage=0;
					LoadConfigFile();
					SetCurrentPage(0);
				}
			}
			catch (Exception exc)
			{
				Console.WriteLine(exc);
			}
		
		}

		/// <summary>
		/// Temporary timer to cycle through all the pages
		/// </summary>
		private void tempTimer_Tick(object sender, System.EventArgs e)
		{
			// nCounter runs 2, 3, … 21, then wraps to 1, so the images shown are page2.jpg through
			// page21.jpg, then page1.jpg. OpenImage does not repaint, so each image shows at the
			// next paint.
			nCounter++;
			if (nCounter < 1) nCounter=1;
			if (nCounter >21) nCounter=1;
			try
			{
				OpenImage("page" + nCounter.ToString() + ".jpg");
			}
			catch (Exception exc)
			{
            
			}
		

		}
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
		protected override void Dispose( bool disposing )
		{
			// The designer container is released only on an explicit dispose; base.Dispose runs in
			// both cases.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.cmdCommand20 = new System.Windows.Forms.Button();
            this.cmdCommand19 = new System.Windows.Forms.Button();
            this.cmdCommand18 = new System.Windows.Forms.Button();
            this.cmdCommand17 = new System.Windows.Forms.Button();
            this.cmdCommand16 = new System.Windows.Forms.Button();
            this.cmdCommand15 = new System.Windows.Forms.Button();
            this.cmdCommand14 = new System.Windows.Forms.Button();
            this.cmdCommand13 = new System.Windows.Forms.Button();
            this.cmdCommand12 = new System.Windows.Forms.Button();
            this.cmdCommand11 = new System.Windows.Forms.Button();
            this.cmdCommand10 = new System.Windows.Forms.Button();
            this.cmdCommand09 = new System.Windows.Forms.Button();
            this.cmdCommand08 = new System.Windows.Forms.Button();
            this.cmdCommand07 = new System.Windows.Forms.Button();
            this.cmdCommand06 = new System.Windows.Forms.Button();
            this.cmdCommand05 = new System.Windows.Forms.Button();
            this.cmdCommand04 = new System.Windows.Forms.Button();
            this.cmdCommand03 = new System.Windows.Forms.Button();
            this.cmdCommand02 = new System.Windows.Forms.Button();
            this.cmdCommand01 = new System.Windows.Forms.Button();
            this.panelFrame = new System.Windows.Forms.Panel();
            this.tmrLongDown = new System.Windows.Forms.Timer();
            this.tmrButtons = new System.Windows.Forms.Timer();
            this.tmrRestart = new System.Windows.Forms.Timer();
            this.tempTimer = new System.Windows.Forms.Timer();
            this.SuspendLayout();
            // 
            // cmdCommand20
            // 
            this.cmdCommand20.Location = new System.Drawing.Point(330, 386);
            this.cmdCommand20.Name = "cmdCommand20";
            this.cmdCommand20.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand20.TabIndex = 69;
            this.cmdCommand20.Tag = "20";
            this.cmdCommand20.Text = "Command10";
            this.cmdCommand20.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand20.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand20.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand19
            // 
            this.cmdCommand19.Location = new System.Drawing.Point(330, 348);
            this.cmdCommand19.Name = "cmdCommand19";
            this.cmdCommand19.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand19.TabIndex = 68;
            this.cmdCommand19.Tag = "19";
            this.cmdCommand19.Text = "Command09";
            this.cmdCommand19.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand19.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand19.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand18
            // 
            this.cmdCommand18.Location = new System.Drawing.Point(330, 308);
            this.cmdCommand18.Name = "cmdCommand18";
            this.cmdCommand18.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand18.TabIndex = 67;
            this.cmdCommand18.Tag = "18";
            this.cmdCommand18.Text = "Command08";
            this.cmdCommand18.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand18.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand18.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand17
            // 
            this.cmdCommand17.Location = new System.Drawing.Point(330, 273);
            this.cmdCommand17.Name = "cmdCommand17";
            this.cmdCommand17.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand17.TabIndex = 66;
            this.cmdCommand17.Tag = "17";
            this.cmdCommand17.Text = "Command07";
            this.cmdCommand17.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand17.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand17.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand16
            // 
            this.cmdCommand16.Location = new System.Drawing.Point(330, 233);
            this.cmdCommand16.Name = "cmdCommand16";
            this.cmdCommand16.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand16.TabIndex = 65;
            this.cmdCommand16.Tag = "16";
            this.cmdCommand16.Text = "Command06";
            this.cmdCommand16.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand16.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand16.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand15
            // 
            this.cmdCommand15.Location = new System.Drawing.Point(330, 193);
            this.cmdCommand15.Name = "cmdCommand15";
            this.cmdCommand15.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand15.TabIndex = 64;
            this.cmdCommand15.Tag = "15";
            this.cmdCommand15.Text = "Command05";
            this.cmdCommand15.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand15.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand15.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand14
            // 
            this.cmdCommand14.Location = new System.Drawing.Point(330, 158);
            this.cmdCommand14.Name = "cmdCommand14";
            this.cmdCommand14.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand14.TabIndex = 63;
            this.cmdCommand14.Tag = "14";
            this.cmdCommand14.Text = "Command04";
            this.cmdCommand14.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand14.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand14.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand13
            // 
            this.cmdCommand13.Location = new System.Drawing.Point(330, 120);
            this.cmdCommand13.Name = "cmdCommand13";
            this.cmdCommand13.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand13.TabIndex = 62;
            this.cmdCommand13.Tag = "13";
            this.cmdCommand13.Text = "Command03";
            this.cmdCommand13.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand13.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand13.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand12
            // 
            this.cmdCommand12.Location = new System.Drawing.Point(330, 80);
            this.cmdCommand12.Name = "cmdCommand12";
            this.cmdCommand12.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand12.TabIndex = 61;
            this.cmdCommand12.Tag = "12";
            this.cmdCommand12.Text = "Command02";
            this.cmdCommand12.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand12.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand12.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand11
            // 
            this.cmdCommand11.Location = new System.Drawing.Point(330, 45);
            this.cmdCommand11.Name = "cmdCommand11";
            this.cmdCommand11.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand11.TabIndex = 60;
            this.cmdCommand11.Tag = "11";
            this.cmdCommand11.Text = "Command01";
            this.cmdCommand11.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand11.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand11.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand10
            // 
            this.cmdCommand10.Location = new System.Drawing.Point(234, 386);
            this.cmdCommand10.Name = "cmdCommand10";
            this.cmdCommand10.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand10.TabIndex = 59;
            this.cmdCommand10.Tag = "10";
            this.cmdCommand10.Text = "Command10";
            this.cmdCommand10.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand10.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand10.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand09
            // 
            this.cmdCommand09.Location = new System.Drawing.Point(234, 348);
            this.cmdCommand09.Name = "cmdCommand09";
            this.cmdCommand09.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand09.TabIndex = 58;
            this.cmdCommand09.Tag = "9";
            this.cmdCommand09.Text = "Command09";
            this.cmdCommand09.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand09.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand09.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand08
            // 
            this.cmdCommand08.Location = new System.Drawing.Point(234, 308);
            this.cmdCommand08.Name = "cmdCommand08";
            this.cmdCommand08.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand08.TabIndex = 57;
            this.cmdCommand08.Tag = "8";
            this.cmdCommand08.Text = "Command08";
            this.cmdCommand08.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand08.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand08.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand07
            // 
            this.cmdCommand07.Location = new System.Drawing.Point(234, 273);
            this.cmdCommand07.Name = "cmdCommand07";
            this.cmdCommand07.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand07.TabIndex = 56;
            this.cmdCommand07.Tag = "7";
            this.cmdCommand07.Text = "Command07";
            this.cmdCommand07.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand07.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand07.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand06
            // 
            this.cmdCommand06.Location = new System.Drawing.Point(234, 233);
            this.cmdCommand06.Name = "cmdCommand06";
            this.cmdCommand06.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand06.TabIndex = 55;
            this.cmdCommand06.Tag = "6";
            this.cmdCommand06.Text = "Command06";
            this.cmdCommand06.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand06.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand06.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand05
            // 
            this.cmdCommand05.Location = new System.Drawing.Point(234, 193);
            this.cmdCommand05.Name = "cmdCommand05";
            this.cmdCommand05.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand05.TabIndex = 54;
            this.cmdCommand05.Tag = "5";
            this.cmdCommand05.Text = "Command05";
            this.cmdCommand05.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand05.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand05.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand04
            // 
            this.cmdCommand04.Location = new System.Drawing.Point(234, 158);
            this.cmdCommand04.Name = "cmdCommand04";
            this.cmdCommand04.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand04.TabIndex = 53;
            this.cmdCommand04.Tag = "4";
            this.cmdCommand04.Text = "Command04";
            this.cmdCommand04.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand04.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand04.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand03
            // 
            this.cmdCommand03.Location = new System.Drawing.Point(234, 120);
            this.cmdCommand03.Name = "cmdCommand03";
            this.cmdCommand03.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand03.TabIndex = 52;
            this.cmdCommand03.Tag = "3";
            this.cmdCommand03.Text = "Command03";
            this.cmdCommand03.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand03.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand03.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand02
            // 
            this.cmdCommand02.Location = new System.Drawing.Point(234, 80);
            this.cmdCommand02.Name = "cmdCommand02";
            this.cmdCommand02.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand02.TabIndex = 51;
            this.cmdCommand02.Tag = "2";
            this.cmdCommand02.Text = "Command02";
            this.cmdCommand02.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand02.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand02.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // cmdCommand01
            // 
            this.cmdCommand01.Location = new System.Drawing.Point(234, 45);
            this.cmdCommand01.Name = "cmdCommand01";
            this.cmdCommand01.Size = new System.Drawing.Size(75, 23);
            this.cmdCommand01.TabIndex = 50;
            this.cmdCommand01.Tag = "1";
            this.cmdCommand01.Text = "Command01";
            this.cmdCommand01.Click += new System.EventHandler(this.cmdCommandAll_Click);
            this.cmdCommand01.KeyUp += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyUp);
            this.cmdCommand01.KeyDown += new System.Windows.Forms.KeyEventHandler(this.cmdCommand01_KeyDown);
            // 
            // panelFrame
            // 
            this.panelFrame.BackColor = System.Drawing.SystemColors.Desktop;
            this.panelFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panelFrame.Location = new System.Drawing.Point(0, 0);
            this.panelFrame.Name = "panelFrame";
            this.panelFrame.Size = new System.Drawing.Size(801, 460);
            this.panelFrame.Paint += new System.Windows.Forms.PaintEventHandler(this.panelFrame_Paint);
            this.panelFrame.MouseMove += new System.Windows.Forms.MouseEventHandler(this.panelFrame_MouseMove);
            this.panelFrame.Click += new System.EventHandler(this.panelFrame_Click);
            this.panelFrame.MouseDown += new System.Windows.Forms.MouseEventHandler(this.panelFrame_MouseDown);
            this.panelFrame.MouseUp += new System.Windows.Forms.MouseEventHandler(this.panelFrame_MouseUp);
            // 
            // tmrLongDown
            // 
            this.tmrLongDown.Interval = 1000;
            this.tmrLongDown.Tick += new System.EventHandler(this.tmrLongDown_Tick);
            // 
            // tmrButtons
            // 
            this.tmrButtons.Enabled = true;
            this.tmrButtons.Interval = 200;
            this.tmrButtons.Tick += new System.EventHandler(this.tmrButtons_Tick);
            // 
            // tmrRestart
            // 
            this.tmrRestart.Enabled = true;
            this.tmrRestart.Interval = 15000;
            this.tmrRestart.Tick += new System.EventHandler(this.tmrRestart_Tick);
            // 
            // tempTimer
            // 
            this.tempTimer.Interval = 1500;
            this.tempTimer.Tick += new System.EventHandler(this.tempTimer_Tick);
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.ClientSize = new System.Drawing.Size(801, 460);
            this.Controls.Add(this.cmdCommand20);
            this.Controls.Add(this.cmdCommand19);
            this.Controls.Add(this.cmdCommand18);
            this.Controls.Add(this.cmdCommand17);
            this.Controls.Add(this.cmdCommand16);
            this.Controls.Add(this.cmdCommand15);
            this.Controls.Add(this.cmdCommand14);
            this.Controls.Add(this.cmdCommand13);
            this.Controls.Add(this.cmdCommand12);
            this.Controls.Add(this.cmdCommand11);
            this.Controls.Add(this.cmdCommand10);
            this.Controls.Add(this.cmdCommand09);
            this.Controls.Add(this.cmdCommand08);
            this.Controls.Add(this.cmdCommand07);
            this.Controls.Add(this.cmdCommand06);
            this.Controls.Add(this.cmdCommand05);
            this.Controls.Add(this.cmdCommand04);
            this.Controls.Add(this.cmdCommand03);
            this.Controls.Add(this.cmdCommand02);
            this.Controls.Add(this.cmdCommand01);
            this.Controls.Add(this.panelFrame);
            this.Name = "Form1";
            this.Text = "Form1";
            this.Paint += new System.Windows.Forms.PaintEventHandler(this.Form1_Paint);
            this.Click += new System.EventHandler(this.Form1_Click);
            this.ResumeLayout(false);

        }
		#endregion
    }
}
