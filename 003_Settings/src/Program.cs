/*
 * Starts the settings editor by running its main form until closed.
 */
using System;
using System.Windows.Forms;

namespace Settings
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new Form1());
        }
    }
}
