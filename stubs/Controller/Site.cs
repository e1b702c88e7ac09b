// State of the DALI controller stand-in (see Program.cs): the controllers, their loops and the
// emergency ballasts on them.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using Mono.Data.Sqlite;

namespace DaliController
{
    /// <summary>
    /// One ballast on a loop: device type 1 is a self-contained emergency ballast, whose function
    /// and duration tests run for a few seconds here. A failing one has lost its emergency lamp:
    /// its lamp failure shows in its status, and each test it runs fails.
    /// </summary>
    class Ballast
    {
        public const int FunctionSeconds = 2, DurationSeconds = 4;
        // Emergency mode (QUERY EMERGENCY MODE, 0xFA).
        public const byte NormalMode = 0x02, FunctionRunning = 0x10, DurationRunning = 0x20;
        // Emergency status (0xFD).
        public const byte FunctionDone = 0x02, DurationDone = 0x04, BatteryCharged = 0x08;
        // Failure status (0xFC).
        public const byte LampFailure = 0x08, FunctionFailed = 0x40, DurationFailed = 0x80;
        /// <summary>Minutes the battery lasts, as the duration test measures it.</summary>
        public const int RatedMinutes = 180;

        public byte DeviceType = 1;
        public bool Failing;
        public byte EmergencyStatus = BatteryCharged;
        public byte FailureStatus;
        /// <summary>The last duration test's result in steps of 2 minutes (0xF3).</summary>
        public byte DurationResult;
        /// <summary>The running test, FunctionRunning or DurationRunning, or 0.</summary>
        private byte m_Test;
        private DateTime m_TestEnd;

        public byte EmergencyMode
        {
            get { return m_Test != 0 ? m_Test : NormalMode; }
        }

        /// <summary>QUERY STATUS: lamp failure, and the lamp on while a test runs it.</summary>
        public byte Status
        {
            get { return (byte)(Failing ? 0x02 : (m_Test != 0 ? 0x04 : 0)); }
        }

        public void StartTest(byte test)
        {
            m_Test = test;
            m_TestEnd = DateTime.Now.AddSeconds(test == FunctionRunning ? FunctionSeconds : DurationSeconds);
        }

        public void StopTest()
        {
            m_Test = 0;
        }

        /// <summary>Completes a running test whose time is up, setting its done and failure flags.</summary>
        public void Update()
        {
            if (m_Test == 0 || DateTime.Now < m_TestEnd)
            {
                return;
            }
            byte failed = m_Test == FunctionRunning ? FunctionFailed : DurationFailed;
            EmergencyStatus |= m_Test == FunctionRunning ? FunctionDone : DurationDone;
            FailureStatus = (byte)(Failing ? FailureStatus | failed | LampFailure : FailureStatus & ~(failed | LampFailure));
            if (m_Test == DurationRunning)
            {
                DurationResult = (byte)(Failing ? 0 : RatedMinutes / 2);
            }
            m_Test = 0;
        }
    }

    /// <summary>
    /// One DALI loop of a controller.
    /// </summary>
    class DaliLoop
    {
        public string Head;
        /// <summary>Devices on the loop that report a fault.</summary>
        public int Faults;
        /// <summary>Lamps switched on by a loop test.</summary>
        public bool On;
        /// <summary>The ballasts by short address, null where there is none.</summary>
        public readonly Ballast[] Ballasts = new Ballast[64];
        /// <summary>The device type enabled by ENABLE DEVICE TYPE for the next command, or -1.</summary>
        public int EnabledType = -1;
    }

    /// <summary>
    /// One controller: its network settings, its details and its two loops (A and B).
    /// </summary>
    class Controller
    {
        public string Mac;
        public IPAddress IP;
        public IPAddress Mask = IPAddress.Parse("255.255.255.0");
        public IPAddress Gateway = IPAddress.Any;
        public IPAddress DataTarget = IPAddress.Any;
        public int Port = 1001;
        public int PanelID;
        public string Model = "DAL";
        public string Description, Location, SiteCode;
        /// <summary>The level as shown to users, -20 to 234.</summary>
        public int Level;
        public DaliLoop[] Loops = { new DaliLoop(), new DaliLoop() };
        public const byte ModeRun = 0x02, ModeTrace = 0x04;
        public byte Mode = ModeRun;
        public int Version = 2700;
        /// <summary>The UDP control byte: status broadcast, refreshes, power restore, selector.</summary>
        public byte UdpControl;
        public byte EcdDelay = 50, NVDelay = 10;

