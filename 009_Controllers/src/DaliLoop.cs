/*
 * Holds the 64 device slots of one loop, which the constructor creates up front. Prime fills one
 * slot in place, and Devices returns the same array, so the controller's flag methods change these
 * same objects.
 */
using System.Windows.Forms;

namespace Controllers
{
    class DaliLoop
    {
        /// <summary>
        /// The 64 slots match the point split at 64 in DaliController.
        /// </summary>
        DaliDevice[] m_Device = new DaliDevice[64];

        public string m_Description;
        public int m_CurrentDevice;

        public DaliLoop()
        {
            for (int i = 0; i < 64; ++i)
            {
                m_Device[i] = new DaliDevice();
            }
        }

        public DaliDevice GetNext()
        {
            return null;
        }

        public void Prime(byte ID, string Code, string DeviceType, string Description, string Location, byte Status, string StatusTime, ListViewItem Item)
        {
            // This updates the existing object instead of replacing it, so references to it held
            // elsewhere stay valid. ID must be between 0 and 63.
            m_Device[ID].Prime(Code, DeviceType, Description, Location, Status, StatusTime, Item);
        }

        public DaliDevice GetDevice(byte ID)
        {
            return m_Device[ID];
        }

        public DaliDevice[] Devices
        {
            get { return m_Device; }
        }
    }
}
