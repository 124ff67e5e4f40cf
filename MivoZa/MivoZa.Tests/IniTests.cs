/*
 * Tests for the Ini class. Each test instance gets its own temporary folder named with a fresh
 * GUID, and Dispose deletes that folder with everything in it, so no test sees another test's
 * Settings.ini. Every test writes through WritePrivateProfileString and checks the result through
 * the read, existence, delete and section-rename calls. Some tests also compare the raw file,
 * decoded as Shift_JIS, with exact expected text, which pins down section order, key order and
 * CRLF line endings.
 */
using System;
using System.IO;
using System.Text;
using MivoZa.FileIO;
using Xunit;

namespace MivoZa.Tests
{
    public class IniTests : IDisposable
    {
        /// <summary>
        /// The "N" format gives 32 hex digits with no hyphens, so each instance gets a new folder
        /// name that is safe to use in a path.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "MivoZaIni" + Guid.NewGuid().ToString("N"));
        private readonly string path;

        public IniTests()
        {
            Directory.CreateDirectory(dir);
            // Only the path is built here; the file itself is not created, and
            // MissingKeySectionOrFileGivesTheDefault relies on it being absent at first.
            path = Path.Combine(dir, "Settings.ini");
        }

        public void Dispose()
        {
            Directory.Delete(dir, true);
        }

        private string FileText()
        {
            // The file is decoded as Shift_JIS, so the Japanese values compare equal only if Ini
            // wrote them in that encoding.
            return File.ReadAllText(path, Encoding.GetEncoding("shift_jis"));
        }

        [Fact]
        public void WritesReplacesAndReadsBackStringsAndIntegersInShiftJis()
        {
            Ini.WritePrivateProfileString("SaveData0", "SaveName", "移動ルール", path);
            Ini.WritePrivateProfileString("AppSettings", "SaveCount", "1", path);
            // The lower-case "savedata0" adds its key to the existing [SaveData0] rather than
            // starting a new section, because section names match without regard to case.
            Ini.WritePrivateProfileString("savedata0", "MOD_MoveColor", "-7876885", path);
            // Writing an existing key replaces its value in place; the expected text below shows
            // SaveName staying first rather than moving to the end.
            Ini.WritePrivateProfileString("SaveData0", "SaveName", "コピー", path);

            Assert.Equal("コピー", Ini.GetPrivateProfileStringSs("savedata0", "savename", path));
            Assert.Equal(-7876885, Ini.GetPrivateProfileInt("SaveData0", "MOD_MoveColor", 0, path));
            // The header keeps its first spelling, and sections appear in the order they were
            // first written: SaveData0 before AppSettings.
            Assert.Equal("[SaveData0]\r\nSaveName=コピー\r\nMOD_MoveColor=-7876885\r\n[AppSettings]\r\nSaveCount=1\r\n", FileText());
        }

        [Fact]
        public void MissingKeySectionOrFileGivesTheDefault()
        {
            // The fourth argument is the default, and reading does not create the file, as the
            // next asserts show.
            Assert.Equal("none", Ini.GetPrivateProfileStringSs("AppSettings", "SaveCount", path, "none"));
            Assert.Equal(7, Ini.GetPrivateProfileInt("AppSettings", "SaveCount", 7, path));
            Assert.False(File.Exists(path));

            Ini.WritePrivateProfileString("AppSettings", "SaveCount", "0", path);
            Assert.Equal("既定", Ini.GetPrivateProfileStringSs("AppSettings", "LoadData", path, "既定"));
            Assert.Equal(-1, Ini.GetPrivateProfileInt("SaveData0", "SaveCount", -1, path));
        }

        [Fact]
        public void KeyExistsWhetherOrNotItHoldsANumber()
        {
            Ini.WritePrivateProfileString("SaveData0", "AutoRun", "True", path);
            Ini.WritePrivateProfileString("SaveData0", "Empty", "", path);

            // A key that holds text that is not a number reads as 0, not as the default 5; the
            // default applies only when the key is absent.
            Assert.Equal(0, Ini.GetPrivateProfileInt("SaveData0", "AutoRun", 5, path));
            Assert.True(Ini.IsExistsPrivateProfileKey("SaveData0", "AutoRun", path));
            // A key written with an empty value still counts as present.
            Assert.True(Ini.IsExistsPrivateProfileKey("SaveData0", "Empty", path));
            Assert.False(Ini.IsExistsPrivateProfileKey("SaveData0", "Mode0", path));
        }

        [Fact]
        public void DeletesAKeyAndASection()
        {
            Ini.WritePrivateProfileString("SaveData0", "Mode0", "削除", path);
            Ini.WritePrivateProfileString("SaveData0", "Mode1", "移動", path);
            Ini.WritePrivateProfileString("SaveData1", "Mode0", "コピー", path);

            Ini.DeletePrivateProfileKey("SaveData0", "Mode0", path);
            // With no default given, a deleted key reads as the empty string.
            Assert.Equal("", Ini.GetPrivateProfileStringSs("SaveData0", "Mode0", path));
            Assert.Equal("移動", Ini.GetPrivateProfileStringSs("SaveData0", "Mode1", path));

            Ini.DeletePrivateProfileSection("SaveData0", path);
            Assert.False(Ini.IsExistsPrivateProfileSection("SaveData0", path));
            // The whole [SaveData0] block, header and keys, is gone, and SaveData1 is left alone.
            Assert.Equal("[SaveData1]\r\nMode0=コピー\r\n", FileText());
        }

        [Fact]
        public void SectionNameReplaceRenamesSoTheValuesAreFoundUnderTheNewName()
        {
            Ini.WritePrivateProfileString("SaveData0", "SaveName", "一つ目", path);
            Ini.WritePrivateProfileString("SaveData2", "SaveName", "検索する", path);
            // SaveData20 starts with "SaveData2", so this checks that renaming matches the whole
            // section name and not a prefix.
            Ini.WritePrivateProfileString("SaveData20", "SaveName", "二十一個目", path);

            Assert.Equal(Ini.SectionNameReplaceRef.Success, Ini.SectionNameReplace("SaveData2", "SaveData1", path));

            Assert.True(Ini.IsExistsPrivateProfileSection("SaveData1", path));
            Assert.False(Ini.IsExistsPrivateProfileSection("SaveData2", path));
            Assert.Equal("検索する", Ini.GetPrivateProfileStringSs("SaveData1", "SaveName", path));
            Assert.Equal("一つ目", Ini.GetPrivateProfileStringSs("SaveData0", "SaveName", path));
            Assert.Equal("二十一個目", Ini.GetPrivateProfileStringSs("SaveData20", "SaveName", path));
        }

        [Fact]
        public void SectionNameReplaceRefusesAMissingFileAndANameInUse()
        {
            // The file has not been written yet, so the rename is refused with Err_NotExistsPath.
            Assert.Equal(Ini.SectionNameReplaceRef.Err_NotExistsPath, Ini.SectionNameReplace("SaveData1", "SaveData0", path));

            Ini.WritePrivateProfileString("SaveData0", "SaveName", "一つ目", path);
            Ini.WritePrivateProfileString("SaveData1", "SaveName", "二つ目", path);
            string before = FileText();

            // Renaming onto a name already in use gives Err_NotExclusive, and the next assert
            // checks that the file text did not change.
            Assert.Equal(Ini.SectionNameReplaceRef.Err_NotExclusive, Ini.SectionNameReplace("SaveData1", "SaveData0", path));
            Assert.Equal(before, FileText());
        }
    }
}
