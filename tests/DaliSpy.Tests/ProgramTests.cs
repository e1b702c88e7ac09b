/*
 * Each test gets a fresh SQLite file, built by running the sqlite3 command-line tool on
 * TraceData.sql, which SpySupport then opens, while console output is captured in a StringWriter.
 * One test sends datagrams over loopback UDP into Program.Listen and checks the shown text and
 * stored rows. The other drives TraceSystem directly under the static view and record masks.
 * Dispose restores the console, resets the masks, closes the database and deletes the file.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using DaliSpy;
using DaliSpyDB;
using Xunit;

namespace DaliSpy.Tests
{
  /// <summary>
  /// Trace lines through DaliSpy's listener and trace classes, into a trace database made from
  /// the shipped schema with sqlite3 as the README does.
  /// </summary>
  public class ProgramTests : IDisposable
  {
    /// <summary>
    /// A random name in the temp folder keeps each test's database separate.
    /// </summary>
    readonly string m_File = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".mdb");
    readonly SpySupport m_DB = new SpySupport();
    readonly TextWriter m_Out = Console.Out;
    readonly StringWriter m_Shown = new StringWriter();
    /// <summary>
    /// This is the same instant as the datagrams' timestamp, so the expected console text can use
    /// the current culture's date and time formats.
    /// </summary>
    readonly DateTime m_Time = new DateTime(2024, 4, 3, 9, 5, 7);

    public ProgramTests()
    {
      // The tables must exist before Open, so sqlite3 creates the file first.
      Sqlite3(".read '" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TraceData.sql") + "'");
      m_DB.Open(m_File);
      Console.SetOut(m_Shown);
    }

    public void Dispose()
    {
      Console.SetOut(m_Out);
      // The masks are static and shared by every TraceBase, so later tests would inherit this
      // test's mask; -1 sets every bit.
      TraceBase.ViewSelection = TraceBase.RecordSelection = -1;
      m_DB.Close();
      File.Delete(m_File);
    }

    string Sqlite3(string command)
    {
      ProcessStartInfo info = new ProcessStartInfo("sqlite3", m_File + " \"" + command + "\"");
      info.UseShellExecute = false;
      info.RedirectStandardOutput = true;
      using (Process sqlite = Process.Start(info))
      {
        // Output is read to the end before waiting, so a full pipe cannot stall sqlite3. The
        // trailing newline is trimmed so results compare directly.
        string output = sqlite.StandardOutput.ReadToEnd().TrimEnd('\n');
        sqlite.WaitForExit();
        return output;
      }
    }

    [Fact]
    public void SystemTraceDatagramIsShownAndStoredAndATypeWithNoClassIsSkipped()
    {
      // The port is bound before sending, so the datagrams queue until Listen reads them.
      using (UdpClient listener = new UdpClient(1234))
      using (UdpClient sender = new UdpClient())
      {
        // 002's layout: 3 April (20)24 09:05:07, panel 0012, sequence 001A, then the type.
        foreach (string line in new[] { "#030418090507" + "0012" + "0019" + "09Unknown",
                                        "#030418090507" + "0012" + "001A" + "08Invalid image:x" })
        {
          byte[] bytes = Encoding.ASCII.GetBytes(line);
          sender.Send(bytes, bytes.Length, new IPEndPoint(IPAddress.Loopback, 1234));
          Program.Listen(listener, m_DB);
        }
      }

      Assert.Equal(m_Time.ToShortDateString() + " " + m_Time.ToLongTimeString() + " Panel:012 Started" + Environment.NewLine,
                   m_Shown.ToString());
      // Sequence 001A is hex and is stored as 26. Only the type 08 line leaves a row; the 09 line
      // adds nothing.
      Assert.Equal("2024-04-03 09:05:07|12|26|8|0|0|0|0|0|0|0| ", Sqlite3("SELECT * FROM TraceData"));
    }

    [Fact]
    public void MaskEightSelectsTheSystemTraceForViewAndRecord()
    {
      TraceSystem trace = new TraceSystem();
      trace.Prime(m_Time, 7, 1, 8, "");

      // ~8 clears only bit 8, so this trace should be neither shown nor saved.
      TraceBase.ViewSelection = TraceBase.RecordSelection = ~8;
      trace.Save(m_DB);
      Assert.Equal("", trace.ToString());
      Assert.Equal("", Sqlite3("SELECT * FROM TraceData"));

      TraceBase.ViewSelection = TraceBase.RecordSelection = 8;
      trace.Save(m_DB);
      Assert.EndsWith(" Panel:007 Started", trace.ToString());
      Assert.Equal("2024-04-03 09:05:07|7|1|8|0|0|0|0|0|0|0| ", Sqlite3("SELECT * FROM TraceData"));
    }
  }
}