        public int Faults
        {
            get { return Loops[0].Faults + Loops[1].Faults; }
        }
    }

    /// <summary>
    /// The controllers of the stand-in. Callers lock it while they read or change a controller.
    /// </summary>
    class Site
    {
        public readonly List<Controller> Controllers = new List<Controller>();

        /// <summary>
        /// Reads one controller a line: MAC|IP|panel ID|description|location|site code|level|
        /// loop A head|loop A faults|loop B head|loop B faults. Blank lines and lines starting
        /// with # are skipped.
        /// </summary>
        public static Site Load(string path)
        {
            Site site = new Site();
            foreach (string line in File.ReadAllLines(path))
            {
                if (line.Trim().Length == 0 || line.StartsWith("#"))
                {
                    continue;
                }
                string[] f = line.Split('|');
                Controller c = new Controller();
                c.Mac = f[0].Trim().ToUpper();
                c.IP = IPAddress.Parse(f[1].Trim());
                c.PanelID = int.Parse(f[2]);
                c.Description = f[3];
                c.Location = f[4];
                c.SiteCode = f[5];
                c.Level = int.Parse(f[6]);
                c.Loops[0].Head = f[7];
                c.Loops[0].Faults = int.Parse(f[8]);
                c.Loops[1].Head = f[9];
                c.Loops[1].Faults = int.Parse(f[10]);
                site.Controllers.Add(c);
            }
            return site;
        }

        /// <summary>
        /// Adds the controller of a network database (see 009_Controllers/src/Network.sql): its
        /// Project row, and a ballast for each point, "PA<address>" on loop A and any other
        /// prefix on loop B, of its device's type. The points whose codes are in failing fail.
        /// </summary>
        public void LoadNetwork(string path, ICollection<string> failing)
        {
            using (SqliteConnection db = new SqliteConnection("Data Source=" + path + ";FailIfMissing=True"))
            {
                db.Open();
                Controller c = new Controller();
                using (SqliteCommand cmd = new SqliteCommand("SELECT AltSiteID, IPAddress, LoopA, LoopB, Level, Address, SiteID FROM Project", db))
                using (SqliteDataReader r = cmd.ExecuteReader())
                {
                    r.Read();
                    c.PanelID = Convert.ToInt32(r[0]);
                    string[] ip = Convert.ToString(r[1]).Split(':');
                    c.IP = IPAddress.Parse(ip[0]);
                    c.Port = ip.Length > 1 ? int.Parse(ip[1]) : c.Port;
                    c.Loops[0].Head = Convert.ToString(r[2]);
                    c.Loops[1].Head = Convert.ToString(r[3]);
                    c.Level = Convert.ToInt32(r[4]) - 20;
                    c.Description = Convert.ToString(r[5]);
                    c.SiteCode = Convert.ToString(r[6]);
                }
                using (SqliteCommand cmd = new SqliteCommand("SELECT Points.Code, Devices.DeviceType FROM Points LEFT JOIN Devices ON Devices.ID = Points.DeviceID", db))
                using (SqliteDataReader r = cmd.ExecuteReader())
                {
                    while (r.Read())
                    {
                        string code = r.GetString(0);
                        Ballast b = new Ballast();
                        b.DeviceType = r.IsDBNull(1) ? (byte)0 : Convert.ToByte(r[1]);
                        b.Failing = failing.Contains(code);
                        c.Loops[code.StartsWith("PA") ? 0 : 1].Ballasts[int.Parse(code.Substring(2))] = b;
                    }
                }
                Controllers.Add(c);
            }
        }
    }
}
