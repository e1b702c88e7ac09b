using System.Drawing;
using System.Windows.Forms;

namespace TransBox
{
    /// <summary>
    /// Shows its Image on a transparent background, so that what lies beneath it (the toolbar
    /// strip of the main form) shows around the picture.
    /// </summary>
    public class TransBox : Control
    {
        private Image m_Image;

        public TransBox()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            BackColor = Color.Transparent;
        }

        public Image Image
        {
            get { return m_Image; }
            set
            {
                m_Image = value;
                Invalidate();
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (m_Image != null)
            {
                e.Graphics.DrawImage(m_Image, 0, 0, m_Image.Width, m_Image.Height);
            }
            base.OnPaint(e);
        }
    }
}
