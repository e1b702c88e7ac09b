using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Xunit;

// The tests change the working folder, which the program reads its files from.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Controllers.Tests
{
    /// <summary>
    /// Answers the dialogs that a call opens, in order, as a user would: each answer gets the open
    /// dialog, sets its controls and presses a button. A dialog left open after 30 seconds, or
    /// one whose answer failed, is cancelled, and the failure is thrown at the end.
    /// </summary>
    sealed class Dialogs : IDisposable
    {
        private readonly Queue<Action<Form>> m_Answers;
        private readonly Timer m_Timer = new Timer();
        private readonly DateTime m_Deadline = DateTime.Now.AddSeconds(30);
        private readonly List<Form> m_Answered = new List<Form>();
        private Exception m_Failure;

        public Dialogs(params Action<Form>[] answers)
        {
            m_Answers = new Queue<Action<Form>>(answers);
            m_Timer.Interval = 100;
            m_Timer.Tick += Tick;
            m_Timer.Start();
        }

        public static T Find<T>(Form form, string name) where T : Control
        {
            return (T)form.Controls.Find(name, true)[0];
        }

        /// <summary>
        /// Presses the button with this name, or else with this text (as on a message box).
        /// </summary>
        public static void Press(Form form, string nameOrText)
        {
            Control[] found = form.Controls.Find(nameOrText, true);
            if (found.Length == 0)
            {
                foreach (Control control in form.Controls)
                {
                    if (control is Button && control.Text.Replace("&", "") == nameOrText)
                    {
                        found = new Control[] { control };
                    }
                }
            }
            ((Button)found[0]).PerformClick();
        }

        private void Tick(object sender, EventArgs e)
        {
            foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
            {
                if (!form.Modal || !form.Visible || m_Answered.Contains(form))
                {
                    continue;
                }
                if (m_Answers.Count == 0 || m_Failure != null || DateTime.Now > m_Deadline)
                {
                    if (m_Failure == null)
                    {
                        m_Failure = new Exception("Unexpected dialog: " + form.Text);
                    }
                    form.DialogResult = DialogResult.Cancel;
                    continue;
                }
                m_Answered.Add(form);
                try
                {
                    m_Answers.Dequeue()(form);
                }
                catch (Exception f)
                {
                    m_Failure = f;
                    form.DialogResult = DialogResult.Cancel;
                }
            }
        }

        public void Dispose()
        {
            m_Timer.Dispose();
            if (m_Failure != null)
            {
                throw new Exception("A dialog's answer failed", m_Failure);
            }
            Assert.Empty(m_Answers);
        }
    }

}
