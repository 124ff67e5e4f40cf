/*
 * Tests for the smaller MivoZa helpers: Shift_JIS file writing, held file streams, byte counts,
 * enum text, combo-box items, running shell commands, folder sizes, angle wrapping and GDI
 * drawing. Like IniTests, each instance works in its own GUID-named temporary folder and deletes
 * it in Dispose. The two enums declared here exist only to feed EnumExtension.GetText: one with
 * the Flags attribute and some EnumText attributes, and one plain.
 */
using System;
using System.Drawing;
using System.IO;
using System.Text;
using MivoZa.Collection;
using MivoZa.Draw;
using MivoZa.EnumExtension;
using MivoZa.FileIO;
using Xunit;

namespace MivoZa.Tests
{
    public class LibraryTests : IDisposable
    {
        private readonly string dir = Path.Combine(Path.GetTempPath(), "MivoZaLib" + Guid.NewGuid().ToString("N"));

        public LibraryTests()
        {
            Directory.CreateDirectory(dir);
        }

        public void Dispose()
        {
            Directory.Delete(dir, true);
        }

        /// <summary>
        /// With Flags, a combined value is shown as its parts joined together. Execute has no
        /// EnumText attribute, so its member name is used instead.
        /// </summary>
        [Flags]
        public enum Access
        {
            [EnumText("読む")] Read = 1,
            [EnumText("書く")] Write = 2,
            Execute = 4,
        }

        public enum Plain
        {
            One = 1,
        }

        [Fact]
        public void TextWriterAppendsOrOverwritesInTheEncoding_FileCreateReturnsTheErrorText()
        {
            string path = Path.Combine(dir, "log.txt");
            Encoding sjis = Encoding.GetEncoding("shift_jis");
            Assert.Equal("", FileOpereation.FileCreate(path));
            FileOpereation.TextWriter(path, "一行目\r\n", true, ref sjis);
            FileOpereation.TextWriter(path, "二行目\r\n", true, ref sjis);
            // The bytes are compared exactly, so the two appends must follow each other with
            // nothing in front of them, such as a byte-order mark.
            Assert.Equal(sjis.GetBytes("一行目\r\n二行目\r\n"), File.ReadAllBytes(path));
            // Passing false overwrites the file instead of appending to it.
            FileOpereation.TextWriter(path, "上書き", false, ref sjis);
            Assert.Equal("上書き", File.ReadAllText(path, sjis));

            Assert.NotEqual("", FileOpereation.FileCreate(Path.Combine(dir, "missing", "log.txt")));
        }

        [Fact]
        public void AFileHeldWithoutSharingCannotBeOpenedForWriting_UntilClosed()
        {
            string path = Path.Combine(dir, "held.txt");
            File.WriteAllText(path, "held");
            var files = new FileStreamDictionary();
            // FileShare.None keeps other writers out until Close releases the stream for that
            // path.
            files.Add(path, FileShare.None);
            Assert.Throws<IOException>(() => new FileStream(path, FileMode.Open, FileAccess.Write).Dispose());
            files.Close(path);
            new FileStream(path, FileMode.Open, FileAccess.Write).Dispose();

            // FileShare.Read lets File.ReadAllText read the file while the dictionary still holds
            // it open.
            files.Add(path, FileShare.Read);
            Assert.Equal("held", File.ReadAllText(path));
            files.Close(path);
        }

        [Fact]
        public void LenBCountsShiftJisBytes_StringToBoolReadsTrueOrFalseInAnyCase()
        {
            // Shift_JIS byte counts: ASCII is 1 byte a character, so 3; hiragana is 2 bytes each,
            // so 6; half-width katakana is 1 byte each and the kanji is 2, so 1+1+2=4.
            Assert.Equal(3, Auxiliary.LenB("abc"));
            Assert.Equal(6, Auxiliary.LenB("あいう"));
            Assert.Equal(4, Auxiliary.LenB("ｱｲ漢"));
            Assert.True(Auxiliary.StringToBool("TRUE"));
            Assert.False(Auxiliary.StringToBool("fAlSe"));
            // Assert.Throws matches the exact type, so any text other than true or false must
            // throw the base Exception itself.
            Assert.Throws<Exception>(() => Auxiliary.StringToBool("yes"));
        }

