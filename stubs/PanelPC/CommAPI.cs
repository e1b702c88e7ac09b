// Stand-in for the panel PC's CommAPI (its key driver "KEY1:" and the driver's key event), which
// only the panel has. The keys are a text file named after the device without its colon ("KEY1"),
// in the working folder: it holds the status the driver reports, 1 for key 1, 2 for key 2, 4 for
// key 3 and so on to 64 for key 7, and 0 when no key is down. Writing the file from outside
// presses and releases a key: `echo 64 > KEY1`, then `echo 0 > KEY1`.
using System;
using System.IO;
using System.Threading;

public static class CommAPI
{
    const int WAIT_OBJECT_0 = 0;
    const int WAIT_TIMEOUT = 258;

    static string s_KeyFile;
    // The status last handed to DeviceIoControlCE; the event is signalled while the file differs.
    static int s_Reported;

    public static IntPtr CreateFile(string deviceName)
    {
        s_KeyFile = Path.GetFullPath(deviceName.TrimEnd(':'));
        if (!File.Exists(s_KeyFile))
        {
            File.WriteAllText(s_KeyFile, "0");
        }
        s_Reported = 0;
        return (IntPtr)1;
    }

    public static IntPtr CreateEvent(bool manualReset, bool initialState, string name)
    {
        return (IntPtr)2;
    }

    public static int WaitForSingleObject(IntPtr handle, int milliseconds)
    {
        if (ReadStatus() != s_Reported)
        {
            return WAIT_OBJECT_0;
        }
        Thread.Sleep(milliseconds);
        return WAIT_TIMEOUT;
    }

    public static bool DeviceIoControlCE(int device, int controlCode, byte[] input, int inputSize,
        byte[] output, int outputSize, ref int bytesReturned, IntPtr overlapped)
    {
        s_Reported = ReadStatus();
        BitConverter.GetBytes(s_Reported).CopyTo(output, 0);
        bytesReturned = 4;
        return true;
    }

    static int ReadStatus()
    {
        int status;
        try
        {
            if (int.TryParse(File.ReadAllText(s_KeyFile).Trim(), out status))
            {
                return status;
            }
        }
        catch (IOException)
        {
        }
        // A file being written keeps the last status until the next wait reads it again.
        return s_Reported;
    }
}
