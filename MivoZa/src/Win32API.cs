using System;
using System.Drawing;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;

namespace MivoZa
{
    public class Win32API
    {
        /// <summary>
    /// 指定した矩形の内側にある楕円を描く
    /// </summary>
    /// <param name="hdc">デバイスコンテキストのハンドル</param>
    /// <param name="nLeftRect">矩形の左上隅の x 座標</param>
    /// <param name="nTopRect">矩形の左上隅の y 座標</param>
    /// <param name="nRightRect">矩形の右下隅の x 座標</param>
    /// <param name="nBottomRect">矩形の右下隅の y 座標</param>
    /// <returns></returns>
    [DllImport("GDI32.dll")]
        public static extern bool Ellipse(IntPtr hdc, int nLeftRect, int nTopRect, int nRightRect, int nBottomRect);

        /// <summary>
        /// 長方形を描く
        /// </summary>
        /// <param name="hdc">デバイスコンテキストのハンドル</param>
        /// <param name="nLeftRect">長方形の左上隅の x 座標</param>
        /// <param name="nTopRect">長方形の左上隅の y 座標</param>
        /// <param name="nRightRect">長方形の右下隅の x 座標</param>
        /// <param name="nBottomRect">長方形の右下隅の y 座標</param>
        [DllImport("GDI32.dll")]
        public static extern bool Rectangle(IntPtr hdc, int nLeftRect, int nTopRect, int nRightRect, int nBottomRect);

        /// <summary>
        /// 矩形を表すストラクチャ
        /// </summary>
        public struct RECT
        {
            public int left;
            public int top;
            public int right;
            public int bottom;

            public RECT(System.Drawing.Rectangle rect)
            {
                left = rect.Left;
                top = rect.Top;
                right = rect.Right;
                bottom = rect.Bottom;
            }
        }

        /// <summary>
        /// 矩形を指定した色で塗りつぶす
        /// </summary>
        /// <param name="hdc">デバイスコンテキスト</param>
        /// <param name="lpRect">RECT構造体</param>
        /// <param name="hBrush">ブラシのハンドル</param>
        [DllImport("User32.DLL", CharSet = CharSet.Auto)]
        public static extern int FillRect(IntPtr hdc, ref RECT lpRect, IntPtr hBrush);

        /// <summary>
        /// 直線を描く
        /// </summary>
        /// <param name="hdc">デバイスコンテキスト</param>
        /// <param name="nXEnd">終点の x 座標</param>
        /// <param name="nYEnd">終点の y 座標</param>
        [DllImport("GDI32.dll")]
        public static extern bool LineTo(IntPtr hdc, int nXEnd, int nYEnd);

        /// <summary>
        /// 線の種類。<see cref="CreatePen"/>の引数に使用される
        /// </summary>
        public enum PenStyle
        {
            /// <summary>
            /// 実線
            /// </summary>
            SOLID = 0,
            /// <summary>
            /// 点線 - (ダッシュ)
            /// </summary>
            DASH = 1,
            /// <summary>
            /// 点線 - … (ドット)
            /// </summary>
            DOT = 2,
            /// <summary>
            /// 点線 - -. (ダッシュ ドット)
            /// </summary>
            DASHDOT = 3,
            /// <summary>
            /// 点線 - -.. (ダッシュ ドット ドット)
            /// </summary>
            DASHDOTDOT = 4,
            /// <summary>
            /// 非表示
            /// </summary>
            NULL = 5,
            /// <summary>
            /// 図形の枠の内側に収まるように描く実線
            /// </summary>
            INSIDEFRAME = 6
        }

        /// <summary>
        /// ペン(線)を作る
        /// </summary>
        /// <param name="fnPenStyle">線のスタイル</param>
        /// <param name="nWidth">線の幅</param>
        /// <param name="crColor">線の色</param>
        /// <returns></returns>
        [DllImport("GDI32.dll")]
        public static extern IntPtr CreatePen(PenStyle fnPenStyle, int nWidth, int crColor);

