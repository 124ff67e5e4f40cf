/*
 * Runs one command line through the shell named by the ComSpec environment variable, with no
 * window, and returns everything the command wrote to standard output.
 */
using System.Diagnostics;

namespace MivoZa
{
    public class DOS
    {
        public DOS()
        {
        }

        /// <summary>
        /// コマンド プロンプトで指示したコマンドを実行し、コマンド プロンプトの文字列を返します。
        /// </summary>
        /// <param name="auguments">コマンド プロンプトで入力するコマンド</param>
        /// <returns>コマンド プロンプトでの戻り値</returns>
        public static string RunCommand(string auguments)
        {
            var _p = new Process
            {
                StartInfo =
                {
                    // アプリケーションを指定 
                    FileName = System.Environment.GetEnvironmentVariable("ComSpec"),
                    // シェル機能を使用しない 
                    UseShellExecute = false,
                    //出力を読み取れるようにする
                    RedirectStandardOutput = true,
                    //入力はリダイレクトしない
                    RedirectStandardInput = false,
                    // ウィンドウを表示しないようにする 
                    CreateNoWindow = true,
                    // コマンドラインを指定( /Cは処理終了後コマンドプロントを閉じるための指定)
                    Arguments = auguments
                }
            };

            _p.Start();										// 起動 
            // Standard output is read to the end before waiting for exit, because waiting first
            // can block forever once the child fills the output pipe. Standard error is not
            // redirected, so its text is not in the result.
            string _strResult = _p.StandardOutput.ReadToEnd();	// 標準出力の読み取り　
            _p.WaitForExit();								// プロセス終了まで待機 
            _p.Close();										// プロセスを閉じる 

            return _strResult;
        }
    }
}
