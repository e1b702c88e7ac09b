/*
 * Reads a controller list from Config.xml and uses it to build a capped list of lowercased file
 * names found in a directory, which callers then query or display. PrimeConfig must run first so
 * that each file name can be matched against the controllers' Ident values. DongleNetworks should
 * be set before PrimeAllowedList because it caps the list size; at its default of zero the list
 * stays empty. IsFileAllowed, PrimeListbox and GetArray only read the list built by the last
 * PrimeAllowedList call.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Xml;
using System.Xml.Serialization;
using TargetEditor;

namespace Controllers
{
    public class AllowedFiles
    {
        List<string> m_AllowedFiles = new List<string>();
        int m_AllowedNetworks;
        Config m_Config;
        Controller[] m_Controllers;

         public int DongleNetworks
        {
            get { return m_AllowedNetworks; }
            set { m_AllowedNetworks = value; }
        }
        
        /// <summary>
        /// Returns the controller count, or 0 when loading fails: a null Config from ConfigLoad
        /// makes the Controllers access throw, and the catch turns that into 0.
        /// </summary>
        public int PrimeConfig()
        {
            int n = 0;
            try
            {
                m_Config = ConfigLoad("Config.xml");
                m_Controllers = m_Config.Controllers;
                n = m_Controllers.GetLength(0);
            }
            catch (Exception)
            {
                n = 0;
            }
            return n;
        }

        static Config ConfigLoad(string fileName)
        {
            try
            {
                using (FileStream myFileStream = new FileStream(fileName, FileMode.Open))
                {
                    XmlReaderSettings settings = new XmlReaderSettings();
                    // DTDs are refused and no resolver is set, so the reader fetches no external
                    // entities.
                    settings.DtdProcessing = DtdProcessing.Prohibit;
                    settings.XmlResolver = null;
                    XmlSerializer mySerializer = new XmlSerializer(typeof(Config));
                    using (XmlReader reader = XmlReader.Create(myFileStream, settings))
                    {
                        Config cfg = (Config)mySerializer.Deserialize(reader);

                         myFileStream.Close();
                         return cfg;
                    }
                }
            }
            catch (Exception)
            {

            }
            return null;
        } // method ConfigLoad
        
        public void PrimeAllowedList(string TargetDir, string Filter)
        {
            try
            {
                DirectoryInfo h = new DirectoryInfo(TargetDir);
                FileInfo[] UploadFils = h.GetFiles(Filter);
                // GetFiles runs before the list is cleared, so a failed directory read keeps the
                // previous list, while a later failure leaves a partial one.
                m_AllowedFiles.Clear();
                foreach (FileInfo f in UploadFils)
                {
                    // Stops once DongleNetworks names are kept; with 3 and five matching files,
                    // only the first three returned by GetFiles are added.
                    if (m_AllowedFiles.Count >= m_AllowedNetworks)
                    {
                        break;
                    }
                    if (ConfigFindFile(f.Name))
                    {
                        m_AllowedFiles.Add(f.Name.ToLower());
                    }
                }
            }
            catch (Exception)
            {

            }
        }
        
        private bool ConfigFindFile(string sFile)
        {
            string FileToTest = sFile.ToLower();
            try
            {
           // Above 1000 every file matches without consulting the controllers. Otherwise a name
           // matches when it equals some Ident, ignoring case. A null controller array makes the
           // loop throw, which yields false.
           if (m_AllowedNetworks > 1000)
               {
                   return true;
               }
               string sTmp;
               foreach (Controller c in m_Controllers)
               {
                   sTmp = c.Ident.ToLower();
                   if (sTmp.CompareTo(FileToTest) == 0)
                   {
                       return true;
                   }
               }
            }
            catch (Exception)
            {

            }
            return false;
        }        
        
        /// <summary>
        /// Applies the same over-1000 bypass as ConfigFindFile; otherwise it does a
        /// case-insensitive exact lookup in the built list.
        /// </summary>
        public bool IsFileAllowed(string sFile)
        {
            if (m_AllowedNetworks > 1000)
               {
                   return true;
               }
            sFile = sFile.ToLower();
            foreach (string s in m_AllowedFiles)
            {
                if (s == sFile)
                {
                    return true;
                }
            }
            return false;

        }
        
        public void PrimeListbox(ListBox lb)
        {
            foreach (string s in m_AllowedFiles)
            {
                lb.Items.Add(s);
            }
        }

        /// <summary>
        /// Copies the list into a new array in list order, so callers cannot change the stored
        /// names through it.
        /// </summary>
        public string[] GetArray()
        {
            int n = 0;
            string[] sF = new string[m_AllowedFiles.Count];
            foreach (string s in m_AllowedFiles)
            {
                sF[n++] = s;
            }
            return sF;
        }
    }
} // Namespace Controllers
