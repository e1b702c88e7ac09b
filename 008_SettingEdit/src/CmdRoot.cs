using System;
using System.Windows.Forms;

namespace SettingEdit
{
    /// <summary>
    /// One kind of command, named by its flag byte (the hex prefix of a cboFlags item), with the
    /// list of commands it offers: each item's name and the value byte sent for it.
    /// </summary>
    public class CmdRoot
    {
        private byte m_Flags;
        private string[] m_Names;
        private byte[] m_Values;
        private ComboBox m_Combo;

        protected CmdRoot(byte Flags, string[] Names, byte[] Values)
        {
            m_Flags = Flags;
            m_Names = Names;
            m_Values = Values;
        }
        //
        // items "<Name> 00" upwards, and the values First upwards
        //
        protected static string[] Numbered(string Name, int Count)
        {
            string[] sNames = new string[Count];
            for (int i = 0; i < Count; i++) {
                sNames[i] = Name + " " + i.ToString("00");
            }
            return (sNames);
        }
        protected static byte[] Range(int First, int Count)
        {
            byte[] nValues = new byte[Count];
            for (int i = 0; i < Count; i++) {
                nValues[i] = (byte)(First + i);
            }
            return (nValues);
        }
        //
        // the combo box the next GetIndex or Extract reads
        //
        public void SetCombo(ComboBox Combo)
        {
            m_Combo = Combo;
        }
        //
        // index of this command kind's item in the flags combo, -1 when it has none
        //
        public int GetIndex()
        {
            for (int i = 0; i < m_Combo.Items.Count; i++) {
                if (m_Combo.Items[i].ToString().StartsWith(m_Flags.ToString("X2") + ":")) {
                    return (i);
                }
            }
            return (-1);
        }
        //
        // list index of a value byte, -1 when the list has no such value
        //
        public int SetValue(byte Value)
        {
            return (Array.IndexOf(m_Values, Value));
        }
        //
        // value byte of the command selected in the commands combo
        //
        public int Extract()
        {
            return (m_Values[Math.Max(m_Combo.SelectedIndex, 0)]);
        }
        public string ExtractString()
        {
            return (m_Flags.ToString("X2") + Extract().ToString("X2"));
        }
        public void PrimeCBO(ComboBox Combo)
        {
            Combo.Items.Clear();
            Combo.Items.AddRange(m_Names);
            Combo.SelectedIndex = 0;
        }
    }

    //
    // DALI commands: 0-6 direct, "Scene 00" to "Scene 15" are GO TO SCENE 16-31
    //
    public class DaliCmd : CmdRoot
    {
        public DaliCmd() : base(0x80,
            new string[] { "Off", "Up", "Down", "Step up", "Step down", "Max", "Min",
                "Scene 00", "Scene 01", "Scene 02", "Scene 03", "Scene 04", "Scene 05", "Scene 06", "Scene 07",
                "Scene 08", "Scene 09", "Scene 10", "Scene 11", "Scene 12", "Scene 13", "Scene 14", "Scene 15" },
            new byte[] { 0, 1, 2, 3, 4, 5, 6, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31 })
        {
        }
    }

    //
    // direct arc power level, 0 to 255
    //
    public class DaliArc : CmdRoot
    {
        public DaliArc() : base(0x81, Numbered("Level", 256), Range(0, 256))
        {
        }
    }

    public class Sequences : CmdRoot
    {
        public Sequences() : base(0x82, new string[] { "Stop", "Start", "Pause", "Resume" }, Range(0, 4))
        {
        }
    }

    public class SeqStep : CmdRoot
    {
        public SeqStep() : base(0x83, Numbered("Step", 16), Range(0, 16))
        {
        }
    }

    //
    // the DALI emergency (device type 1) commands 224-232
    //
    public class Emergency : CmdRoot
    {
        public Emergency() : base(0x84,
            new string[] { "Rest", "Inhibit", "Re-light / reset inhibit", "Start function test",
                "Start duration test", "Stop test", "Reset function test done flag",
                "Reset duration test done flag", "Reset lamp time" },
            Range(0xE0, 9))
        {
        }
    }

    public class DaliLists : CmdRoot
    {
        public DaliLists() : base(0x85, Numbered("List", 16), Range(0, 16))
        {
        }
    }

    public class Profiles : CmdRoot
    {
        public Profiles() : base(0x86, Numbered("Profile", 16), Range(0, 16))
        {
        }
    }

    public class Guard : CmdRoot
    {
        public Guard() : base(0x88, new string[] { "Off", "On" }, Range(0, 2))
        {
        }
    }

    public class CancelOverride : CmdRoot
    {
        public CancelOverride() : base(0x89, new string[] { "Cancel override" }, Range(0, 1))
        {
        }
    }

    public class DaliTimers : CmdRoot
    {
        public DaliTimers() : base(0x01, new string[] { "Stop", "Start" }, Range(0, 2))
        {
        }
    }
}
