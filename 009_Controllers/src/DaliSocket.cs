using System;
using System.Net.Sockets;
using System.Text;

namespace DaliSkt
{
    /// <summary>
    /// The link to one DALI controller (two DALI loops) over TCP, one request and one reply at a
    /// time.
    ///
    /// Wire format. The controller listens on TCP port 1001, or on the port after a colon in
    /// IPAddress ("192.168.0.10:1001"). Every value is one byte.
    ///
    /// DALI frame, request of 6 bytes: 'D' (0x44), loop (0 or 1), kind, addr, flag (0 or 1), data.
    ///   kind 2: a forward frame to the short address addr (0 to 63) of the loop, command data.
    ///   kind 3: a special command: addr is the command (0xC1 ENABLE DEVICE TYPE), data its value.
    ///   flag 1: the controller sends the frame twice, as DALI configuration commands need.
    /// Reply of 3 bytes: status, answer, error.
    ///   status bit 0: a backward frame (the answer) was received, and answer holds it.
    ///   status bit 1: the forward frame was sent on the loop.
    ///   error: 0 none, 1 no such loop, 2 unknown kind, 3 bus fault.
    ///
    /// Bank read, request of 2 bytes: 'P' (0x50), bank (1 to 8).
    /// Reply: a count byte, 96 or 0 (the bank can't be read), then that many ASCII characters.
    ///   Bank n covers the ballasts 16(n-1) to 16(n-1)+15, counting loop 0's addresses 0 to 63 and
    ///   then loop 1's. Each ballast is a record of 6 characters "AASSCC" in upper-case hex: AA its
    ///   short address on its loop, SS its DALI status byte (the answer to QUERY STATUS), CC its
    ///   comms flags (bit 0 no answer at the controller's last poll, bit 1 status unknown, as for
    ///   an address with no ballast).
    ///
    /// A failed connect, send or read (no reply within two seconds) closes the link.
    /// </summary>
    public class DaliSocket
    {
        private const int DefaultPort = 1001;
        private const int TimeoutMs = 2000;
        private const int BankLength = 96;

        private TcpClient m_Client;
        private NetworkStream m_Stream;

        public string IPAddress { get; set; }

        public byte Loop { get; set; }

        public DaliSocket()
        {
            IPAddress = string.Empty;
        }

        public bool Open()
        {
            Close();
            try
            {
                string sHost = IPAddress;
                int nPort = DefaultPort;
                int nColon = sHost.LastIndexOf(':');
                if (nColon > 0)
                {
                    nPort = int.Parse(sHost.Substring(nColon + 1));
                    sHost = sHost.Substring(0, nColon);
                }
                TcpClient client = new TcpClient();
                IAsyncResult connect = client.BeginConnect(sHost, nPort, null, null);
                if (!connect.AsyncWaitHandle.WaitOne(TimeoutMs))
                {
                    client.Close();
                    return false;
                }
                client.EndConnect(connect);
                client.NoDelay = true;
                client.ReceiveTimeout = TimeoutMs;
                client.SendTimeout = TimeoutMs;
                m_Client = client;
                m_Stream = client.GetStream();
                return true;
            }
            catch (Exception)
            {
                Close();
                return false;
            }
        }

        public void Close()
        {
            if (m_Stream != null)
            {
                m_Stream.Close();
                m_Stream = null;
            }
            if (m_Client != null)
            {
                m_Client.Close();
                m_Client = null;
            }
        }

        public bool IsOpen()
        {
            return m_Client != null && m_Client.Connected;
        }

        /// <summary>
        /// Returns the length of the reply, 3, or 0 with a null reply when the link failed.
        /// </summary>
        public uint DaliSend(int kind, byte addr, bool flag, byte data, out byte[] reply)
        {
            byte[] answer = new byte[3];
            reply = null;
            if (!Exchange(new byte[] { (byte)'D', Loop, (byte)kind, addr, (byte)(flag ? 1 : 0), data }, answer))
            {
                return 0;
            }
            reply = answer;
            return (uint)answer.Length;
        }

        /// <summary>
        /// True when the controller sent the frame on the loop without error.
        /// </summary>
        public bool ValidateResult(byte[] reply)
        {
            return reply != null && reply.Length == 3 && (reply[0] & 2) == 2 && reply[2] == 0;
        }

        public bool ReadPoints(int bank, out string data)
        {
            byte[] count = new byte[1];
            data = string.Empty;
            if (!Exchange(new byte[] { (byte)'P', (byte)bank }, count) || count[0] != BankLength)
            {
                return false;
            }
            byte[] text = new byte[BankLength];
            if (!Receive(text))
            {
                return false;
            }
            data = Encoding.ASCII.GetString(text);
            return true;
        }

        private bool Exchange(byte[] request, byte[] reply)
        {
            if (!IsOpen())
            {
                return false;
            }
            try
            {
                m_Stream.Write(request, 0, request.Length);
            }
            catch (Exception)
            {
                Close();
                return false;
            }
            return Receive(reply);
        }

        private bool Receive(byte[] buffer)
        {
            try
            {
                int nRead = 0;
                while (nRead < buffer.Length)
                {
                    int n = m_Stream.Read(buffer, nRead, buffer.Length - nRead);
                    if (n == 0)
                    {
                        Close();
                        return false;
                    }
                    nRead += n;
                }
                return true;
            }
            catch (Exception)
            {
                Close();
                return false;
            }
        }
    }
}