        /// <summary>
        /// 単色の論理ブラシを作成する
        /// </summary>
        /// <param name="crColor">RGBカラー値(0x&H00bbggrr)</param>
        /// <returns>論理ブラシのハンドル</returns>
        [DllImport("GDI32.dll")]
        public static extern IntPtr CreateSolidBrush(int crColor);

        /// <summary>
        /// 指定したデバイスコンテキストに、指定したオブジェクトを入る
        /// オブジェクトが入ったばかりのデバイスコンテキストに同じタイプのもう１つのオブジェクトが入ると、入っていたオブジェクトは戻り値として返される
        /// </summary>
        /// <param name="hdc">デバイスコンテキストのハンドル</param>
        /// <param name="hgdiobj">オブジェクトのハンドル</param>
        /// <returns>
        ///指定したオブジェクトと置き換えられた同じタイプの以前のオブジェクトのハンドル。
        ///失敗した場合は NULL。
        /// </returns>
        [DllImport("GDI32.dll")]
        public static extern IntPtr SelectObject(IntPtr hdc, IntPtr hgdiobj);

        /// <summary>
        /// 論理ペン、ブラシ、フォント、ビットマップ、領域、パレットを削除する
        /// デバイスコンテキストに選択されているオブジェクトは削除できない
        /// </summary>
        /// <param name="hObject">論理ペン、ブラシ、フォント、ビットマップ、領域、パレット</param>
        /// <returns>成功した場合は真、そうでない場合は偽</returns>
        [DllImport("GDI32.dll")]
        public static extern bool DeleteObject(IntPtr hObject);

        /// <summary>
        /// ビットマップ転送の方法
        /// </summary>
        public enum ROP2 : int
        {
            /// <summary>
            /// コピー元をコピー
            /// </summary>
            SRCCOPY = 0xCC0020,
            //コピー元とコピー先を OR で合成
            SRCPAINT = 0xEE0086,
            //コピー元とコピー先を AND で合成
            SRCAND = 0x8800C6,
            //コピー元とコピー先を XOR で合成
            SRCINVERT = 0x660046,
            //反転したコピー先とコピー元を AND で合成
            SRCERASE = 0x440328,
            //コピー元を反転してコピー
            NOTSRCCOPY = 0x330008,
            //コピー元とコピー先を OR で合成して反転
            NOTSRCERASE = 0x1100A6,
            //コピー元とパターンを AND で合成
            MERGECOPY = 0xC000CA,
            //反転したコピー元とコピー先を OR で合成
            MERGEPAINT = 0xBB0226,
            //パターンをコピー
            PATCOPY = 0xF00021,
            //パターンと反転したコピー元を OR で合成し、さらにコピー先と OR で合成
            PATPAINT = 0xFB0A09,
            //パターンとコピー先を XOR で合成
            PATINVERT = 0x5A0049,
            //コピー先を反転
            DSTINVERT = 0x550009,
            //黒で塗りつぶす
            BLACKNESS = 0x42,
            //白で塗りつぶす
            WHITENESS = 0xFF0062
        }

        /// <summary>
        /// BitBlt
        /// 転送元の矩形から転送先の矩形へ、ビットマップのピクセル情報を転送します。
        /// </summary>
        /// <param name="hDestDC">目的地のデバイスコンテキストのハンドル</param>
        /// <param name="x">転送先矩形の左上隅の論理 x 座標</param>
        /// <param name="y">転送先矩形の左上隅の論理 y 座標</param>
        /// <param name="nWidth">転送元と転送先の矩形の論理単位の幅</param>
        /// <param name="nHeight">転送元と転送先の矩形の論理単位の高さ</param>
        /// <param name="hSrcDC">ソースデバイスコンテキストのハンドル</param>
        /// <param name="xSrc">転送元矩形の左上隅の論理 x 座標</param>
        /// <param name="ySrc">転送元矩形の左上隅の論理 y 座標</param>
        /// <param name="dwRop">ビットマップ転送の方法</param>
        /// <returns>
        /// 成功した場合は0以外
        /// 失敗した場合は0
        /// </returns>
        [DllImport("GDI32.dll")]
        public static extern int BitBlt([InAttribute()] IntPtr hDestDC, int x, int y, int nWidth, int nHeight, [InAttribute()] IntPtr hSrcDC, int xSrc, int ySrc, ROP2 dwRop);

