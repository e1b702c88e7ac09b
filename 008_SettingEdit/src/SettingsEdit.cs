/*
 * Edits one button's setting as a fixed-layout text record: Prime splits a record into the
 * controls and Extract rebuilds a record from them. The first three characters pick the record
 * kind (CMD, PGE, MON or GWY), which decides the checked radio button, the enabled group boxes and
 * the character offsets of the other fields. Flag bytes taken from cboFlags items such as "81:ARC"
 * go through GetRoot to a CmdRoot object. The cboFlags change handler uses that object to prime
 * cboCommands and chooses between the numeric box and the command list.
 */
using System;
using System.Windows.Forms;

namespace SettingEdit
{
    public partial class SettingsEdit : UserControl
    {
        public int Button
        {
            // Setting the number relabels txtButton, e.g. 7 gives "Button 07"; Prime writes
            // m_Button and the label directly instead of using this setter.
            get { return m_Button; }
            set {
                m_Button = value;
                txtButton.Text = "Button " + Button.ToString("00");
            }
        }
        public string Label
        {
            // Has no backing field: reads and writes txtLabel.Text directly.
            get { return txtLabel.Text; }
            set { txtLabel.Text = value; }
        }

        private int m_Button;
        /// <summary>
        /// Flag byte parsed from the first two hex digits of the current cboFlags item, e.g.
        /// "81:ARC" gives 129; only cboFlags_SelectedIndexChanged writes and reads it.
        /// </summary>
        private Byte m_Flags;
        
