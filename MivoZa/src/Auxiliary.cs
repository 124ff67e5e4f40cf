/*
 * Static string helpers: LenB counts the bytes a string takes in code page 932, and StringToBool
 * turns the words true and false into a bool and throws on any other text.
 */
using System;

namespace MivoZa
{
    public class Auxiliary
    {
        public Auxiliary()
        {
        }

        /// <summary>
        /// 指定された文字列のバイト数を取得して返します。
        /// 半角は1バイト、全角は2バイトで計算されます。
        /// </summary>
        /// <param name="str">測定したい文字列</param>
        /// <returns>指定した文字列のバイト数</returns>
        public static int LenB(string str)
        {
            // For example, "abc" gives 3. The whole string is encoded to get the count, and
            // GetByteCount throws on a null str.
            return System.Text.Encoding.GetEncoding(932).GetByteCount(str);
        }

        /// <summary>
        /// 指定された文字列を Boolean として解釈し、適切な Boolean 値を返します。
        /// </summary>
        /// <param name="value">「true」または「false」を表す文字列。</param>
        /// <returns>valueが「true」と等しい場合はTrue、「false」と等しい場合はFalse（大文字と小文字は区別されない）。</returns>
        public static bool StringToBool(string value)
        {
            bool b;
            // The third argument makes the comparison ignore case, so "TRUE" gives true. Spaces
            // are not trimmed, so " true" and null both fall through to the throw.
            if (String.Compare(value, "true", true) == 0)
            {
                b = true;
            }
            else if (String.Compare(value, "false", true) == 0)
            {
                b = false;
            }
            else
            {
                throw new Exception("文字列をBooleanに変換しようとしましたが、対応する文字列ではありませんでした。");
            }
                return b;
        }
    }
}
