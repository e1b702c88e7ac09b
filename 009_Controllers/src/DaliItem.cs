using System.Globalization;

namespace Controllers
{
    /// <summary>
    /// One ballast as the controller's bank read gives it (see DaliSkt.DaliSocket.ReadPoints).
    /// Controller is false when its bank could not be read.
    /// </summary>
    class DaliItem
    {
        public bool Controller;
        public byte Status;
        public byte Com;

        /// <summary>
        /// Takes a record of 6 hex characters "AASSCC": address, status byte, comms flags.
        /// </summary>
        public void Prime(string Record)
        {
            Status = byte.Parse(Record.Substring(2, 2), NumberStyles.HexNumber);
            Com = byte.Parse(Record.Substring(4, 2), NumberStyles.HexNumber);
        }
    }
}
