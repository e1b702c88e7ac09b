// State of the DALI controller stand-in (see Program.cs): the controllers and their loops.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;

namespace DaliController
{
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
    }
}
