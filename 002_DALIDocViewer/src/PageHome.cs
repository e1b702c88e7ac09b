namespace DALIDocViewer
{
    /// <summary>
    /// The page file (PageDescription.xml), read by XmlSerializer. Offset is the panel's top in
    /// the coordinates the buttons are given in; ScreenTimeout is in minutes (0 keeps the screen on).
    /// </summary>
    public class PageHome
    {
        public int Offset;
        public int ScreenTimeout;
        public Page[] Pages;
    }

    /// <summary>
    /// One page: its picture, its 20 buttons (Form1's cmdCommand01 to cmdCommand20) and the
    /// actions of the panel's 7 hardware keys.
    /// </summary>
    public class Page
    {
        public string Image;
        public string Caption;
        public bool Titlebar;
        public bool Control;
        public MimicButtons[] Buttons;
        public MimicButtons[] Keys;
    }

    /// <summary>
    /// A button or key. Type 1 shows page Command, type 4 sends Command over UDP, type 5 is a
    /// label; an enabled button that is not Visible is a hot area on the page's picture.
    /// </summary>
    public struct MimicButtons
    {
        public bool Enabled;
        public bool Visible;
        public int Type;
        public string Caption;
        public string Command;
        public int X;
        public int Y;
        public int Width;
        public int Height;
    }
}