        public SettingsEdit()
        {
            InitializeComponent();
            //
            // fill combo box dropdown contents - as code values.
            // 
            cboAddr.Items.Clear();
            for(int i = 1; i < 65; i++) {
                cboAddr.Items.Add(i.ToString("000"));
            }
            cboGateway.Items.Clear();
            // Gateway items run 000 to 254 (i < 255), so the default index 1 below shows 001.
            for(int i = 0; i < 255; i++) {
                cboGateway.Items.Add(i.ToString("000"));
            }
            cboGlueID.Items.Clear();
            String sName = "Loop A";
            // cboGlueID holds 128 entries: Loop A:01-64 at indexes 0-63, then Loop B:01-64 at
            // 64-127. The MON record stores index + 1, so Loop B:01 is 065.
            for (int i = 1; i <= 64; i++) {
                cboGlueID.Items.Add(sName + ":" + i.ToString("00"));
            }
            sName = "Loop B";
            for (int i = 1; i <= 64; i++) {
                cboGlueID.Items.Add(sName + ":" + i.ToString("00"));
            }
            cboPage.Items.Clear();
            // Pages 001 to 031. The PGE record stores this text, and Prime maps page n back to
            // index n - 1.
            for (int i = 1; i < 32; i++) {
                cboPage.Items.Add(i.ToString("000"));
            }
            
            //
            // defaults
            //
            cboGlueID.SelectedIndex = 0;
            cboGateway.SelectedIndex = 1;
            cboLoop.SelectedIndex = 1;
            cboAddr.SelectedIndex= 0;
            cboAddrType.SelectedIndex = 1;
            cboCommands.SelectedIndex = 0;
            cboPage.SelectedIndex = 0;
            // Moving from the initial -1 to 0 raises cboFlags_SelectedIndexChanged, which runs
            // GetRoot for 0x80 and shows the command list rather than numARC.
            cboFlags.SelectedIndex = 0;
            gbPage.Enabled = false;
            txtLabel.Text = String.Empty;
        }
        //
        // given a data string, extract and prepare contents for presentation on form
        //
        public void Prime(int nButton, String sData)
        {
            // If a string is too short, null, has a non-numeric field or a flag byte with no
            // cboFlags item, filling stops at that field. Fields already set keep their values
            // and the caller gets no error.
            try
            {
                m_Button = nButton;
                txtButton.Text = "Button " + nButton.ToString("00");
                // A string shorter than three characters fails here. An unknown prefix matches no
                // branch, so only the button label changes.
                string sType = sData.Substring(0, 3);
                //
                // then all the varying options...
                // 
                if (sType == "CMD") {
                    gbCommand.Enabled = true;
                    cboPage.Enabled = false;
                    rbUDP.Checked = true;
                    rbPage.Checked = false;
                    gbPage.Enabled = false;
                    gbGlue.Enabled = true;
                    gbGlueTarget.Enabled = false;
                    cboPage.Enabled = false;
                    // CMD layout: gateway at 3-5; six skipped characters at 6-11 (Extract writes
                    // 014014 there); loop index at 12-13; address at 14-16; address type at 17;
                    // flag index at 18; value at 19-21. Example: CMD0010140140100510018 is gateway
                    // 001, Loop 1, address 005, Group, DALI, command 018.
                    cboGateway.Text = sData.Substring(3, 3);
                    cboLoop.SelectedIndex = Int32.Parse(sData.Substring(12, 2));
                    cboAddr.Text = sData.Substring(14, 3);
                    cboAddrType.SelectedIndex = Int32.Parse(sData.Substring(17, 1));
                    // The flag index is set first so that the cboFlags change handler primes
                    // cboCommands and switches visibility before the value below is applied.
                    cboFlags.SelectedIndex = Int32.Parse(sData.Substring(18, 1));
                    if (cboFlags.SelectedIndex == 0)
                    {
                        // Index 0 is the DALI command list, so the stored code goes through
                        // SetCommand: 018 selects index 9 (Scene 02). Any other flag puts the
                        // number into numARC.
                        SetCommand(Int32.Parse(sData.Substring(19, 3)));
                    } 
                    else
                    {
                        numARC.Value = Int32.Parse(sData.Substring(19, 3));
                    }
                    rbGwy.Checked = false;
                }
                //
                // PAGE
                //
                if (sType == "PGE")
                {
                    rbUDP.Checked = false;
                    rbPage.Checked = true;
                    gbGlue.Enabled = false;
                    gbGlueTarget.Enabled = false;
                    gbCommand.Enabled = false;
                    gbPage.Enabled = true;
                    cboPage.Enabled = true;
                    rbGwy.Checked = false;
                    // Everything after the prefix is the page number, so PGE005 selects index 4.
                    cboPage.SelectedIndex = Int32.Parse(sData.Substring(3)) - 1;
                }
                //
                // GLUE - WD
                // 
                if (sType == "MON") {
                    gbCommand.Enabled = false;
                    gbGlue.Enabled = true;
                    gbGlueTarget.Enabled = true;
                    gbPage.Enabled = false;
                    rbUDP.Checked = false;
                    rbPage.Checked = false;
                    cboPage.Enabled = false;
                    rbMON.Checked = true;
                    rbGwy.Checked = false;
                    cboGateway.Text = sData.Substring(3, 3);
                    // MON layout: gateway at 3-5; skipped 6-11; glue id in decimal at 12-14; flag
                    // byte in hex at 15-16; value in hex at 17-18.
                    cboGlueID.SelectedIndex = Int32.Parse(sData.Substring(12, 3)) - 1;
                    int nFlags = Int32.Parse(sData.Substring(15, 2), System.Globalization.NumberStyles.HexNumber);
                    CmdRoot oRoot = GetRoot((byte)nFlags);
                    // Flag bytes that GetRoot does not map, such as 0x87, give null and stop here,
                    // leaving the flag and command controls as they were.
                    if (oRoot == null || oRoot.GetIndex() < 0) {
                        return;
                    }
                    cboFlags.SelectedIndex = oRoot.GetIndex();
                    // SetValue turns the stored hex value into the number shown. numARC takes it
                    // for the ARC item (index 1); otherwise it is a cboCommands index.
                    int nCommand = oRoot.SetValue(Byte.Parse(sData.Substring(17, 2), System.Globalization.NumberStyles.HexNumber));
                    
                    if (cboFlags.SelectedIndex == 1) {
                        numARC.Value = nCommand;
                    } else {
                        cboCommands.SelectedIndex = nCommand;
                    }
                }
                //
                // GLUE - Gwy
                // 
                if (sType == "GWY") {
                    gbCommand.Enabled = false;
                    gbGlue.Enabled = true;
                    gbGlueTarget.Enabled = true;
                    gbPage.Enabled = false;
                    rbUDP.Checked = false;
                    rbPage.Checked = false;
                    cboPage.Enabled = false;
                    rbMON.Checked = false;
                    // rbGwy sits outside gbEntry, so checking it does not clear the other three
                    // radio buttons. They are cleared by hand here, just as the other branches
                    // clear rbGwy.
                    rbGwy.Checked = true;

                    cboGateway.Text = sData.Substring(3, 3);
                    // GWY layout: gateway at 3-5, hex flag byte at 6-7, hex value at 8-9. Unlike
                    // MON, the value always goes to cboCommands.
                    int nFlags = Int32.Parse(sData.Substring(6, 2), System.Globalization.NumberStyles.HexNumber);
                    CmdRoot oRoot = GetRoot((byte)nFlags);
                    if (oRoot == null || oRoot.GetIndex() < 0) {
                        return;
                    }
                    cboFlags.SelectedIndex = oRoot.GetIndex();
                    int nCommand = oRoot.SetValue(Byte.Parse(sData.Substring(8, 2), System.Globalization.NumberStyles.HexNumber));
                    cboCommands.SelectedIndex = nCommand;
                }
            } catch(Exception)
            {
            }
        }
        //
        // then extract all details and create a new data string
        //
        public String Extract()
        {
            // Returned empty when none of the four radio buttons is checked.
            String sData = String.Empty;
            //
            // DALI
            //
            if (rbUDP.Checked)
            {
                // rbUDP is tested first, so if rbGwy is also checked the CMD form wins.
                sData = "CMD";
                sData += cboGateway.Text;
                sData += "014014";
                // Loop is written as its index (00-02), and address type and flag index as single
                // digits, matching what Prime reads at offsets 12, 17 and 18.
                sData += cboLoop.SelectedIndex.ToString("00");
                sData += cboAddr.Text;
                sData += cboAddrType.SelectedIndex.ToString("0");
                sData += cboFlags.SelectedIndex.ToString("0");
                if (cboFlags.SelectedIndex == 0)
                {
                    sData += GetCommand().ToString("000");
                }
                else 
                {
                    // numARC (0-255) is padded to three digits, e.g. 5 gives 005.
                    sData += numARC.Value.ToString().PadLeft(3, '0');
                }
            }
            //
            // PAGE
            //
            else if (rbPage.Checked)
            {
                sData = "PGE";
                sData += cboPage.Text;
            }
            //
            // GROUP
            //
            else if (rbMON.Checked)
            {
                // The flag byte comes from the item text, not its index: "88:GUARD" is 0x88 = 136.
                // GetRoot has a case for every listed item, so oRoot is not null for them.
                int nFlags = Int32.Parse(cboFlags.Text.Substring(0, 2), System.Globalization.NumberStyles.HexNumber);
                CmdRoot oRoot = GetRoot((byte)nFlags);
                oRoot.SetCombo(cboCommands);
                sData = "MON";
                sData += cboGateway.Text;
                sData += "015007";
                // Example: gateway 001, Loop A:05, 81:ARC and numARC 200 give MON00101500700581C8.
                Int32 nGlueID = cboGlueID.SelectedIndex + 1;
                sData += nGlueID.ToString("000");
                sData += nFlags.ToString("X2");
                int nValue = 0;
                // 129 is 0x81, the ARC item, whose value comes from numARC; for other flags the
                // root object derives the byte.
                if (nFlags == 129)
                {
                    nValue = (int)numARC.Value;
                }
                else
                {
                    nValue = oRoot.Extract();
                }
                sData += nValue.ToString("X2");                
            }
            //
            // GATEWAY
            //
            else if (rbGwy.Checked)
            {
                int nFlags = Int32.Parse(cboFlags.Text.Substring(0, 2), System.Globalization.NumberStyles.HexNumber);
                CmdRoot oRoot = GetRoot((byte)nFlags);
                oRoot.SetCombo(cboCommands);
                sData = "GWY";
                sData += cboGateway.Text;
                // The root object supplies the rest of the record; Prime reads it back as a hex
                // flag byte followed by a hex value.
                sData += oRoot.ExtractString();
            }
            return sData;
        }
        private int GetCommand()
        {
            int nCmd = cboCommands.SelectedIndex;
            // Indexes 0-6 (Off to Min) are stored as is. The 16 scene entries at 7-22 shift by 9
            // to codes 16-31, so Scene 00 is 16.
            if (nCmd > 6)
            {
                nCmd += 9;
            }
            return(nCmd);
        }
        private void SetCommand(int nCmd)
        {
            // Inverse of GetCommand: codes 0-6 select the same index, and 16-31 select 7-22.
            if (nCmd < 7)
            {
                cboCommands.SelectedIndex = nCmd;
            } else {
                cboCommands.SelectedIndex = nCmd - 9;
            }
        }
        private void rbUDP_CheckedChanged(object sender, EventArgs e)
        {
            // Acts only when the button becomes checked. The DALI form enables the address and
            // command boxes but not the page box or the group target.
            if (rbUDP.Checked)
            {
                gbPage.Enabled = false;
                cboPage.Enabled = false;
                gbCommand.Enabled = true;
                gbGlueTarget.Enabled = false;
                gbGlue.Enabled = true;
            }
        }

