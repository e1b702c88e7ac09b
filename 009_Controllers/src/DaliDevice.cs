/*
 * Holds the record for one device: its text details, its numeric status, its flags and the list
 * row that shows it. The text fields start empty rather than null. Prime fills them all in one
 * call, marks the device as in use, clears the in-progress flag and returns the same object.
 */
using System.Windows.Forms;

namespace Controllers
{
    class DaliDevice
    {
        //--------------------------------------------------------------
        public string m_Code = string.Empty;
        public string m_DeviceType = string.Empty;
        public string m_Description = string.Empty;
        public string m_Location = string.Empty;
        public string m_Status = string.Empty;
        public string m_StatusTime = string.Empty;
        //--------------------------------------------------------------
        public byte m_StatusByte;
        public bool m_Error;
        public bool m_InUse;
        public bool m_InProgress;
        /// <summary>
        /// This is a reference to the row the caller passed in, so editing it changes that row.
        /// </summary>
        public ListViewItem m_Item;

        public DaliDevice Prime(string Code, string DeviceType, string Description, string Location, byte Status, string StatusTime, ListViewItem Item)
        {
            m_Code = Code;
            m_DeviceType = DeviceType;
            m_Description = Description;
            m_Location = Location;
            m_StatusByte = Status;
            m_StatusTime = StatusTime;
            m_Item = Item;

            // Calling Prime again clears any pending in-progress flag.
            m_InUse = true;
            m_InProgress = false;
            return this;
        }
    }
}
