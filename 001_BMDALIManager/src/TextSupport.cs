/*
 * Normalizes typed numeric text by stripping leading zeros and spaces, falling back to "0" for
 * null, empty or fully stripped input. Four such fields are each cut to three characters, parsed,
 * capped at 255 and joined with dots into an IP-style string.
 */
using System;

namespace BMDALI_Manager
{
    class TextSupport
    {
        public static string TrimStartWithCheck(string text)
        {
            string retStr = "0";

            char[] trimChar = { '0', ' ' };

            try
            {
                if (text != null)
                {
                    if (text != string.Empty)
                    {
                        retStr = text.TrimStart(trimChar);
                    }

                    // Covers input made only of zeros or spaces: "000" trims to empty and becomes
                    // "0".
                    if (retStr == string.Empty)
                    {
                        retStr = "0";
                    }
                }
            }
            catch (Exception)
            {
                retStr = "0";
            }

            return retStr;
        }

        public static string MakeIPString(string txtIp1, string txtIp2, string txtIp3,string txtIp4)
        {
            return MakeIpSegment(txtIp1) + "." + MakeIpSegment(txtIp2) + "." + MakeIpSegment(txtIp3) + "." + MakeIpSegment(txtIp4);
        }

        public static string MakeIpSegment(string txtIp)
        {
            string retStr = TextSupport.TrimStartWithCheck(txtIp);

            if (retStr.Length > 3)
            {
                // For example, "1234" keeps "123", so extra digits are dropped rather than turned
                // into 255.
                retStr = retStr.Substring(0, 3);
            }

            try
            {
                // Text that does not parse, such as "1a", yields "0". Negative text like "-5"
                // parses and passes through unchanged, because only the upper bound is capped.
                int retNum = int.Parse(retStr);
                if(retNum>255)
                {
                    retNum=255;
                }
                retStr = retNum.ToString();
            }
            catch(Exception)
            {
                retStr = "0";
            }

            return retStr;
        }
    }
}
