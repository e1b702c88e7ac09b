using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using BMDALI_Manager;
using Xunit;

// One window at a time, and one listener on UDP port 1235.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace BMDALIManager.Tests
{
    /// <summary>
    /// Drives frmMain through its own handlers, as its controls do.
    /// </summary>
    class Driver : IDisposable
    {
        const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Static;

        public readonly frmMain Form = new frmMain();

        public Driver()
        {
            Form.Show();
            Pump(200);
        }

        public T Get<T>(string field)
        {
            return (T)typeof(frmMain).GetField(field, Any).GetValue(Form);
        }

        public object Call(string method, params object[] args)
        {
            return typeof(frmMain).GetMethod(method, Any).Invoke(Form, args);
        }

        /// <summary>Runs a control's event handler, such as "cmdUpdate_Click".</summary>
        public void Click(string handler)
        {
            Call(handler, Form, EventArgs.Empty);
        }

        public ListView List
        {
            get { return Get<ListView>("lvModules"); }
        }

        /// <summary>The row of a panel ID, by the ID column.</summary>
        public ListViewItem Row(string panelID)
        {
            return List.Items.Cast<ListViewItem>().Single(i => i.SubItems[8].Text == panelID);
        }

        public string[] PanelIDs()
        {
            return List.Items.Cast<ListViewItem>().Select(i => i.SubItems[8].Text).OrderBy(s => s).ToArray();
        }

        /// <summary>Runs a search handler and waits for the expected number of replies.</summary>
        public string[] Search(string handler, int expected)
        {
            Click(handler);
            WaitFor(() => List.Items.Count >= expected);
            Pump(300);
            return PanelIDs();
        }

        /// <summary>Selects a panel's row as a click on it does.</summary>
        public void Select(string panelID)
        {
            ListViewItem row = Row(panelID);
            row.Selected = true;
            row.Focused = true;
            Click("lvModules_Click");
        }

        /// <summary>Answers the next dialog of type T that opens: sets it up, then clicks OK.</summary>
        public static void Answer<T>(Action<T> setUp) where T : Form
        {
            System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
            timer.Interval = 100;
            timer.Tick += delegate
            {
                T dlg = Application.OpenForms.OfType<T>().FirstOrDefault();
                if (dlg != null && dlg.Visible)
                {
                    timer.Stop();
                    setUp(dlg);
                    ((Button)dlg.AcceptButton).PerformClick();
                }
            };
            timer.Start();
        }

        public static void Pump(int ms)
        {
            WaitFor(() => false, ms);
        }

        public static bool WaitFor(Func<bool> done, int ms = 10000)
        {
            Stopwatch watch = Stopwatch.StartNew();
            while (!done())
            {
                if (watch.ElapsedMilliseconds > ms)
                {
                    return false;
                }
                Application.DoEvents();
                Thread.Sleep(20);
            }
            return true;
        }

        public static string RepoRoot()
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "DaliSuite.slnx")))
            {
                dir = Path.GetDirectoryName(dir.TrimEnd('/'));
            }
            return dir;
        }

        public void Dispose()
        {
            Form.Close();
            Form.Dispose();
        }
    }

    /// <summary>
    /// Stand-ins for the other programs that frmMain starts, first on the PATH while this lives:
    /// each logs its name and arguments, a line a start.
    /// </summary>
    class OtherPrograms : IDisposable
    {
        private readonly string m_Bin = Path.Combine(Path.GetTempPath(), "bmdali-programs-" + Guid.NewGuid().ToString("N"));
        private readonly string m_Path = Environment.GetEnvironmentVariable("PATH");
        public readonly string Log;

        public OtherPrograms(params string[] names)
        {
            Log = Path.Combine(m_Bin, "started.log");
            Directory.CreateDirectory(m_Bin);
            foreach (string name in names)
            {
                File.WriteAllText(Path.Combine(m_Bin, name), "#!/bin/sh\necho \"$(basename \"$0\") $*\" >> '" + Log + "'\n");
                Process.Start("chmod", "+x '" + Path.Combine(m_Bin, name) + "'").WaitForExit();
            }
            Environment.SetEnvironmentVariable("PATH", m_Bin + ":" + m_Path);
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("PATH", m_Path);
            Directory.Delete(m_Bin, true);
        }
    }

    /// <summary>
    /// The controller stand-in (stubs/Controller), started in its network namespace with the
    /// controllers of stubs/Controller/controllers.txt.
    /// </summary>
    class StandIn : IDisposable
    {
        private readonly Process m_Process;
        private readonly List<string> m_Lines = new List<string>();

        public StandIn()
        {
            // What the BroadcastAddress setting gives a run beside the stand-in.
            typeof(frmMain).GetField("GroupAddress", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, IPAddress.Parse("10.235.1.255"));
            ProcessStartInfo start = new ProcessStartInfo("bash", "\"" + Path.Combine(Driver.RepoRoot(), "stubs/Controller/netns.sh") + "\"");
            start.UseShellExecute = false;
            start.RedirectStandardOutput = true;
            m_Process = Process.Start(start);
            m_Process.OutputDataReceived += (sender, e) => { lock (m_Lines) { if (e.Data != null) m_Lines.Add(e.Data); } };
            m_Process.BeginOutputReadLine();
            if (!Driver.WaitFor(() => Logged("Listening")))
            {
                Dispose();
                Assert.True(false, "the stand-in did not start");
            }
        }

        public bool Logged(string text)
        {
            lock (m_Lines)
            {
                return m_Lines.Any(l => l.Contains(text));
            }
        }

        public void Dispose()
        {
            m_Process.Kill();
            m_Process.WaitForExit();
        }
    }
}
