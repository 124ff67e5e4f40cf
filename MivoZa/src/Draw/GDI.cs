/*
 * Copies a bitmap onto a device context at drawRect but leaves out the pixels whose colour equals
 * rgbBack, so the existing picture shows through there. DrawImg does the masking in memory DCs and
 * writes the result back in one final copy.
 */
using System.Drawing;
using Microsoft.VisualBasic.CompilerServices;

namespace MivoZa.Draw
{
    [StandardModule]
    public sealed class GDI
    {
        /// <summary>
        /// 黒い所だけ描画するGdi関数
        /// </summary>
        /// <param name="hdc"></param>
        /// <param name="hBmp"></param>
        /// <param name="drawRect"></param>
        /// <param name="rgbBack"></param>
        public static void DrawImg(System.IntPtr hdc, Bitmap hBmp, Rectangle drawRect, int rgbBack)
        {
            //Bitmapをクローンする
            var bmp = (Bitmap)hBmp.Clone();
            // The clone becomes a GDI bitmap handle. It is selected into _SDc below, and at the
            // end it is deleted and the clone is disposed.
            System.IntPtr _Bmp = bmp.GetHbitmap();

            // All four DCs share hdc's format: _SDc holds the image, _MSDc holds the copied target
            // area and then the result, _MDc holds the one-bit mask, and _DDc holds the masked
            // image.
            System.IntPtr _SDc = Win32API.CreateCompatibleDC(hdc);
            System.IntPtr _Mask;
            System.IntPtr _DDc = Win32API.CreateCompatibleDC(hdc);
            System.IntPtr _DBmp;
            System.IntPtr _MDc = Win32API.CreateCompatibleDC(hdc);
            System.IntPtr _MSDc = Win32API.CreateCompatibleDC(hdc);
            _DBmp = Win32API.CreateCompatibleBitmap(hdc, drawRect.Width, drawRect.Height);
            _Mask = Win32API.CreateBitmap(drawRect.Width, drawRect.Height, 1, 1, System.IntPtr.Zero);
            System.IntPtr _SMSBmp = Win32API.CreateCompatibleBitmap(hdc, drawRect.Width, drawRect.Height);
            System.IntPtr _OldS = Win32API.SelectObject(_SDc, _Bmp);
            System.IntPtr _OldD = Win32API.SelectObject(_DDc, _DBmp);
            System.IntPtr _OldM = Win32API.SelectObject(_MDc, _Mask);
            System.IntPtr _OldMS = Win32API.SelectObject(_MSDc, _SMSBmp);
            //デバイスコンテキスト描画先をデスクトップに選択
            //ビットマップ描画先をデスクトップで選択された描画領域に描く
            Win32API.BitBlt(_MSDc, 0, 0, drawRect.Width, drawRect.Height, hdc, drawRect.X, drawRect.Y, Win32API.ROP2.SRCCOPY);
            //透過させる背景色を設定
            Win32API.SetBkColor(_SDc, rgbBack);
            //マスク画像を作成
            Win32API.BitBlt(_MDc, 0, 0, drawRect.Width, drawRect.Height, _SDc, 0, 0, Win32API.ROP2.SRCCOPY);
            // The colour-to-mono copy above made the mask white where the image has the background
            // colour and black everywhere else. ANDing the mask into the backdrop keeps the target
            // where the image is background and clears it under the image's own pixels.
            Win32API.BitBlt(_MSDc, 0, 0, drawRect.Width, drawRect.Height, _MDc, 0, 0, Win32API.ROP2.SRCAND);
            Win32API.BitBlt(_MDc, 0, 0, drawRect.Width, drawRect.Height, (System.IntPtr)1, 0, 0, Win32API.ROP2.DSTINVERT);
            //元画像をコピー
            Win32API.BitBlt(_DDc, 0, 0, drawRect.Width, drawRect.Height, _SDc, 0, 0, Win32API.ROP2.SRCCOPY);
            //背景色の部分を透過色に
            Win32API.BitBlt(_DDc, 0, 0, drawRect.Width, drawRect.Height, _MDc, 0, 0, Win32API.ROP2.SRCAND);
            //背景と合成する
            Win32API.BitBlt(_MSDc, 0, 0, drawRect.Width, drawRect.Height, _DDc, 0, 0, Win32API.ROP2.SRCPAINT);
            //結果をデスクトップに描画する
            Win32API.BitBlt(hdc, drawRect.X, drawRect.Y, drawRect.Width, drawRect.Height, _MSDc, 0, 0, Win32API.ROP2.SRCCOPY);

            // Each original object is put back before deletion, because an object still selected
            // into a DC cannot be deleted.
            Win32API.SelectObject(_SDc, _OldS);
            Win32API.SelectObject(_DDc, _OldD);
            Win32API.SelectObject(_MDc, _OldM);
            Win32API.SelectObject(_MSDc, _OldMS);
            Win32API.DeleteObject(_DBmp);
            Win32API.DeleteObject(_Mask);
            Win32API.DeleteObject(_SMSBmp);
            Win32API.DeleteObject(_Bmp);
            Win32API.DeleteDC(_SDc);
            Win32API.DeleteDC(_DDc);
            Win32API.DeleteDC(_MDc);
            Win32API.DeleteDC(_MSDc);
            bmp.Dispose();

        }
    }
}
