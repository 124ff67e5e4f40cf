/*
 * Computes a folder's total size in bytes by adding up its file lengths and recursing into every
 * subfolder. An empty folder gives 0, and an exception from listing any folder ends the whole
 * call.
 */
using System.IO;

namespace MivoZa
{
    public class Folder
    {
        public Folder()
        {
        }

        /// <summary>
        /// ディレクトリのサイズを取得する
        /// </summary>
        /// <param name="dirInfo">対象のフォルダ</param>
        /// <returns>ディレクトリのサイズ、単位はバイト</returns>
        public static long GetDirectorySize(DirectoryInfo dirInfo)
        {
            long size = 0;

            //ディレクトリ以下のすべてのファイル名を取得し、
            //そのサイズを加算する
            foreach (FileInfo file in dirInfo.GetFiles())
            {
                size += file.Length;
            }

            //再帰を使って、ディレクトリ以下のすべてのディレクトリを取得し、
            //加算する
            foreach (DirectoryInfo d in dirInfo.GetDirectories())
            {
                size += GetDirectorySize(d);
            }

            return size;
        }
    }

}
