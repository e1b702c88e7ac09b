/*
 * Holds a list of controllers, each a type and ident pair, that XmlSerializer maps to a Config
 * root with Description and ConfigRoot attributes and one item element per controller. PrimeList
 * shows the current idents in a ListView.
 */
using System;
using System.Xml;
using System.Xml.Serialization;
using System.Collections;
using System.Windows.Forms;

namespace TargetEditor
{
    [System.Xml.Serialization.XmlRootAttribute("Config")]
    public class Config
    {
        // ------- Private Members
        private ArrayList listControllers;              // Contains the Controller items

        // ------- Public Attributes
        [System.Xml.Serialization.XmlAttribute("Description")]
        public string Description;

        [System.Xml.Serialization.XmlAttribute("ConfigRoot")]
        public string ConfigRoot;

        public Config()
        {
            listControllers = new System.Collections.ArrayList();
        }

        [System.Xml.Serialization.XmlElement("item")]
        public Controller[] Controllers
        {
            get
            {
                // Returns a new array copied from the list, so changing the returned array does
                // not change the list; add through AddItem or assign the whole property.
                Controller[] controllers = new Controller[listControllers.Count];
                listControllers.CopyTo(controllers);
                return controllers;
            }
            set
            {
                // Assigning null leaves the current list as it is instead of clearing it.
                if (value == null) return;
                listControllers.Clear();
                foreach (Controller controller in value) listControllers.Add(controller);
            }
        }
        public int AddItem(Controller item)
        {
            // Returns the zero-based index at which the item was stored.
            return listControllers.Add(item);
        }
        public void PrimeList(ListView pView)
        {
            // Existing rows are removed first, so calling this again does not duplicate entries.
            pView.Items.Clear();
            foreach (Controller controller in listControllers)
                pView.Items.Add(controller.Ident);
        }
    }

    public class Controller
    {
        [XmlAttribute("Type")]
        public string Type;

        [XmlAttribute("Ident")]
        public string Ident;

        // ctor
        public Controller()
        {
        }

        public Controller(string sType, string sIdent)
        {
            Type = sType;
            Ident = sIdent;
        }
        

    }


}
