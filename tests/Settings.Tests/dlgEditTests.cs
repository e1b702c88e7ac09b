using System.IO;
using System.Linq;
using System.Windows.Forms;
using Config;
using SettingEdit;
using Settings;
using Xunit;

namespace Settings.Tests
{
    public class dlgEditTests
    {
        [Fact]
        public void AButtonEditedOnTheSecondPageIsSavedToTheFile()
        {
            string file = Path.Combine(Path.GetTempPath(), "Display" + Path.GetRandomFileName() + ".xml");
            Xml profile = new Xml(file);
            profile.RootName = "Panel";
            profile.SetValue("Page1", "Button3", "null");
            profile.SetValue("Page2", "Button1", "PGE001");
            profile.SetValue("Page2", "Button3", "null");

            dlgEdit edit = new dlgEdit();
            edit.Prime(file);
            edit.Show();
            ((ComboBox)edit.Controls.Find("cboPages", false)[0]).SelectedIndex = 1;
            edit.Controls.OfType<SettingsEdit>().Single(b => b.Button == 3).Prime(3, "PGE004");
            ((Button)edit.Controls.Find("cmdSave", false)[0]).PerformClick();
            edit.Close();

            Xml saved = new Xml(file);
            Assert.Equal("PGE004", saved.GetValue("Page2", "Button3"));
            Assert.Equal("PGE001", saved.GetValue("Page2", "Button1"));
            Assert.Equal("null", saved.GetValue("Page1", "Button3"));
            Assert.Null(saved.GetValue("Page2", "Button2"));
            File.Delete(file);
        }
    }
}
