namespace DaliUtils
{
    /// <summary>
    /// Texts for the answers of DALI ballasts: the status byte of QUERY STATUS, and the emergency
    /// bytes of device type 1 (self-contained emergency lighting). A text names each set bit, in
    /// bit order, joined by commas; faults read "failure" or "error", which frmMain looks for.
    /// </summary>
    public class modDALI
    {
        /// <summary>
        /// The test a run makes. The numbers are stored in Tests.TestType and given on the command
        /// line, so the order stays.
        /// </summary>
        public enum EMTestType
        {
            TEST_STATUS,
            TEST_DURATION,
            TEST_FUNCTION,
            TEST_OPEN,
            TEST_NONE
        }

        private const byte FUNCTION_BITS = 16 | 64;        // Function test delay exceeded, failed.
        private const byte DURATION_BITS = 2 | 32 | 128;   // Battery duration, delay exceeded, failed.
        private const byte DELAY_BITS = 16 | 32;

        private static readonly string[] m_Status = { "Ballast failure", "Lamp failure", "Lamp on",
            "Limit error", "Fade running", "Reset state", "Missing short address", "Power failure" };
        private static readonly string[] m_EmgMode = { "Rest mode", "Normal mode", "Emergency mode",
            "Extended emergency mode", "Function test in progress", "Duration test in progress",
            "Hardwired inhibit", "Hardwired switch on" };
        private static readonly string[] m_EmgStatus = { "Inhibit mode", "Function test done",
            "Duration test done", "Battery charged", "Function test pending", "Duration test pending",
            "Identification active", "Physically selected" };
        private static readonly string[] m_EmgFailure = { "Circuit failure", "Battery duration failure",
            "Battery failure", "Emergency lamp failure", "Function test delay exceeded",
            "Duration test delay exceeded", "Function test failure", "Duration test failure" };

        /// <summary>
        /// Never empty: a clear lamp bit reads "Lamp off".
        /// </summary>
        public string StatusText(byte Status)
        {
            string sText = BitsText(Status, 0xFF, m_Status);
            if ((Status & 4) == 0)
            {
                sText = (sText.Length > 0) ? sText + ",Lamp off" : "Lamp off";
            }
            return sText;
        }

        public string EmgModeText(byte Mode)
        {
            return BitsText(Mode, 0xFF, m_EmgMode);
        }

        public string EmergencyStatusText(byte Status)
        {
            return BitsText(Status, 0xFF, m_EmgStatus);
        }

        /// <summary>
        /// Only the bits of the test in Mode are named. Before the test completes only its delay
        /// is reported; once it completes every fault, less the delay already reported (Fail).
        /// </summary>
        public string EmgFailureStatusText(byte Status, EMTestType Mode, bool Fail, bool Completed)
        {
            byte nMask = 0xFF;
            if (Mode == EMTestType.TEST_FUNCTION)
            {
                nMask = unchecked((byte)~DURATION_BITS);
            }
            else if (Mode == EMTestType.TEST_DURATION)
            {
                nMask = unchecked((byte)~FUNCTION_BITS);
            }
            if (!Completed)
            {
                nMask &= DELAY_BITS;
            }
            else if (Fail)
            {
                nMask &= unchecked((byte)~DELAY_BITS);
            }
            return BitsText(Status, nMask, m_EmgFailure);
        }

        /// <summary>
        /// The duration test result of device type 1 counts in steps of 2 minutes; other values
        /// read as numbers.
        /// </summary>
        public string ExtendedCmdValueText(byte DeviceType, byte Cmd, byte Value)
        {
            if (DeviceType == 1 && Cmd == 0xF3)
            {
                return (Value * 2).ToString() + " min";
            }
            return Value.ToString();
        }

        private static string BitsText(byte Value, byte Mask, string[] Texts)
        {
            string sText = string.Empty;
            for (int i = 0; i < 8; i++)
            {
                if ((Value & Mask & (1 << i)) != 0)
                {
                    sText += (sText.Length > 0 ? "," : string.Empty) + Texts[i];
                }
            }
            return sText;
        }
    }
}
