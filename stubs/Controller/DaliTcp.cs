// The DALI side of the controller stand-in (see Program.cs): the TCP link of 009's DaliSocket,
// whose wire format is described at the top of 009_Controllers/src/DaliSocket.cs. Each controller
// listens at its own IP address and port; its two loops' ballasts answer from their state.
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace DaliController
{
    class DaliTcp
    {
        private const byte QueryDeviceType = 0x99, EnableDeviceType = 0xC1;
        private const byte StartFunctionTest = 0xE3, StartDurationTest = 0xE4, StopTest = 0xE5;
        private const byte ResetFunctionFlag = 0xE6, ResetDurationFlag = 0xE7, QueryDurationResult = 0xF3;
        private const byte QueryFailureStatus = 0xFC, QueryEmergencyStatus = 0xFD, QueryEmergencyMode = 0xFA;
        // Reply status bits, and errors.
        private const byte Answered = 1, Sent = 2, NoSuchLoop = 1, UnknownKind = 2;

        private readonly Site m_Site;

        public DaliTcp(Site site)
        {
            m_Site = site;
        }

        /// <summary>
        /// Listens for every controller of the site, and serves each link on its own thread.
        /// </summary>
        public void Run()
        {
            foreach (Controller c in m_Site.Controllers)
            {
                TcpListener listener = new TcpListener(c.IP, c.Port);
                listener.Start();
                Controller controller = c;
                new Thread(() => Accept(listener, controller)) { IsBackground = true }.Start();
                Console.WriteLine("Panel {0}: listening on TCP {1}:{2}", c.PanelID, c.IP, c.Port);
            }
            Thread.Sleep(Timeout.Infinite);
        }

        private void Accept(TcpListener listener, Controller c)
        {
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                new Thread(() => Serve(client, c)) { IsBackground = true }.Start();
            }
        }

        /// <summary>
        /// Answers the requests of one link until it closes or sends what isn't a request.
        /// </summary>
        private void Serve(TcpClient client, Controller c)
        {
            using (client)
            using (NetworkStream stream = client.GetStream())
            {
                byte[] request = new byte[6];
                while (Read(stream, request, 0, 1))
                {
                    byte[] reply;
                    if (request[0] == 'D' && Read(stream, request, 1, 5))
                    {
                        lock (m_Site)
                        {
                            reply = Frame(c, request[1], request[2], request[3], request[5]);
                        }
                    }
                    else if (request[0] == 'P' && Read(stream, request, 1, 1))
                    {
                        lock (m_Site)
                        {
                            reply = Encoding.ASCII.GetBytes(Bank(c, request[1]));
                        }
                    }
                    else
                    {
                        return;
                    }
                    stream.Write(reply, 0, reply.Length);
                }
            }
        }

        private static bool Read(NetworkStream stream, byte[] buffer, int offset, int count)
        {
            try
            {
                while (count > 0)
                {
                    int n = stream.Read(buffer, offset, count);
                    if (n == 0)
                    {
                        return false;
                    }
                    offset += n;
                    count -= n;
                }
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// A DALI frame on a loop: the reply's status, answer and error.
        /// </summary>
        private static byte[] Frame(Controller c, byte loop, byte kind, byte addr, byte data)
        {
            if (loop > 1)
            {
                return new byte[] { 0, 0, NoSuchLoop };
            }
            DaliLoop l = c.Loops[loop];
            int enabled = l.EnabledType;
            l.EnabledType = -1;
            if (kind == 3)
            {
                if (addr == EnableDeviceType)
                {
                    l.EnabledType = data;
                }
                return new byte[] { Sent, 0, 0 };
            }
            if (kind != 2)
            {
                return new byte[] { 0, 0, UnknownKind };
            }
            Ballast b = addr < 64 ? l.Ballasts[addr] : null;
            int answer = b == null ? -1 : Command(b, data, enabled == b.DeviceType);
            Console.WriteLine("Panel {0} loop {1} addr {2}: {3:X2} -> {4}", c.PanelID, loop, addr, data, answer < 0 ? "-" : answer.ToString("X2"));
            return answer < 0 ? new byte[] { Sent, 0, 0 } : new byte[] { Sent | Answered, (byte)answer, 0 };
        }

        /// <summary>
        /// Applies a command to a ballast; returns its answer, or -1 for none. The emergency
        /// commands of device type 1 count only right after ENABLE DEVICE TYPE 1.
        /// </summary>
        private static int Command(Ballast b, byte cmd, bool enabled)
        {
            if (cmd == QueryDeviceType)
            {
                return b.DeviceType;
            }
            if (!enabled || b.DeviceType != 1)
            {
                return -1;
            }
            b.Update();
            switch (cmd)
            {
                case QueryEmergencyMode:
                    return b.EmergencyMode;
                case QueryEmergencyStatus:
                    return b.EmergencyStatus;
                case QueryFailureStatus:
                    return b.FailureStatus;
                case QueryDurationResult:
                    return b.DurationResult;
                case StartFunctionTest:
                    b.StartTest(Ballast.FunctionRunning);
                    break;
                case StartDurationTest:
                    b.StartTest(Ballast.DurationRunning);
                    break;
                case StopTest:
                    b.StopTest();
                    break;
                case ResetFunctionFlag:
                    b.EmergencyStatus &= unchecked((byte)~Ballast.FunctionDone);
                    break;
                case ResetDurationFlag:
                    b.EmergencyStatus &= unchecked((byte)~Ballast.DurationDone);
                    break;
            }
            return -1;
        }

        /// <summary>
        /// Bank 1 to 8: the count (96, or 0 for no such bank) and 16 records "AASSCC", address,
        /// status and comms flags (2: no ballast at the address).
        /// </summary>
        private static string Bank(Controller c, byte bank)
        {
            if (bank < 1 || bank > 8)
            {
                return "\0";
            }
            StringBuilder records = new StringBuilder("\x60");
            for (int i = (bank - 1) * 16; i < bank * 16; i++)
            {
                Ballast b = c.Loops[i / 64].Ballasts[i % 64];
                if (b != null)
                {
                    b.Update();
                }
                records.AppendFormat("{0:X2}{1:X2}{2:X2}", i % 64, b == null ? 0 : b.Status, b == null ? 2 : 0);
            }
            return records.ToString();
        }
    }
}
