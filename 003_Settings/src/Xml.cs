/*
 * Reads and writes a small XML profile of named sections and entries, reloading the file from disk
 * on every call, so nothing is cached between calls. Lookups use XPath on the name attribute;
 * SetValue creates the file, section or entry through Child as needed before saving. A missing
 * file reads as empty: GetValue gives null and GetSectionNames an empty array.
 */
namespace Config
{
    using System.Collections.Generic;
    using System.IO;
    using System.Xml;

    /// <summary>
    /// A settings file of sections holding named entries:
    /// &lt;RootName&gt;&lt;section name="Page1"&gt;&lt;entry name="Image"&gt;value&lt;/entry&gt;...
    /// Every SetValue writes the file at once.
    /// </summary>
    public class Xml
    {
        private string m_FileName;

        public Xml(string fileName)
        {
            m_FileName = fileName;
            // An existing file keeps its own root, so RootName must be changed before the first
            // SetValue to take effect.
            RootName = "profile";
        }

        /// <summary>
        /// The root element's name, used when the file is first written.
        /// </summary>
        public string RootName { get; set; }

        public void SetValue(string section, string entry, object value)
        {
            XmlDocument doc = Load();
            // Load returns null only when the file doesn't exist; a fresh document with a
            // declaration and root is built then.
            if (doc == null)
            {
                doc = new XmlDocument();
                doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", null));
                doc.AppendChild(doc.CreateElement(RootName));
            }
            // Child finds or appends, so repeated calls with the same names update one entry
            // instead of adding duplicates.
            XmlElement eSection = Child(doc.DocumentElement, "section", section);
            XmlElement eEntry = Child(eSection, "entry", entry);
            // value must not be null, since ToString is called on it; whatever it returns is
            // stored as text.
            eEntry.InnerText = value.ToString();
            doc.Save(m_FileName);
        }

        /// <summary>
        /// The entry's value, or null when the file, the section or the entry is missing.
        /// </summary>
        public string GetValue(string section, string entry)
        {
            XmlDocument doc = Load();
            XmlNode node = doc == null ? null : doc.DocumentElement.SelectSingleNode(
                "section[@name='" + section + "']/entry[@name='" + entry + "']");
            return node == null ? null : node.InnerText;
        }

        public string[] GetSectionNames()
        {
            List<string> names = new List<string>();
            XmlDocument doc = Load();
            if (doc != null)
            {
                foreach (XmlElement eSection in doc.DocumentElement.SelectNodes("section"))
                {
                    // GetAttribute gives an empty string for a section with no name attribute.
                    names.Add(eSection.GetAttribute("name"));
                }
            }
            return names.ToArray();
        }

        private XmlDocument Load()
        {
            if (!File.Exists(m_FileName))
            {
                return null;
            }
            XmlDocument doc = new XmlDocument();
            // Malformed XML makes Load throw, and the exception passes to the caller.
            doc.Load(m_FileName);
            return doc;
        }

        private static XmlElement Child(XmlElement parent, string kind, string name)
        {
            // Names must not contain a single quote, because they are placed inside a quoted XPath
            // literal.
            XmlElement child = (XmlElement)parent.SelectSingleNode(kind + "[@name='" + name + "']");
            if (child == null)
            {
                child = parent.OwnerDocument.CreateElement(kind);
                child.SetAttribute("name", name);
                parent.AppendChild(child);
            }
            return child;
        }
    }
}
