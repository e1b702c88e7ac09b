/*
 * Deserializes a Config from inline XML holding two DALI items. It then checks that PrimeList
 * fills a ListView with each item's Ident, in document order.
 */
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;
using TargetEditor;
using Xunit;

namespace TargetEditor.Tests
{
    public class ConfigTests
    {
        [Fact]
        public void ConfigXmlListsEveryControllerIdent()
        {
            const string xml =
                "<Config Description=\"Site\" ConfigRoot=\"C:\\Data\">" +
                "<item Type=\"DALI\" Ident=\"North.mdb\" />" +
                "<item Type=\"DALI\" Ident=\"South.mdb\" />" +
                "</Config>";
            Config config = (Config)new XmlSerializer(typeof(Config)).Deserialize(new StringReader(xml));

            ListView view = new ListView();
            // A stale entry is added first, so a count of 2 shows that PrimeList clears existing
            // items.
            view.Items.Add("stale");
            config.PrimeList(view);

            Assert.Equal(2, view.Items.Count);
            Assert.Equal("North.mdb", view.Items[0].Text);
            Assert.Equal("South.mdb", view.Items[1].Text);
        }
    }
}