        private void rbMON_CheckedChanged(object sender, EventArgs e)
        {
            if (rbMON.Checked)
            {
                gbPage.Enabled = false;
                gbCommand.Enabled = false;
                gbGlueTarget.Enabled = true;
                gbGlue.Enabled = true;
                cboPage.Enabled = false;
            }
        }

        private void rbPage_CheckedChanged(object sender, EventArgs e)
        {
            // Wired to rbPage.Click, not CheckedChanged, so it runs when the user clicks but not
            // when Prime sets Checked.
            if (rbPage.Checked)
            {
                gbPage.Enabled = true;
                cboPage.Enabled = true;
                gbCommand.Enabled = false;
                gbGlue.Enabled = false;
                gbGlueTarget.Enabled = false;
            }
        }

        private void rbGwy_CheckedChanged(object sender, EventArgs e)
        {
            // Enables the same boxes as the Group form. rbGwy starts hidden and disabled, so in
            // this code only Prime checks it.
            if (rbGwy.Checked)
            {
                gbPage.Enabled = false;
                gbCommand.Enabled = false;
                gbGlueTarget.Enabled = true;
                gbGlue.Enabled = true;
                cboPage.Enabled = false;
            }
        }
        //
        // show either the value entry or the command list
        // 
        private void SetValues(int Type) 
        {
            // Type 0 shows the command list; any other value shows numARC, which the change
            // handler requests only for flag 129.
            if(Type == 0) {
                numARC.Visible = false;
                cboCommands.Visible = true;
            } else {
                numARC.Visible = true;
                cboCommands.Visible = false;
            }
        }

