using System;
using System.Windows.Forms;

namespace DALIDocViewer
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.Run(new Form1());
            // Ends the key poll thread when the window was closed rather than quit by key 7.
            Form1.m_Exit = true;
        }
    }
}
