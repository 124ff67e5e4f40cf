/*
 * File helpers. TextWriter writes or appends a string in a chosen encoding and closes the writer
 * either way. FileCreate creates a file and returns any failure as an exception message instead of
 * throwing.
 */
using System;
using System.IO;
using Microsoft.VisualBasic.CompilerServices;

namespace MivoZa.FileIO
{
    public class FileOpereation
    {
        public FileOpereation()
        {
        }

        /// <summary>
        /// 新しいファイルをtextEncodingを使って書き込みます
        /// </summary>
        /// <param name="path">新しいファイルの場所</param>
        /// <param name="text">書き込むテキスト</param>
        /// <param name="append">trueの場合は既存のファイルに追記し、falseの場合は既存のファイルを上書きします。</param>
        /// <param name="textEncoding">エンコード</param>
        public static void TextWriter(string path, string text, bool append, ref System.Text.Encoding textEncoding)
        {
            StreamWriter sw = null;
            try
            {
                //ファイルを作成する
                sw = new StreamWriter(path, append, textEncoding);
                //テキストを書き込み
                sw.Write(text);
            }
            finally
            {
                // The writer is closed even when Write throws, and the exception still reaches the
                // caller. If the constructor fails, sw stays null and nothing is closed.
                if (sw != null)
                {
                    sw.Close();
                }
            }
        }

        /// <summary>
        /// ファイルを作成する
        /// </summary>
        /// <param name="path">作るファイルのパス</param>
        /// <returns>エラー文を返す</returns>
        /// <remarks></remarks>
        public static string FileCreate(string path)
        {
            string strMsg = "";

            // ファイル作成
            FileStream fs = null;
            try
            {
                // File.Create cuts an existing file to zero length. The stream is only opened and
                // then closed, so the file is left empty.
                fs = File.Create(path);
            }
            catch (Exception e)
            {
                strMsg = e.Message;
            }
            finally
            {
                if (fs != null)
                {
                    fs.Dispose();
                    fs.Close();
                }
            }
            fs = null;
            return strMsg;
        }
    }
}
