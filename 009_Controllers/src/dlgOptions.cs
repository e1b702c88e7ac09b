using System.Windows.Forms;

namespace Controllers
{
    /// <summary>
    /// The options dialog: frmMain keeps a field of its duration type, which nothing reads yet.
    /// </summary>
    public class dlgOptions : Form
    {
        public enum DurationType
        {
            DURATION_FUNCTION,
            DURATION_FULL
        }
    }
}