        private void cboFlags_Click(object sender, EventArgs e)
        {                
        }
        private CmdRoot GetRoot(byte Flags)
        {
            // Each call builds a fresh object and points it at cboFlags via SetCombo. 135 and any
            // flag without a case give null; 137 has a case, though no cboFlags item carries it.
            CmdRoot oRoot = null;
            switch(Flags) {
                case 128: { oRoot = new DaliCmd(); break; }
                case 129: { oRoot = new DaliArc(); break; }
                case 130: { oRoot = new Sequences(); break; }
                case 131: { oRoot = new SeqStep(); break; }
                case 132: { oRoot = new Emergency(); break; }
                case 133: { oRoot = new DaliLists(); break; }
                case 134: { oRoot = new Profiles(); break; }
                case 137: { oRoot = new CancelOverride(); break; }
                case 136: { oRoot = new Guard(); break; }
                case 1: { oRoot = new DaliTimers(); break; }
                case 135: { break; }
            }
            if (oRoot != null) {
                oRoot.SetCombo(cboFlags);
            }
            return (oRoot);
        }
        private void cboFlags_SelectedIndexChanged(object sender, EventArgs e)
        {
            CmdRoot oRoot = null;
            // Parses the two-digit hex prefix of the selected item, so every item must keep the
            // "XX:" form.
            m_Flags = Byte.Parse(cboFlags.Text.Substring(0, 2), System.Globalization.NumberStyles.HexNumber);
            
            oRoot = GetRoot(m_Flags);
            if (m_Flags == 129) {
                SetValues(1);
            } else {
                SetValues(0);
            }
            if (oRoot != null) {
                oRoot.PrimeCBO(cboCommands);
            }
        }
    }
}
