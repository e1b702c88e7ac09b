using SettingEdit;
using Xunit;

namespace SettingEdit.Tests
{
    public class SettingsEditTests
    {
        [Theory]
        [InlineData("CMD0010140140100120019")]  // DALI command: Scene 03 (GO TO SCENE 19)
        [InlineData("CMD0020140140206411042")]  // arc level 42
        [InlineData("PGE012")]
        [InlineData("MON00101500706584E3")]     // emergency: start function test, Loop B:01
        [InlineData("MON00301500700281C8")]     // arc level 200, Loop A:02
        [InlineData("GWY0018010")]              // DALI command: Scene 00
        public void EachLayoutComesBackFromPrimeAsExtracted(string data)
        {
            SettingsEdit edit = new SettingsEdit();
            edit.Prime(4, data);

            Assert.Equal(data, edit.Extract());
        }

        [Fact]
        public void AFlagByteWithNoItemInTheListStillLeavesAButtonToExtract()
        {
            SettingsEdit edit = new SettingsEdit();
            edit.Prime(4, "MON00101500700189E3");   // 89: cancel override, not in the flags list

            Assert.StartsWith("MON001015007001", edit.Extract());
        }
    }
}
