using System;
using System.IO;
using MivoZa.FileIO;

namespace MivoZa.Example
{
    /// <summary>
    /// A short example of calling MivoZa: an INI value, a Shift_JIS byte count, an enum text, a folder size and a
    /// command's output (through the command prompt that the ComSpec setting names).
    /// </summary>
    internal static class Program
    {
        private enum Mode
        {
            [EnumExtension.EnumText("移動")] Move,
            [EnumExtension.EnumText("コピー")] Copy,
        }

        private static void Main()
        {
            string folder = Path.Combine(Path.GetTempPath(), "MivoZaExample");
            Directory.CreateDirectory(folder);
            string ini = Path.Combine(folder, "Example.ini");

            Ini.WritePrivateProfileString("Example", "Greeting", "こんにちは", ini);
            Console.WriteLine("INI value:        " + Ini.GetPrivateProfileStringSs("Example", "Greeting", ini));
            Console.WriteLine("Shift_JIS bytes:  " + Auxiliary.LenB("ABCあいう") + " for ABCあいう");
            Console.WriteLine("Enum text:        " + EnumExtension.EnumExtension.GetText(Mode.Copy));
            Console.WriteLine("Folder size:      " + Folder.GetDirectorySize(new DirectoryInfo(folder)) + " bytes in " + folder);
            Console.Write("Command output:   " + DOS.RunCommand("/C echo hello from the command prompt"));
        }
    }
}
