/*
 * Holds a fixed table of 1000 controllers, all created when the table is built, and indexes it
 * directly by controller or panel number. The in-progress methods pass through to the
 * loop-and-point overloads of the controller, and each of those reaches the device inside that
 * controller's loop.
 */
using System.Windows.Forms;

namespace Controllers
{
    class DaliHome
    {
        /// <summary>
        /// Only numbers 0 to 999 select a controller, and every slot holds an object from the
        /// start.
        /// </summary>
        private DaliController[] m_Controllers = new DaliController[1000];
        public int m_CurrentController;

        public DaliHome()
        {
            for (int i = 0; i < 1000; ++i)
            {
                m_Controllers[i] = new DaliController();
            }
        }
        public void Prime(int PanelID, string Database, string IP, byte Loop, byte ID, string Code, string DeviceType,
            string Description, string Location, byte Status, string StatusTime, ListViewItem Item)
        {
        }

        public DaliController GetController(int ID)
        {
            return m_Controllers[ID];
        }

        public DaliLoop GetLoop(int PanelID, byte Loop)
        {
            // PanelID selects the controller, and Loop must be 0 or 1 within it.
            return m_Controllers[PanelID].GetLoop(Loop);
        }


        public void SetInProgress(int Controller, int Loop, int Device, bool State)
        {
            // Device is cast to byte before use, and only 0 to 63 address a slot within the chosen
            // loop.
            m_Controllers[Controller].SetInProgress(Loop, (byte)Device, State);
        }

        public bool GetInProgress(int Controller, int Loop, int Device)
        {
            return m_Controllers[Controller].GetInProgress(Loop, (byte)Device);
        }
    }
}
