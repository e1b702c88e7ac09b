/*
 * Two tests of the Settings WinForms dialogs. The first writes a panel profile with buttons on two
 * pages and opens it in dlgEdit. It then switches to the second page, re-primes button 3's
 * SettingsEdit, saves, and reloads the file to check that only that entry changed. The second
 * points Form1's private open dialog at the program folder and clicks Edit. A timer reads the list
 * shown by the dialog that opens, checking that settings files are listed and the executable is
 * not.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Config;
using SettingEdit;
using Settings;
using Xunit;

namespace Settings.Tests
{
    public class dlgEditTests
    {
        [Fact]
        public void AButtonEditedOnTheSecondPageIsSavedToTheFile()
        {
            string file = Path.Combine(Path.GetTempPath(), "Display" + Path.GetRandomFileName() + ".xml");
            Xml profile = new Xml(file);
            profile.RootName = "Panel";
            profile.SetValue("Page1", "Button3", "null");
            profile.SetValue("Page2", "Button1", "PGE001");
            profile.SetValue("Page2", "Button3", "null");

            dlgEdit edit = new dlgEdit();
            edit.Prime(file);
            edit.Show();
            ((ComboBox)edit.Controls.Find("cboPages", false)[0]).SelectedIndex = 1;
            // Single fails the test unless exactly one SettingsEdit reports Button 3.
            edit.Controls.OfType<SettingsEdit>().Single(b => b.Button == 3).Prime(3, "PGE004");
            ((Button)edit.Controls.Find("cmdSave", false)[0]).PerformClick();
            edit.Close();

            Xml saved = new Xml(file);
            Assert.Equal("PGE004", saved.GetValue("Page2", "Button3"));
            Assert.Equal("PGE001", saved.GetValue("Page2", "Button1"));
            Assert.Equal("null", saved.GetValue("Page1", "Button3"));
            // Button2 was never written on Page2, so saving must not add it.
            Assert.Null(saved.GetValue("Page2", "Button2"));
            File.Delete(file);
        }

        [Fact]
        public void EditsOpenDialogListsTheSettingsFiles()
        {
            // The program's folder holds the sample Display.xml beside Settings.exe.
            string[] listed = null;
            Form1 form = new Form1();
            ((OpenFileDialog)typeof(Form1).GetField("dlgOpen", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form)).InitialDirectory = AppDomain.CurrentDomain.BaseDirectory;
            form.Show();
            // The click below does not return until the opened dialog closes. A WinForms timer
            // ticks on the same UI message loop, so it is started first to inspect and close that
            // dialog.
            Timer timer = new Timer();
            timer.Interval = 1000;
            timer.Tick += delegate
            {
                // Any open form other than the main one is taken as the dialog. Until one appears,
                // the timer keeps ticking.
                Form open = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form);
                if (open != null)
                {
                    timer.Stop();
                    // Items from every ListView nested at any depth are gathered. listed stays
                    // null if no other form ever opens.
                    listed = Descendants(open).OfType<ListView>().SelectMany(v => v.Items.Cast<ListViewItem>()).Select(i => i.Text).ToArray();
                    open.Close();
                }
            };
            timer.Start();
            ((Button)form.Controls.Find("cmdEdit", false)[0]).PerformClick();
            form.Close();

            Assert.Contains("Display.xml", listed);
            Assert.DoesNotContain("Settings.exe", listed);
        }

        /// <summary>
        /// Walks the control tree depth-first, yielding each control before its own children.
        /// </summary>
        private static IEnumerable<Control> Descendants(Control parent)
        {
            foreach (Control child in parent.Controls)
            {
                yield return child;
                foreach (Control grandchild in Descendants(child))
                {
                    yield return grandchild;
                }
            }
        }
    }
}