        /// <summary>
        /// 背景モード。<see cref="SetBkMode"/>の引数に使用される
        /// </summary>
        public enum BkMode
        {
            /// <summary>
            /// 背景を塗りつぶさない
            /// </summary>
            TRANSPARENT = 1,
            /// <summary>
            /// 背景を背景色で塗りつぶす
            /// </summary>
            OPAQUE = 2
        }

        /// <summary>
        /// 背景モードを設定する
        /// </summary>
        /// <param name="hdc">デバイスコンテキスト</param>
        /// <param name="iBkMode">背景モード</param>
        [DllImport("GDI32.dll")]
        public static extern int SetBkMode(IntPtr hdc, BkMode iBkMode);

        /// <summary>
        /// ウィンドウのクライアント領域を更新する。
        /// </summary>
        /// <param name="hWnd">ウィンドウ ハンドル</param>
        /// <returns>成功なら true。それ以外は false</returns>
        [DllImport("User32.DLL", CharSet = CharSet.Auto)]
        public static extern bool UpdateWindow(IntPtr hWnd);

        /// <summary>
        /// デバイスコンテキストを取得する
        /// </summary>
        /// <param name="hwnd">デバイスコンテキストを取得するウィンドウのハンドル</param>
        /// <returns>指定したウィンドウのクライアント領域のデバイスコンテキストのハンドル</returns>
        [DllImport("User32.dll")]
        public static extern IntPtr GetDC(IntPtr hwnd);

        /// <summary>
        /// デバイスコンテキストを解放する
        /// </summary>
        /// <param name="hdc">
        /// GetWindowDC又はGetDC関数で取得したデバイスコンテキスト
        /// </param>
        /// <returns>
        /// 解放された場合は1、解放されなかった場合は0
        /// </returns>
        [DllImport("User32.dll")]
        public static extern IntPtr ReleaseDC(IntPtr hwnd, IntPtr hdc);

        /// <summary>
        /// タイトルバーや枠を含むウィンドウ全体のデバイスコンテキストを取得する
        /// </summary>
        /// <param name="hwnd">デバイスコンテキストを取得するウィンドウのハンドル</param>
        /// <returns>ウィンドウ全体のデバイスコンテキストのハンドル</returns>
        [DllImport("User32.dll")]
        public static extern IntPtr GetWindowDC(IntPtr hwnd);

        /// <summary>
        /// 最前面に表示されているウィンドウのハンドルを取得
        /// </summary>
        /// <returns>ハンドルウィンドウ</returns>
        [DllImport("User32.dll")]
        public static extern IntPtr GetForegroundWindow();

        /// <summary>
        /// ウィンドウの左、上、右、および下の座標を取得する
        /// </summary>
        /// <param name="hwnd">ハンドルウィンドウ</param>
        /// <param name="lpRect">RECT構造体</param>
        /// <returns>関数が成功した場合、ゼロ以外、関数が失敗した場合は、ゼロ</returns>
        [DllImport("user32.dll")]
        public static extern int GetWindowRect(IntPtr hwnd, ref RECT lpRect);

        /// <summary>
        /// GetStockObject関数を使ってストック論理オブジェクト(ペン、ブラシ、フォント、またはパレット)を取得できます。
        /// </summary>
        public enum FnObject
        {
            BLACK_BRUSH = 4,
            DKGRAY_BRUSH = 3,
            DC_BRUSH = 18,
            GRAY_BRUSH = 2,
            HOLLOW_BRUSH = (NULL_BRUSH),
            LTGRAY_BRUSH = 1,
            NULL_BRUSH = 5,
            WHITE_BRUSH = 0,
            BLACK_PEN = 7,
            DC_PEN = 19,
            WHITE_PEN = 6,
            ANSI_FIXED_FONT = 11,
            ANSI_VAR_FONT = 12,
            DEVICE_DEFAULT_FONT = 14,
            DEFAULT_GUI_FONT = 17,
            OEM_FIXED_FONT = 10,
            SYSTEM_FONT = 13,
            SYSTEM_FIXED_FONT = 16,
            DEFAULT_PALETTE = 15
        }

