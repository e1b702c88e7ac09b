// Stand-in for the DALI lighting controllers on the network (a device, which can't be had here).
// It holds a set of controllers, each with its panel ID, IP address, details and two DALI loops,
// and answers either the configuration protocol of BMDALIManager (001) on UDP port 1235 from that
// state (see UdpConfig.cs), or, for the controllers of network databases, the DALI link of 009's
// DaliSocket over TCP, with the emergency ballasts of their points (see DaliTcp.cs). Run the UDP
// side with netns.sh, in its own network namespace, since 001 binds UDP port 1235 on this machine
// itself.
using System;
using System.Collections.Generic;
using System.Net;

namespace DaliController
{
    class Program
    {
        /// <summary>
        /// Controller.exe STATEFILE BROADCAST: the controllers listed in STATEFILE (see
        /// controllers.txt) answer at their own addresses and at BROADCAST.
        /// Controller.exe -dali NETWORK.mdb... [-fail CODE,...]: the controller of each network
        /// database answers DALI frames and bank reads at its Project.IPAddress (port 1001, or
        /// host:port); the ballasts of the points named after -fail fail.
        /// </summary>
        static int Main(string[] args)
        {
            if (args.Length >= 2 && args[0] == "-dali")
            {
                List<string> files = new List<string>(args);
                List<string> failing = new List<string>();
                int nFail = files.IndexOf("-fail");
                if (nFail > 0 && nFail + 1 < files.Count)
                {
                    failing.AddRange(files[nFail + 1].Split(','));
                    files.RemoveRange(nFail, 2);
                }
                Site network = new Site();
                foreach (string file in files.GetRange(1, files.Count - 1))
                {
                    network.LoadNetwork(file, failing);
                }
                new DaliTcp(network).Run();
                return 0;
            }
            if (args.Length != 2)
            {
                Console.Error.WriteLine("usage: Controller.exe STATEFILE BROADCAST | Controller.exe -dali NETWORK.mdb... [-fail CODE,...]");
                return 2;
            }
            Site site = Site.Load(args[0]);
            new UdpConfig(site, IPAddress.Parse(args[1])).Run();
            return 0;
        }
    }
}