        [Fact]
        public void GetTextGivesTheAttributeTextTheNameOrTheJoinedFlags()
        {
            Assert.Equal("読む", EnumExtension.EnumExtension.GetText(Access.Read));
            Assert.Equal("Execute", EnumExtension.EnumExtension.GetText(Access.Execute));
            // Flags are joined with ", " from the lowest bit up, each using its attribute text or
            // its name.
            Assert.Equal("読む, 書く, Execute", EnumExtension.EnumExtension.GetText(Access.Read | Access.Write | Access.Execute));
            // A value with no matching member, whether flags or not, comes back as its number.
            Assert.Equal("8", EnumExtension.EnumExtension.GetText((Access)8));
            Assert.Equal("3", EnumExtension.EnumExtension.GetText((Plain)3));
        }

        [Fact]
        public void ComboBoxItemShowsItsName()
        {
            // ToString gives the display name, and Item keeps the value.
            var item = new ComboBoxItem<int>(42, "答え");
            Assert.Equal("答え", item.ToString());
            Assert.Equal(42, item.Item);
        }

        [Fact]
        public void RunCommandReturnsTheOutputOfACommandThroughComSpec()
        {
            // The "\n" ending and the tr pipe mean the shell that ComSpec names here must accept
            // /C and /c and provide tr. The upper-cased "ABC" shows the pipe runs inside that
            // shell.
            Assert.Equal("hello world\n", DOS.RunCommand("/C echo hello world"));
            Assert.Equal("ABC\n", DOS.RunCommand("/c echo abc | tr a-z A-Z"));
        }

        [Fact]
        public void GetDirectorySizeCountsTheSubfolders()
        {
            File.WriteAllBytes(Path.Combine(dir, "a"), new byte[10]);
            Directory.CreateDirectory(Path.Combine(dir, "sub", "deeper"));
            File.WriteAllBytes(Path.Combine(dir, "sub", "b"), new byte[20]);
            File.WriteAllBytes(Path.Combine(dir, "sub", "deeper", "c"), new byte[30]);
            // The size is summed through every level of subfolder: 10+20+30=60.
            Assert.Equal(60, Folder.GetDirectorySize(new DirectoryInfo(dir)));
        }

        [Fact]
        public void DegreeTo360WrapsNegativeAndLargeAngles()
        {
            // Results land in [0,360): -90 becomes 270, 450 becomes 90, 360 becomes 0, and 45.5
            // stays as it is.
            Assert.Equal(270f, SsMath.DegreeTo360(-90f));
            Assert.Equal(90f, SsMath.DegreeTo360(450f));
            Assert.Equal(0f, SsMath.DegreeTo360(360f));
            Assert.Equal(45.5f, SsMath.DegreeTo360(45.5f));
        }

        [Fact]
        public void DrawImgRunsThroughGdi32AndLeavesTheCallersBitmap_RgbPacksRedFirst()
        {
            using (var image = new Bitmap(8, 8))
            using (var target = new Bitmap(16, 16))
            using (var graphics = Graphics.FromImage(target))
            {
                image.SetPixel(2, 3, Color.Black);
                // The HDC must be released before the Graphics object is used or disposed.
                IntPtr hdc = graphics.GetHdc();
                // White is passed as the colour argument.
                GDI.DrawImg(hdc, image, new Rectangle(4, 4, 8, 8), Win32API.RGB(255, 255, 255));
                graphics.ReleaseHdc(hdc);
                // The source bitmap is left as it was: the black pixel stays black, and an
                // untouched pixel stays at 0, the transparent black that a new Bitmap starts with.
                Assert.Equal(Color.Black.ToArgb(), image.GetPixel(2, 3).ToArgb());
                Assert.Equal(0, image.GetPixel(0, 0).ToArgb());
            }
            // Red goes in the low byte: 1 | 2<<8 | 3<<16 = 0x030201.
            Assert.Equal(0x030201, Win32API.RGB(1, 2, 3));
        }
    }
}
