// Stand-in for the DALI lighting controllers on the network (a device, which can't be had here).
// It holds a set of controllers, each with its panel ID, IP address, details and two DALI loops,
// and answers the configuration protocol of BMDALIManager (001) on UDP port 1235 from that
// state: see UdpConfig.cs. Run it with netns.sh, in its own network namespace, since 001 binds
// UDP port 1235 on this machine itself.
using System;
using System.Net;

namespace DaliController
{
    class Program
    {
        /// <summary>
        /// Controller.exe STATEFILE BROADCAST: the controllers listed in STATEFILE (see
        /// controllers.txt) answer at their own addresses and at BROADCAST.
        /// </summary>
        static int Main(string[] args)
        {
            if (args.Length != 2)
            {
                Console.Error.WriteLine("usage: Controller.exe STATEFILE BROADCAST");
                return 2;
            }
            Site site = Site.Load(args[0]);
            new UdpConfig(site, IPAddress.Parse(args[1])).Run();
            return 0;
        }
    }
}
