// The configuration protocol of the DALI controller stand-in (see Program.cs), on UDP port 1235.
// Frames are "$" + panel (3 digits, 000 = every panel) + command (3) + payload length (3) +
// payload + "00*". Commands: 502 search (payload: filter 00 all / 01 in alarm / 02 without alarm,
// then the level in hex, FF = any level), answered with the controller's details; 501 update
// (payload: the details, picked out by MAC); 001 mode (payload 001 + 0/1 stop/run) and trace
// (003 + 0/1); 014 loop test (MAC, then 00 all off / 01 loop A on / 02 loop B on).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace DaliController
{
    class UdpConfig
    {
        public const int Port = 1235;

        private readonly Site m_Site;
        private readonly IPAddress m_Broadcast;
        private Socket m_BroadcastSocket;
        // Each controller listens and answers at its own address.
        private readonly Dictionary<Controller, Socket> m_Sockets = new Dictionary<Controller, Socket>();

        public UdpConfig(Site site, IPAddress broadcast)
        {
            m_Site = site;
            m_Broadcast = broadcast;
        }

        public void Run()
        {
            m_BroadcastSocket = Bind(m_Broadcast);
            lock (m_Site)
            {
                foreach (Controller c in m_Site.Controllers)
                {
                    m_Sockets[c] = Bind(c.IP);
                }
            }
            Console.WriteLine("Listening on UDP port {0} at {1} and {2} controller addresses", Port, m_Broadcast, m_Sockets.Count);
            byte[] buffer = new byte[2048];
            while (true)
            {
                List<Socket> ready = new List<Socket>(m_Sockets.Values);
                ready.Add(m_BroadcastSocket);
                Socket.Select(ready, null, null, -1);
                foreach (Socket s in ready)
                {
                    EndPoint from = new IPEndPoint(IPAddress.Any, 0);
                    int n = s.ReceiveFrom(buffer, ref from);
                    string frame = Encoding.ASCII.GetString(buffer, 0, n);
                    Console.WriteLine("From {0}: {1}", from, frame);
                    lock (m_Site)
                    {
                        List<Controller> targets = new List<Controller>();
                        foreach (KeyValuePair<Controller, Socket> pair in m_Sockets)
                        {
                            if (s == m_BroadcastSocket || s == pair.Value)
                            {
                                targets.Add(pair.Key);
                            }
                        }
                        Handle(frame, targets, ((IPEndPoint)from).Address);
                    }
                }
            }
        }

        private static Socket Bind(IPAddress address)
        {
            Socket s = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp);
            // Mono shares UDP ports by default: a second stand-in must fail, not split the traffic.
            s.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, false);
            s.Bind(new IPEndPoint(address, Port));
            return s;
        }

        /// <summary>
        /// Applies one frame to the controllers it reached.
        /// </summary>
        private void Handle(string frame, List<Controller> targets, IPAddress sender)
        {
            if (frame.Length < 13 || frame[0] != '$')
            {
                return;
            }
            int panel = int.Parse(frame.Substring(1, 3));
            string command = frame.Substring(4, 3);
            string payload = frame.Substring(10);
            foreach (Controller c in targets)
            {
                switch (command)
                {
                    case "502":
                        if (Matches(c, payload.Substring(0, 2), int.Parse(payload.Substring(2, 2), NumberStyles.HexNumber)))
                        {
                            byte[] reply = Encoding.ASCII.GetBytes(WhoAreYou(c));
                            m_Sockets[c].SendTo(reply, new IPEndPoint(sender, Port));
                        }
                        break;
                    case "501":
                        if (payload.Substring(0, 12).ToUpper() == c.Mac)
                        {
                            Update(c, payload);
                        }
                        break;
                    case "001":
                        if (panel == 0 || panel == c.PanelID)
                        {
                            byte bit = payload.Substring(0, 3) == "001" ? Controller.ModeRun : Controller.ModeTrace;
                            c.Mode = payload[3] == '1' ? (byte)(c.Mode | bit) : (byte)(c.Mode & ~bit);
                            Console.WriteLine("Panel {0}: mode/trace {1:X2}", c.PanelID, c.Mode);
                        }
                        break;
                    case "014":
                        if (payload.Substring(0, 12).ToUpper() == c.Mac)
                        {
                            string loop = payload.Substring(12, 2);
                            c.Loops[0].On = loop == "01" || (loop != "00" && c.Loops[0].On);
                            c.Loops[1].On = loop == "02" || (loop != "00" && c.Loops[1].On);
                            Console.WriteLine("Panel {0}: loop A {1}, loop B {2}", c.PanelID, c.Loops[0].On ? "on" : "off", c.Loops[1].On ? "on" : "off");
                        }
                        break;
                }
            }
        }

        private static bool Matches(Controller c, string filter, int level)
        {
            if (level != 0xFF && level != c.Level)
            {
                return false;
            }
            return filter == "00" || (filter == "01" && c.Faults > 0) || (filter == "02" && c.Faults == 0);
        }

        /// <summary>
        /// The reply to a search: MAC, IP, mask, port, panel ID, model, description, location,
        /// site code, loop heads, faults, mode/trace, version, level + 20, UDP control byte,
        /// gateway, ECD delay, data target, NV delay. Ports and panel IDs go low byte first.
        /// </summary>
        private static string WhoAreYou(Controller c)
        {
            string data = "00" + c.Mac + Hex(c.IP) + Hex(c.Mask) + LowFirst(c.Port) + LowFirst(c.PanelID) +
                Text(c.Model, 3) + Text(c.Description, 30) + Text(c.Location, 10) + Text(c.SiteCode, 10) +
                Text(c.Loops[0].Head, 10) + Text(c.Loops[1].Head, 10) + Math.Min(c.Faults, 999).ToString("000") +
                c.Mode.ToString("X2") + c.Version.ToString("0000") + (c.Level + 20).ToString("X2") +
                c.UdpControl.ToString("X2") + Hex(c.Gateway) + c.EcdDelay.ToString("X2") + Hex(c.DataTarget) +
                c.NVDelay.ToString("X2");
            return "$" + c.PanelID.ToString("000") + "502" + data.Length.ToString("000") + data + "00*";
        }

        /// <summary>
        /// Takes the details of a 501 frame, laid out as a search reply without the model and
        /// with the mode/trace byte, level, UDP control byte and what follows after the loop heads.
        /// </summary>
        private void Update(Controller c, string p)
        {
            IPAddress oldIP = c.IP;
            c.IP = FromHex(p.Substring(12, 8));
            c.Mask = FromHex(p.Substring(20, 8));
            c.Port = Hex(p.Substring(30, 2) + p.Substring(28, 2));
            c.PanelID = Hex(p.Substring(34, 2) + p.Substring(32, 2));
            c.Description = p.Substring(36, 30).Trim();
            c.Location = p.Substring(66, 10).Trim();
            c.SiteCode = p.Substring(76, 10).Trim();
            c.Loops[0].Head = p.Substring(86, 10).Trim();
            c.Loops[1].Head = p.Substring(96, 10).Trim();
            c.Mode = (byte)Hex(p.Substring(106, 2));
            c.Level = Hex(p.Substring(108, 2)) - 20;
            c.UdpControl = (byte)Hex(p.Substring(110, 2));
            c.Gateway = FromHex(p.Substring(112, 8));
            c.EcdDelay = (byte)Hex(p.Substring(120, 2));
            c.DataTarget = FromHex(p.Substring(122, 8));
            c.NVDelay = (byte)Hex(p.Substring(130, 2));
            Console.WriteLine("Panel {0} ({1}) updated: {2}, {3}", c.PanelID, c.IP, c.Description, c.Location);
            if (!c.IP.Equals(oldIP))
            {
                m_Sockets[c].Close();
                m_Sockets.Remove(c);
                try
                {
                    m_Sockets[c] = Bind(c.IP);
                }
                catch (SocketException exc)
                {
                    // An address outside the namespace's network: the controller is out of reach.
                    Console.WriteLine("Panel {0} can't take {1}: {2}", c.PanelID, c.IP, exc.Message);
                }
            }
        }

        private static string Text(string s, int width)
        {
            return (s ?? string.Empty).PadRight(width).Substring(0, width);
        }

        private static string Hex(IPAddress ip)
        {
            return BitConverter.ToString(ip.GetAddressBytes()).Replace("-", string.Empty);
        }

        private static int Hex(string s)
        {
            return int.Parse(s, NumberStyles.HexNumber);
        }

        private static string LowFirst(int value)
        {
            string hex = value.ToString("X4");
            return hex.Substring(2, 2) + hex.Substring(0, 2);
        }

        private static IPAddress FromHex(string s)
        {
            return new IPAddress(new byte[] { (byte)Hex(s.Substring(0, 2)), (byte)Hex(s.Substring(2, 2)), (byte)Hex(s.Substring(4, 2)), (byte)Hex(s.Substring(6, 2)) });
        }
    }
}