        /// <summary>
        /// GetStockObject関数を使ってストック論理オブジェクト(ペン、ブラシ、フォント、またはパレット)を取得できます。
        /// </summary>
        /// <param name="fnObject">ストックオブジェクトタイプの論理オブジェクト</param>
        /// <returns>要求されたストックオブジェクトのハンドル</returns>
        [DllImport("GDI32.dll", CharSet = CharSet.Auto)]
        public static extern IntPtr GetStockObject(FnObject fnObject);

        /// <summary>
        /// 指定したデバイスコンテキストと互換性のあるメモリデバイスコンテキストを作成する
        /// </summary>
        /// <param name="hdc">既存のデバイスコンテキスト</param>
        /// <returns>作成されたデバイスコンテキストのハンドル</returns>
        [DllImport("GDI32.dll", CharSet = CharSet.Auto)]
        public static extern IntPtr CreateCompatibleDC(IntPtr hdc);

        /// <summary>
        /// 指定したデバイスコンテキストと互換性のあるビットマップを作成
        /// </summary>
        /// <param name="hdc">デバイスコンテキストのハンドル</param>
        /// <param name="nWidth">作成されたビットマップ（ドット単位）の横</param>
        /// <param name="nHeight">作成されたビットマップ（ピクセル）の高さ</param>
        /// <returns>ビットマップ</returns>
        [DllImport("GDI32.dll", CharSet = CharSet.Auto)]
        public static extern IntPtr CreateCompatibleBitmap(IntPtr hdc, int nWidth, int nHeight);

        /// <summary>
        /// ビットマップを作成する
        /// </summary>
        /// <param name="nWidth">作成されたビットマップ（ドット単位）の横</param>
        /// <param name="nHeight">作成されたビットマップ（ピクセル）の高さ</param>
        /// <param name="cPlanes">ビットマップの配色平面の数</param>
        /// <param name="cBitsPerPal">各カラープレーン(ビットカウント)    のビット数</param>
        /// <param name="lpvBits">ピクセルの色データの配列</param>
        /// <returns>ビットマップ</returns>
        [DllImport("GDI32.dll", CharSet = CharSet.Auto)]
        public static extern IntPtr CreateBitmap(int nWidth, int nHeight, uint cPlanes, uint cBitsPerPal, IntPtr lpvBits);

        /// <summary>
        /// ビットマップの指定されたデバイスコンテキストで背景色を設定　
        /// </summary>
        /// <param name="hdc">デバイスコンテキストのハンドル</param>
        /// <param name="crColor">背景色値（0 ＆ H00BBGGRR）</param>
        /// <returns>変更前の背景色の値（CLR_INVALID = 0xFFFFFFFF はエラー）</returns>
        [DllImport("GDI32.dll", CharSet = CharSet.Auto)]
        public static extern uint SetBkColor(IntPtr hdc, int crColor);

        /// <summary>
        /// 指定したデバイスコンテキストを削除する
        /// </summary>
        /// <param name="hdc">削除するデバイスコンテキストのハンドル</param>
        /// <returns>関数が成功した場合は０以外の値になる。関数が失敗した場合は返り値が０になる</returns>
        [DllImport("GDI32.dll", CharSet = CharSet.Auto)]
        public static extern int DeleteDC(IntPtr hdc);

        public static int RGB(int r, int g, int b)
        {
            return Information.RGB(r, g, b);
        }

        /// <summary>
        /// POINT構造体
        /// 点の x/y 座標
        /// </summary>
        public struct POINT
        {
            public int x;
            public int y;
        }
    }
}
