using System;
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Text;
using DaliSpyDB;

[assembly: InternalsVisibleTo("DaliSpy.Tests")]

namespace DaliSpy
{
  static class Program
  {
    const int TracePort = 1234;

    /// <summary>
    /// Listens for trace lines on UDP port 1234 and stores them in the TraceData database
    /// named on the command line.
    /// </summary>
    static void Main(string[] args)
    {
      SpySupport db = new SpySupport();
      db.Open(args[0]);
      UdpClient listener = new UdpClient(TracePort);
      while (true)
      {
        Listen(listener, db);
      }
    }

    /// <summary>
    /// Receives one trace line: "#", day, month, year-2000, hour, minute, second as hex pairs,
    /// a 4-character panel, a 4-hex sequence, a 2-digit trace type, then the data. Shows and
    /// saves it through the trace class of its type; a type with no class is skipped, and a line
    /// that can't be saved is reported on the error output.
    /// </summary>
    internal static void Listen(UdpClient listener, SpySupport db)
    {
      IPEndPoint sender = new IPEndPoint(IPAddress.Any, 0);
      string line = Encoding.ASCII.GetString(listener.Receive(ref sender));
      int traceType = int.Parse(line.Substring(21, 2));
      TraceBase trace;
      switch (traceType)
      {
        case 8:
          trace = new TraceSystem();
          break;
        default:
          return;
      }
      trace.Prime(new DateTime(2000 + Hex(line, 5, 2), Hex(line, 3, 2), Hex(line, 1, 2),
                               Hex(line, 7, 2), Hex(line, 9, 2), Hex(line, 11, 2)),
                  int.Parse(line.Substring(13, 4)),
                  Hex(line, 17, 4),
                  traceType,
                  line.Substring(23));
      string info = trace.ToString();
      if (info.Length > 0)
      {
        Console.WriteLine(info);
      }
      try
      {
        trace.Save(db);
      }
      catch (Exception e)
      {
        // The line is not stored; the listener goes on with the next one.
        Console.Error.WriteLine("Not stored: " + e.Message);
      }
    }

    static int Hex(string line, int start, int length)
    {
      return int.Parse(line.Substring(start, length), NumberStyles.HexNumber);
    }
  }
}
