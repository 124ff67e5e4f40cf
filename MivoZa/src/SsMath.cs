/*
 * Wraps any angle into the range from 0 up to, but not including, 360.
 */
using Microsoft.VisualBasic.CompilerServices;

namespace MivoZa
{
    /// <summary>
    /// VB6でMath関数が使用されているものがいくつかあるので、
    /// それらのコンパイルが通るように、VB2012にもMath関数を持たせている
    /// </summary>
    [StandardModule]
    public sealed class SsMath
    {
        /// <summary>
        /// 指定した角度の値をModしないと不等式で0以上360未満にならないので、
        /// 0以上360未満の値を返すメソッド
        /// </summary>
        /// <param name="degree">角度</param>
        /// <returns>指定した角度</returns>
        public static float DegreeTo360(float degree)
        {
            float _Rtn;
            var _mod = degree % 360;
            // In C#, % keeps the sign of the dividend. So -30 stays -30 and is shifted to 330,
            // while 725 becomes 5 directly.
            if (_mod >= 0)
            {
                _Rtn = _mod;
            }
            else
            {
                _Rtn = 360 + _mod;
            }
            return _Rtn;
        }
    }
}
