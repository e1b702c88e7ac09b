/*
 * Keeps the state of one controller, which has two loops of 64 devices each. A device is reached
 * either by loop and point, or by one flat point number from 0 to 127, where 64 to 127 map onto
 * loop 1. The constructor fills both loops, so every lookup finds an object. The other members
 * store identifiers, database names and address text for the controller and do no checking.
 */
using System.Windows.Forms;

namespace Controllers
{
    class DaliController
    {
        /// <summary>
        /// The length of 2 matches the LoopID setter and the split at 64 in the flat-point
        /// overloads.
        /// </summary>
        private DaliLoop[] m_Loop = new DaliLoop[2];
        private int m_SiteCode;
        private int m_ControllerID;
        private int m_LoopID;
        private string m_DB;
        // Empty, not null, until a network or a test sets it: the poll compares it as text.
        private string m_IP = string.Empty;
        private string m_DataBase;
        private int m_Level;
 
        public DaliLoop[] Dali
        {
            get { return m_Loop; }
        }

        public int SiteCode
        {
            get { return m_SiteCode; }
            set { m_SiteCode = value; }
        }

        public int LoopID
        {
            get { return m_LoopID; }
            // Values of 2 and above are stored as 0, so 1 stays 1 while 2 or 7 become 0.
            set { m_LoopID = ((value < 2) ? value : 0); }
        }
  

        public int ControllerID
        {
            get { return m_ControllerID; }
            set { m_ControllerID = value; }
        }

        public int Level
        {
            get { return m_Level; }
            set { m_Level = value; }
        }
  
        public string DB
        {
            get { return m_DB; }
            set { m_DB = value; }
        }

        public string IPAddress
        {
            get { return m_IP; }
            set { m_IP = value; }
        }

        public string Database
        {
            get { return m_DataBase; }
            set { m_DataBase = value; }
        }

        public DaliController()
        {
            for (int i = 0; i < 2; ++i)
            {
                m_Loop[i] = new DaliLoop();
            }
        }

        public DaliLoop GetLoop(byte Loop)
        {
            // Only 0 or 1 selects a loop here, because the array has two elements.
            return m_Loop[Loop];
        }


        public void SetInProgress(int Loop, byte Point, bool State)
        {
            // The flag is written onto the device object that the loop holds, so anyone holding
            // that DaliDevice sees the change.
            m_Loop[Loop].Devices[Point].m_InProgress = State;
        }

        public void SetInProgress(byte Point, bool State)
        {
            int Loop;
            // This maps a flat point onto a loop: for example, Point 70 becomes loop 1, device 6,
            // while Point 63 stays at loop 0, device 63.
            if (Point > 63)
            {
                Loop = 1;
                Point -= 64;
            }
            else
                Loop = 0;
            m_Loop[Loop].Devices[Point].m_InProgress = State;
        }

        public bool GetInProgress(int Loop, byte Point)
        {
            return m_Loop[Loop].Devices[Point].m_InProgress;
        }

        public bool GetInProgress(byte Point)
        {
            int Loop;

            // This uses the same split as the flat SetInProgress, so a flat read finds the flag
            // that a flat write set.
            if (Point > 63)
            {
                Loop = 1;
                Point -= 64;
            }
            else
                Loop = 0;
            return m_Loop[Loop].Devices[Point].m_InProgress;
        }
    }
}
