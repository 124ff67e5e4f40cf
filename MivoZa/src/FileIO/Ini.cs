/*
 * Reads and edits INI files. Reading and deleting keys and sections go through the Windows profile
 * functions. The section check and the section rename read the file directly as Shift_JIS lines.
 * SectionNameReplace builds the whole file in memory, returns without writing if the new name
 * clashes, and otherwise rewrites the file through FileOpereation.TextWriter.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

namespace MivoZa.FileIO
{
    public class Ini
    {
        private const int BUFFER_SIZE = 1024;

        [DllImport("KERNEL32.DLL", CharSet = CharSet.Auto)]
        private static extern int GetPrivateProfileString(string lpAppName, string lpKeyName, string lpDefault, StringBuilder lpReturnedString, int nSize, string lpFileName);
        [DllImport("KERNEL32.DLL", CharSet = CharSet.Auto)]
        public static extern int GetPrivateProfileInt(string lpAppName, string lpKeyName, int nDefault, string lpFileName);

        [DllImport("KERNEL32.DLL")]
        public static extern int WritePrivateProfileString(string lpAppName, string lpKeyName, string lpString, string lpFileName);

        /// <summary>
        /// すべてstringでiniファイルを取得する
        /// </summary>
        /// <param name="section"></param>
        /// <param name="key"></param>
        /// <param name="path"></param>
        /// <param name="defaultStr"></param>
        /// <returns></returns>
        public static string GetPrivateProfileStringSs(string section, string key, string path, string defaultStr = "")
        {
            // The value is read into a buffer of 1024 characters, and longer values come back cut
            // to fit.
            var sb = new StringBuilder(BUFFER_SIZE);
            GetPrivateProfileString(section, key, defaultStr, sb, sb.Capacity, path);
            return sb.ToString();
        }

        /// <summary>
        /// 指定したキーが存在すれば<see langword="True"/>、存在しなければ<see langword="False"/>を返す
        /// </summary>
        /// <param name="section"></param>
        /// <param name="key"></param>
        /// <param name="path"></param>
        /// <returns></returns>
        public static bool IsExistsPrivateProfileKey(string section, string key, string path)
        {
            // The key is read twice, with defaults 0 and 1. A missing key returns each default, so
            // 0 differs from 1 and the result is false. A present key returns the same value both
            // times. A present but non-numeric value reads as 0 both times and still counts as
            // present.
            return GetPrivateProfileInt(section, key, 0, path) == GetPrivateProfileInt(section, key, 1, path);
        }

        /// <summary>
        /// 指定したセクションが存在すれば<see langword="True"/>、存在しなければ<see langword="False"/>を返す
        /// </summary>
        /// <param name="section"></param>
        /// <param name="path"></param>
        /// <returns></returns>
        public static bool IsExistsPrivateProfileSection(string section, string path)
        {
            // Only a whole line equal to "[name]" matches, so extra spaces or a different letter
            // case do not count. A missing file makes ReadAllLines throw.
            section = "[" + section + "]";

            Encoding enc = Encoding.GetEncoding("shift_jis");
            string[] src = File.ReadAllLines(path, enc);

            for (int i = 0; i < src.Length; i++)
            {
                if (src[i] == section) return true;
            }

            return false;
        }

        /// <summary>
        /// 指定したキーを削除する
        /// </summary>
        /// <param name="section"></param>
        /// <param name="key"></param>
        /// <param name="path"></param>
        public static void DeletePrivateProfileKey(string section, string key, string path)
        {
            // A null value makes the profile function remove the key.
            WritePrivateProfileString(section, key, null, path);
        }

        /// <summary>
        /// 指定したセクションを削除する
        /// </summary>
        /// <param name="section"></param>
        /// <param name="path"></param>
        public static void DeletePrivateProfileSection(string section, string path)
        {
            // A null key removes the whole section together with all its keys.
            WritePrivateProfileString(section, null, null, path);
        }

        /// <summary>
        /// INIファイルのセクション名を置き換える
        /// </summary>
        /// <param name="path">INIファイルのフルパス</param>
        /// <param name="oldValue">一致する文字列</param>
        /// <param name="newValue">置き換えられる文字列</param>
        public static SectionNameReplaceRef SectionNameReplace(string oldValue, string newValue, string path)
        {
            if (File.Exists(path) == false)
            {
                return SectionNameReplaceRef.Err_NotExistsPath;
            }

            // The same Shift_JIS encoding is used both to read the file and to rewrite it.
            Encoding enc = Encoding.GetEncoding("shift_jis");

            var lines = File.ReadAllLines(path, enc);

            string destFileText = "";

            foreach (var line in lines)
            {
                string changeLine = line;

                //'['で始まり、']'で終わっていたらセクション行
                if (changeLine.Length > 0 && changeLine[0] == '[' && changeLine[changeLine.Length - 1] == ']')
                {
                    //セクション名が置き換え元と一致する行だけ置き換えを作る
                    var oldToNewStr = changeLine == "[" + oldValue + "]" ? "[" + newValue + "]" : changeLine;

                    // nameText is the first line written so far and is set only when that line is
                    // not empty. It is matched as a substring, while later lines must match as a
                    // whole line between CRLFs.
                    var nameText = "";
                    //書き込み済みテキストの先頭行を取得する
                    var crIndex = destFileText.IndexOf("\r\n");
                    if (crIndex > 0)
                    {
                        nameText = destFileText.Substring(0, crIndex);
                    }

                    //置き換え後のセクション名が既存のINIファイルの中にあったらエラー
                    if ((nameText.IndexOf(oldToNewStr) >= 0) | (destFileText.IndexOf("\r\n" + oldToNewStr + "\r\n") >= 0))
                    {
                        // Only lines already collected are checked. For a section that is not
                        // being renamed, oldToNewStr is the line itself, so a repeated header also
                        // ends up here. Example: renaming A to B in a file with [B] and then [A]
                        // fails at [A], because the first line holds [B]. Returning here skips the
                        // write, so the file is unchanged.
                        return SectionNameReplaceRef.Err_NotExclusive;
                    }

                    //予約位置には、置き換え後の文字列が格納される
                    changeLine = oldToNewStr;
                }

                // Every line, the last one included, ends with CRLF, whatever line breaks the file
                // had before.
                destFileText += changeLine + "\r\n";
            }

            //置き換えた文字列を書き込む
            FileOpereation.TextWriter(path, destFileText, false, ref enc);

            return SectionNameReplaceRef.Success;
        }

        /// <summary>
        /// SectionNameReplace()メソッドの戻り値
        /// </summary>
        public enum SectionNameReplaceRef
        {
            /// <summary>
            /// 成功した
            /// </summary>
            Success = 0,
            /// <summary>
            /// パスが存在しない
            /// </summary>
            Err_NotExistsPath = 1,
            /// <summary>
            /// 置き換え後のセクション名が既に存在する
            /// </summary>
            Err_NotExclusive = 2,
        }
    }
}
