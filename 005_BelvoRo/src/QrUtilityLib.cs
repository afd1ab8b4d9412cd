/*
 * Moves images between GDI+ Bitmap objects and packed device-independent bitmaps (DIBs) held in
 * Win32 global memory. It also finds image encoders, reads TIFF compression, and offers two
 * disposable helpers: a uniquely named work folder that is deleted in the background, and a
 * long-lived thread that runs submitted functions one at a time. ConvertBitmapToDib allocates a
 * SafeGlobalAlloc, locks it through GlobalLock to get a SafeGlobalLock, and writes the header,
 * palette and bottom-up rows. ConvertDibToBitmap reads that same layout back. SafeGlobalAlloc
 * keeps every lock it hands out and unlocks them before freeing its block. ResidentThread passes
 * each request through a blocking queue and waits on a reply queue made for that call.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Threading;
using System.Threading.Tasks;


namespace BelvoRo
{

    /// <summary>
    /// Static holder for all helpers; the Win32 structs, constants and imports in the first region
    /// are private and are shared by the nested classes and the conversion methods.
    /// </summary>
    public static class QrUtilityLib
    {

        #region DLL内部利用用途

        /// <summary>
        /// 解像度関連定数（DpI To DpM）
        /// </summary>
        private static readonly float DPI_TO_DPM = 39.3701f;

        /// <summary>
        /// 解像度関連定数（DpM To DpI）
        /// </summary>
        private static readonly float DPM_TO_DPI = 0.0254f;

        /// <summary>
        /// 作業フォルダー　再削除リトライ待ち時間(ミリ秒)
        /// </summary>
        private static readonly int RETRY_DELETE_WORK_FOLDER_WAIT_TIME = 1000;

        /// <summary>
        /// 作業フォルダー　再削除リトライ最大リトライ回数
        /// </summary>
        private static readonly int RETRY_DELETE_WORK_FOLDER_MAX_COUNT = 60;

        /// <summary>
        /// 作業フォルダー　再削除リトライ最大削除待ち時間(ミリ秒)
        /// </summary>
        private static readonly int RETRY_DELETE_WORK_FOLDER_MAX_TIMEOUT = RETRY_DELETE_WORK_FOLDER_WAIT_TIME * RETRY_DELETE_WORK_FOLDER_MAX_COUNT;

        /// <summary>
        /// ビットマップ情報ヘッダー
        /// </summary>
        private struct BITMAPINFOHEADER
        {

            /// <summary>
            /// サイズ
            /// </summary>
            public UInt32 biSize;

            /// <summary>
            /// 幅
            /// </summary>
            public Int32 biWidth;

            /// <summary>
            /// 高さ
            /// </summary>
            public Int32 biHeight;

            /// <summary>
            /// プレーン数
            /// </summary>
            public UInt16 biPlanes;

            /// <summary>
            /// ビット数
            /// </summary>
            public UInt16 biBitCount;

            /// <summary>
            /// 圧縮形式
            /// </summary>
            public UInt32 biCompression;

            /// <summary>
            /// データのサイズ
            /// </summary>
            public UInt32 biSizeImage;

            /// <summary>
            /// X方向解像度（DPM）
            /// </summary>
            public Int32 biXPelsPerMeter;

            /// <summary>
            /// Y方向解像度（DPM）
            /// </summary>
            public Int32 biYPelsPerMeter;

            /// <summary>
            /// 使われている色数
            /// </summary>
            public UInt32 biClrUsed;

            /// <summary>
            /// 重要な色数
            /// </summary>
            public UInt32 biClrImportant;

        }

        /// <summary>
        /// カラー定義
        /// </summary>
        private struct RGBQUAD
        {

            /// <summary>
            /// 青
            /// </summary>
            public byte rgbBlue;

            /// <summary>
            /// 緑
            /// </summary>
            public byte rgbGreen;

            /// <summary>
            /// 赤
            /// </summary>
            public byte rgbRed;

            /// <summary>
            /// 予約（常に0）
            /// </summary>
            public byte rgbReserved;

        }

        /// <summary>
        /// ビットマップデータの種類（biCompression）
        /// </summary>
        private const int BI_RGB = 0x0000;                  // 非圧縮形式（ビットフィールドではなく、各ビットはRGB値を表す）
        /// <summary>
        /// Remaining compression codes of the DIB header; ConvertBitmapToDib writes only BI_RGB,
        /// and ConvertDibToBitmap reads rows as uncompressed data without looking at biCompression,
        /// so it expects BI_RGB input.
        /// </summary>
        private const int BI_RLE8 = 0x0001;
        private const int BI_RLE4 = 0x0002;
        private const int BI_BITFIELDS = 0x0003;            // 各ビットフィールドの値がbiBitCountで与えられたビット数で表せない値の場合に使われる
        private const int BI_JPEG = 0x0004;
        private const int BI_PNG = 0x0005;

        /// <summary>
        /// メモリフラグ（Global）
        /// </summary>
        private const UInt32 GMEM_FIXED = 0x0000;           // 固定で確保します。
        /// <summary>
        /// Moveable blocks give back a handle rather than an address, which is why SafeGlobalLock
        /// must call GlobalLock before the memory is read or written.
        /// </summary>
        private const UInt32 GMEM_MOVEABLE = 0x0002;        // モーダブルで確保します。
        private const UInt32 GMEM_ZEROINIT = 0x0040;        // ゼロで確保します。

        /// <summary>
        /// メモリフラグ（複合）
        /// </summary>
        private const UInt32 GHND = (GMEM_MOVEABLE | GMEM_ZEROINIT);
        /// <summary>
        /// Combined flags for callers of the two-argument SafeGlobalAlloc constructor; the
        /// one-argument constructor passes GMEM_MOVEABLE alone, so its memory is not zero-filled
        /// and every byte must be written by the caller.
        /// </summary>
        private const UInt32 GPTR = (GMEM_FIXED | GMEM_ZEROINIT);

        /// <summary>
        /// DIB Win32API呼び出し関数
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "GlobalAlloc", CharSet = CharSet.Ansi)]
        private static extern IntPtr _GlobalAlloc(int uFlags, int dwBytes);

        /// <summary>
        /// Frees a block obtained from GlobalAlloc; within this class it is called only from
        /// SafeGlobalAlloc.Dispose(bool).
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "GlobalFree", CharSet = CharSet.Ansi)]
        private static extern IntPtr _GlobalFree(IntPtr hMem);

        /// <summary>
        /// Pins a moveable block and returns its address; each call raises the block's lock count,
        /// so each must be matched by one GlobalUnlock.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "GlobalLock", CharSet = CharSet.Ansi)]
        private static extern IntPtr _GlobalLock(IntPtr hMem);

        /// <summary>
        /// Lowers the lock count raised by GlobalLock; SafeGlobalLock calls it with the block
        /// handle, not the locked address.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "GlobalUnlock", CharSet = CharSet.Ansi)]
        private static extern bool _GlobalUnlock(IntPtr hMem);

        #endregion

        #region 外部提供用途

        /// <summary>
        /// DIB（Device Independent Bitmap）Global Alloc安全クラス
        /// </summary>
        public class SafeGlobalAlloc : IDisposable
        {

            #region フィールド定義

            /// <summary>
            /// GlobalAllocポインタ
            /// </summary>
            private IntPtr mPointer = IntPtr.Zero;

            /// <summary>
            /// Globalロックリスト（動的）
            /// </summary>
            private List<SafeGlobalLock> mSafeGlobalLocks = new List<SafeGlobalLock>();

            #endregion

            #region プロパティ

            /// <summary>
            /// ポインタ
            /// </summary>
            public IntPtr Pointer
            {
                // Raw handle from GlobalAlloc, or IntPtr.Zero when allocation failed or a null
                // bitmap was converted; for moveable memory it is not a usable address and must be
                // locked first.
                get { return mPointer; }
            }

            #endregion

            #region Disposableパターン実装

            /// <summary>
            /// スレッドセーフ用オブジェクト
            /// </summary>
            private readonly object thisForLock = new object();

            /// <summary>
            /// Disposed済フラグ（二重実行防止用）
            /// </summary>
            private bool disposed = false;

            /// <summary>
            /// Public entry of the dispose pattern; the lock and the flag make a second or
            /// concurrent call return without unlocking or freeing the block again.
            /// </summary>
            public void Dispose()
            {
                lock (thisForLock)
                {
                    if (disposed)
                        return;

                    Dispose(disposing: true);
                    // The finalizer is suppressed after the release so that it cannot later run
                    // Dispose(false) and free the same block a second time.
                    GC.SuppressFinalize(this);

                    disposed = true;
                }
            }

            /// <summary>
            /// Unlocks every SafeGlobalLock handed out by GlobalLock before freeing the block, so
            /// the lock count drops back before the memory is released.
            /// </summary>
            protected virtual void Dispose(bool disposing)
            {

                // 各ロックされた領域を解放
                foreach (var val in mSafeGlobalLocks)
                {
                    // Each lock has its own dispose guard, so locks already disposed by a caller's
                    // using block are not unlocked twice here.
                    val.Dispose();
                }

                // 確保された領域の開放
                if (mPointer != IntPtr.Zero)
                {
                    // A zero pointer means nothing was allocated, either a null bitmap or a failed
                    // GlobalAlloc, so there is nothing to free.
                    _GlobalFree(mPointer);
                }

            }

            ~SafeGlobalAlloc()
            {
                // Releases the native block when the owner was collected without calling Dispose.
                Dispose(disposing: false);
            }

            #endregion

            #region コンストラクタ

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="param">GlobalAllocのポインタ</param>
            public SafeGlobalAlloc(IntPtr param)
            {
                // Takes ownership of an existing handle; it is freed on dispose, so the caller
                // must not free it separately.
                mPointer = param;
            }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="param">GlobalAllocのメモリサイズ</param>
            public SafeGlobalAlloc(int param)
            {
                // Allocates moveable, non-zeroed memory of the given byte count; on failure
                // GlobalAlloc returns zero, which the lock class and Dispose both treat as an
                // empty block.
                mPointer = _GlobalAlloc((int)QrUtilityLib.GMEM_MOVEABLE, param);
            }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="flg">GlobalAllocの作成フラグ</param>
            /// <param name="param">GlobalAllocのメモリサイズ</param>
            public SafeGlobalAlloc(int flg, int param)
            {
                // flg is passed straight to GlobalAlloc, e.g. GHND for moveable zero-filled memory
                // or GPTR for fixed zero-filled memory.
                mPointer = _GlobalAlloc(flg, param);
            }

            #endregion

            #region メソッド

            /// <summary>
            /// ロックされた領域のポインタを取得
            /// </summary>
            /// <returns>Globalロックされたポインタ</returns>
            public SafeGlobalLock GlobalLock()
            {
                // Each call makes a new lock, so calling twice raises the Win32 lock count twice;
                // the lock is also recorded so this owner can unlock it on dispose even if the
                // caller never does.
                var gl = new SafeGlobalLock(mPointer);
                mSafeGlobalLocks.Add(gl);
                return gl;
            }

            #endregion

        }

        /// <summary>
        /// DIB（Device Independent Bitmap）Global Lock安全クラス
        /// </summary>
        public class SafeGlobalLock : IDisposable
        {

            #region フィールド定義

            /// <summary>
            /// GlobalAllocポインタ
            /// </summary>
            private IntPtr mPointerAlloc = IntPtr.Zero;

            /// <summary>
            /// Globalロックポインタ
            /// </summary>
            private IntPtr mPointer = IntPtr.Zero;

            #endregion

            #region プロパティ

            /// <summary>
            /// ポインタ
            /// </summary>
            public IntPtr Pointer
            {
                // Address returned by GlobalLock, valid only until this object is disposed; it is
                // zero when the block handle was zero or GlobalLock failed.
                get { return mPointer; }
            }

            #endregion

            #region Disposableパターン実装

            /// <summary>
            /// スレッドセーフ用オブジェクト
            /// </summary>
            private readonly object thisForLock = new object();

            /// <summary>
            /// Disposed済フラグ（二重実行防止用）
            /// </summary>
            private bool disposed = false;

            public void Dispose()
            {
                lock (thisForLock)
                {
                    if (disposed)
                        return;

                    Dispose(disposing: true);
                    GC.SuppressFinalize(this);

                    disposed = true;
                }
            }

            /// <summary>
            /// Unlocking uses the block handle kept in mPointerAlloc; a zero handle was never
            /// locked and is skipped.
            /// </summary>
            protected virtual void Dispose(bool disposing)
            {

                if (mPointerAlloc != IntPtr.Zero)
                {
                    _GlobalUnlock(mPointerAlloc);
                }

            }

            ~SafeGlobalLock()
            {
                // Undoes the lock if this object is collected without being disposed.
                Dispose(disposing: false);
            }

            #endregion

            #region コンストラクタ

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="param">GlobalAllocのポインタ</param>
            public SafeGlobalLock(IntPtr param)
            {
                mPointerAlloc = param;
                // A zero handle is not passed to GlobalLock, which leaves Pointer at zero as well.
                mPointer = (mPointerAlloc != IntPtr.Zero) ? _GlobalLock(mPointerAlloc) : mPointerAlloc;
            }

            #endregion

        }

        /// <summary>
        /// ビットマップをDIBに変換する
        /// </summary>
        /// <param name="bmp">変換するビットマップデータ</param>
        /// <returns>DIB情報</returns>
        public static SafeGlobalAlloc ConvertBitmapToDib(Bitmap bmp)
        {

            // A null bitmap yields an empty wrapper rather than an exception, so callers should
            // check Pointer for zero before using the result.
            if (bmp == null)
            {
                return new SafeGlobalAlloc(IntPtr.Zero);
            }

            // ビットマップ情報ヘッダーに設定値をセットする
            var BI = new BITMAPINFOHEADER();
            // biSize is the marshalled size of the header, 40 bytes for these eleven fields
            // (4+4+4+2+2+4+4+4+4+4+4), and readers use it to find where the palette starts.
            BI.biSize = (UInt32)Marshal.SizeOf(BI);
            BI.biWidth = bmp.Width;
            // A positive height marks a bottom-up DIB, which is why the pixel rows are written in
            // reverse order below.
            BI.biHeight = bmp.Height;
            BI.biPlanes = 1;
            // Zero is only a starting value that the switch replaces; pixel formats not listed
            // there keep 0.
            BI.biBitCount = 0;
            BI.biCompression = BI_RGB;
            // Zero is allowed for BI_RGB, where the image size follows from width, height and bit
            // count.
            BI.biSizeImage = 0;
            // Converts dots per inch to pixels per metre, e.g. 96 dpi × 39.3701 = 3779.53, which
            // rounds to 3780.
            BI.biXPelsPerMeter = (int)Math.Round(bmp.HorizontalResolution * DPI_TO_DPM);
            BI.biYPelsPerMeter = (int)Math.Round(bmp.VerticalResolution * DPI_TO_DPM);
            // The palette block written below uses this same entry count, so the header and the
            // data agree.
            BI.biClrUsed = (UInt32)(bmp.Palette.Entries.Length);
            BI.biClrImportant = 0;

            // ビットマップのピクセル書式を判定する
            switch (bmp.PixelFormat)
            {
                // Maps GDI+ pixel formats to DIB bit counts; all four 16-bit variants collapse to
                // 16, and premultiplied, plain-alpha and no-alpha 32-bit formats all become 32, so
                // the exact layout is not carried in the header.
                case PixelFormat.Format1bppIndexed:
                    BI.biBitCount = 1;
                    break;
                case PixelFormat.Format4bppIndexed:
                    BI.biBitCount = 4;
                    break;
                case PixelFormat.Format8bppIndexed:
                    BI.biBitCount = 8;
                    break;
                case PixelFormat.Format16bppRgb555:
                case PixelFormat.Format16bppRgb565:
                case PixelFormat.Format16bppArgb1555:
                case PixelFormat.Format16bppGrayScale:
                    BI.biBitCount = 16;
                    break;
                case PixelFormat.Format24bppRgb:
                    BI.biBitCount = 24;
                    break;
                case PixelFormat.Format32bppRgb:
                case PixelFormat.Format32bppPArgb:
                case PixelFormat.Format32bppArgb:
                    BI.biBitCount = 32;
                    break;
                case PixelFormat.Format48bppRgb:
                    BI.biBitCount = 48;
                    break;
                case PixelFormat.Format64bppPArgb:
                case PixelFormat.Format64bppArgb:
                    BI.biBitCount = 64;
                    break;
            }

            // ビットマップのピクセルをロックする
            BitmapData bmpdata = bmp.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadOnly, bmp.PixelFormat);
            // The finally unlocks the source pixels even if allocation or copying throws, and it
            // also runs after the DIB has been returned.
            try
            {

                // 1行辺りのバイト数とイメージサイズとカラーパレットのバイト数を取得する
                var stride = Math.Abs(bmpdata.Stride);
                // Math.Abs covers a negative Stride, which GDI+ reports for bottom-up buffers;
                // rows are padded to 4 bytes, e.g. a 101-pixel-wide 24bpp row is 303 bytes padded
                // to 304, so 100 rows take 30400 bytes.
                var imgbyte = stride * bmp.Height;
                var rgbSize = System.Runtime.InteropServices.Marshal.SizeOf(typeof(RGBQUAD));
                // One 4-byte RGBQUAD per palette entry, e.g. 256 entries for 8bpp give 1024 bytes.
                var pltsize = bmp.Palette.Entries.Length * rgbSize;
                var bisize = System.Runtime.InteropServices.Marshal.SizeOf(typeof(BITMAPINFOHEADER));

                // メモリを確保する
                var dib = new SafeGlobalAlloc(bisize + pltsize + imgbyte);
                // The block holds the header, then the palette, then the pixel rows, e.g. 40 +
                // 1024 + 30400 bytes; the lock ends with this using block, while dib stays
                // allocated for the caller.
                using (var dibLock = dib.GlobalLock())
                {

                    // メモリにビットマップ情報ヘッダーを書き込む
                    var pbisize = dibLock.Pointer;
                    // false tells the marshaller not to free old contents at the destination,
                    // which suits freshly allocated memory.
                    System.Runtime.InteropServices.Marshal.StructureToPtr(BI, pbisize, false);

                    // メモリにパレットのBGRAデータを書き込む
                    var rgb = new RGBQUAD();
                    // Palette entries follow the header directly, each written in RGBQUAD order of
                    // blue, green, red and reserved; the alpha of each Color is dropped.
                    for (int i = 0; i < bmp.Palette.Entries.Length; i++)
                    {
                        var clr = bmp.Palette.Entries[i];
                        rgb.rgbRed = clr.R;
                        rgb.rgbGreen = clr.G;
                        rgb.rgbBlue = clr.B;
                        rgb.rgbReserved = 0;
                        // Entry i lands at the block start + bisize + i × 4, e.g. entry 2 at
                        // offset 40 + 8 = 48.
                        System.Runtime.InteropServices.Marshal.StructureToPtr(rgb, (IntPtr)(pbisize.ToInt32() + bisize + (i * rgbSize)), false);
                    }

                    // メモリに1行ずつビットマップデータを書き込む
                    var srcline = new byte[stride];
                    // srcline stages one row at a time, because Marshal.Copy moves data only
                    // between managed arrays and unmanaged memory.
                    var srcoffset = bmpdata.Scan0.ToInt32();
                    // Pixel rows start after the header and the palette.
                    var dstoffset = pbisize.ToInt32() + bisize + pltsize;
                    {
                        // Source row 0, the top, goes to the last DIB row and so on, e.g. with 3
                        // rows source rows 0, 1, 2 land in DIB rows 2, 1, 0, giving the bottom-up
                        // order that the positive biHeight promises.
                        for (int srcline_index = 0, dstline_index = bmp.Height - 1; srcline_index < bmp.Height; srcline_index++, dstline_index--)
                        {
                            System.Runtime.InteropServices.Marshal.Copy((IntPtr)(srcoffset + srcline_index * stride), srcline, 0, stride);
                            System.Runtime.InteropServices.Marshal.Copy(srcline, 0, (IntPtr)(dstoffset + dstline_index * stride), stride);
                        }
                    }
                }

                // Ownership of dib passes to the caller, who must dispose it to free the global
                // memory.
                return dib;
            }
            finally
            {
                bmp.UnlockBits(bmpdata);
            }

        }

        /// <summary>
        /// DIBをビットマップに変換する
        /// </summary>
        /// <param name="dib">変換するDIBデータ</param>
        /// <returns>ビットマップ情報</returns>
        public static Bitmap ConvertDibToBitmap(SafeGlobalAlloc dib)
        {

            // Locks the caller's block for the whole read and unlocks it on exit; the block stays
            // owned by the caller and must begin with a header followed by palette and
            // uncompressed rows, as ConvertBitmapToDib writes them.
            using (var dibLock = dib.GlobalLock())
            {

                // ビットマップ情報ヘッダーを取得する
                var pbiHdr = dibLock.Pointer;
                // The rest of the layout is derived from this header alone; biSizeImage and
                // biCompression are not consulted.
                var bi = (BITMAPINFOHEADER)Marshal.PtrToStructure(pbiHdr, typeof(BITMAPINFOHEADER));

                // ピクセル書式からビットマップのピクセル書式を判定する
                var stride = (bi.biWidth * bi.biPlanes * bi.biBitCount + 31) / 32 * 4;
                // The stride above pads DIB rows to 4 bytes, e.g. width 101 at 24 bits gives (2424
                // + 31) / 32 × 4 = 76 × 4 = 304 bytes.
                PixelFormat pixformat = PixelFormat.Undefined;
                // Each bit count maps back to one format: 16 is read as Rgb555 and 32 as Rgb with
                // the fourth byte ignored, so a round trip through ConvertBitmapToDib can change
                // the pixel format; any other count leaves Undefined.
                switch (bi.biBitCount)
                {
                    case 1:
                        pixformat = PixelFormat.Format1bppIndexed;
                        break;
                    case 4:
                        pixformat = PixelFormat.Format4bppIndexed;
                        break;
                    case 8:
                        pixformat = PixelFormat.Format8bppIndexed;
                        break;
                    case 16:
                        pixformat = PixelFormat.Format16bppRgb555;
                        break;
                    case 24:
                        pixformat = PixelFormat.Format24bppRgb;
                        break;
                    case 32:
                        pixformat = PixelFormat.Format32bppRgb;
                        break;
                    case 48:
                        pixformat = PixelFormat.Format48bppRgb;
                        break;
                    case 64:
                        pixformat = PixelFormat.Format64bppArgb;
                        break;
                }

                // パレットの使用状況を判定する
                var clrused = (int)((bi.biBitCount < 16 && bi.biClrUsed == 0) ? (Math.Pow(2, bi.biBitCount)) : bi.biClrUsed);

                // パレットのサイズを含めた全体のサイズを取得する
                var rgbSize = System.Runtime.InteropServices.Marshal.SizeOf(typeof(RGBQUAD));
                // Below 16 bits a zero biClrUsed means a full palette, e.g. 8 bits gives 2^8 = 256
                // entries and 1024 palette bytes; at 16 bits or more the header value is used as
                // it stands.
                var pltsize = clrused * rgbSize;

                // ビットマップ情報ヘッダーのサイズを取得する
                var bisize = Marshal.SizeOf(typeof(BITMAPINFOHEADER));

                // ビットマップオブジェクトを作成する
                var bmp = new Bitmap(bi.biWidth, Math.Abs(bi.biHeight), pixformat);
                // Height may be negative for a top-down DIB, so the bitmap is sized with its
                // absolute value and the orientation is fixed after the copy.
                var bmpdata = bmp.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.WriteOnly, pixformat);
                try
                {
                    // Copies the smaller of the DIB row and the GDI+ row on each line, so neither
                    // buffer is overrun when their paddings differ.
                    var copysize = Math.Min(stride, Math.Abs(bmpdata.Stride));
                    var srcline = new byte[copysize];
                    // Rows are copied in stored order, so a bottom-up DIB arrives upside down and
                    // is flipped once the palette is set.
                    for (int y = 0; y < bmp.Height; y++)
                    {
                        // Row y starts at bisize + pltsize + y × stride, e.g. with 40, 1024 and a
                        // stride of 304, row 2 is at offset 1672.
                        Marshal.Copy((IntPtr)(pbiHdr.ToInt32() + bisize + pltsize + y * stride), srcline, 0, copysize);
                        Marshal.Copy(srcline, 0, (IntPtr)(bmpdata.Scan0.ToInt32() + y * bmpdata.Stride), copysize);
                    }
                }
                finally
                {
                    bmp.UnlockBits(bmpdata);
                }
                // Converts pixels per metre back to dots per inch, e.g. 3780 × 0.0254 = 96.012.
                var hRes = bi.biXPelsPerMeter * DPM_TO_DPI;
                var vRes = bi.biYPelsPerMeter * DPM_TO_DPI;
                // Zero or negative resolutions are skipped, which leaves the new Bitmap's default
                // resolution in place.
                if (0 < hRes && 0 < vRes)
                {
                    bmp.SetResolution(hRes, vRes);
                }

                // パレットを設定する
                if (0 < clrused)
                {
                    // Palette returns a copy, so the entries are edited on that copy and then
                    // assigned back to take effect.
                    var pallet = bmp.Palette;
                    // Stops at the smaller of the header's count and the bitmap's own palette
                    // size, so extra header entries are ignored.
                    for (int i = 0; (i < clrused && i < pallet.Entries.Length); i++)
                    {
                        // Entry i is read from directly after the header; the reserved byte is
                        // ignored and every color becomes fully opaque.
                        var rgb = (RGBQUAD)Marshal.PtrToStructure((IntPtr)(pbiHdr.ToInt32() + bisize + (i * rgbSize)), typeof(RGBQUAD));
                        pallet.Entries[i] = Color.FromArgb(rgb.rgbRed, rgb.rgbGreen, rgb.rgbBlue);
                    }
                    bmp.Palette = pallet;
                }

                // Y座標の向きが通常の画像表示時と異なるので、座標系を変換（X軸に対して反転）する
                if (0 < bi.biHeight)
                {
                    // Rotate180FlipX amounts to a vertical flip, turning the stored bottom-up rows
                    // into top-down order; a negative height is already top-down and is left as it
                    // is.
                    bmp.RotateFlip(RotateFlipType.Rotate180FlipX);
                }

                // The returned Bitmap holds its own copy of the pixels and does not depend on the
                // DIB, which the caller still has to dispose.
                return bmp;

            }

        }

        /// <summary>
        /// ImageFormatから、ImageCodecInfoを取得する
        /// </summary>
        /// <param name="imageFormat">イメージフォーマット</param>
        /// <returns>指定されたイメージフォーマットに等しいエンコードパラメータを表したImageCodecInfo</returns>
        public static ImageCodecInfo GetImageCodecInfo(ImageFormat imageFormat)
        {

            // すべてのイメージエンコーダーを検知する
            foreach (var codec in ImageCodecInfo.GetImageEncoders())
            {
                // Compares each encoder's format GUID with the format's GUID; the first match
                // wins, and null means no installed encoder handles the format.
                if (codec.FormatID == imageFormat.Guid)
                {
                    return codec;
                }
            }

            return null;

        }

        /// <summary>
        /// MIMEタイプから、ImageCodecInfoを取得する
        /// </summary>
        /// <param name="mimeType">MIMEタイプ</param>
        /// <returns>指定されたMIMEタイプに等しいエンコードパラメータを表したImageCodecInfo</returns>
        public static ImageCodecInfo GetImageCodecInfo(string mimeType)
        {

            // すべてのイメージエンコーダーを検知する
            foreach (var codec in ImageCodecInfo.GetImageEncoders())
            {
                // The == comparison is ordinal and case-sensitive, so a value such as image/png
                // matches but IMAGE/PNG does not.
                if (codec.MimeType == mimeType)
                {
                    return codec;
                }
            }

            return null;

        }

        /// <summary>
        /// ImageFormatRawから、ImageFormatを取得する
        /// </summary>
        /// <param name="imageFormatRaw">RAW画像フォーマット</param>
        /// <returns>指定されたイメージフォーマットに等しいエンコードパラメータを表したImageFormat</returns>
        public static ImageFormat GetImageFormatFromRawFormat(ImageFormat imageFormatRaw)
        {

            // A raw format, such as a Bitmap's RawFormat, is identified only by its GUID, so an
            // encoder is found first to get a readable description.
            var enc = GetImageCodecInfo(imageFormatRaw);
            if (enc == null)
            {
                return null;
            }

            // The lower-cased description is matched against five names; any other description,
            // like a format with no encoder, gives null.
            switch (enc.FormatDescription.ToLower())
            {
                case "bmp":
                    return ImageFormat.Bmp;
                case "gif":
                    return ImageFormat.Gif;
                case "jpeg":
                    return ImageFormat.Jpeg;
                case "png":
                    return ImageFormat.Png;
                case "tiff":
                    return ImageFormat.Tiff;
                default:
                    return null;
            }

        }

        /// <summary>
        /// プロパティID: IFD (圧縮方式)
        /// </summary>
        private static readonly int PROPERTY_ID_TIFF_COMPRESSION = 259;

        /// <summary>
        /// TIFFイメージから、ImageFormatを取得する
        /// </summary>
        /// <param name="bmpTiff">TIFFビットマップ</param>
        /// <returns>指定されたTIFFイメージから判定したImageEncoderValue</returns>
        public static EncoderValue GetCompressionEncoderValueFromTiffBitmap(Bitmap bmpTiff)
        {
            
            // TIFFイメージを指定していない場合
            if (bmpTiff == null)
            {
                // ColorTypeCMYK is the fallback result here, used for a null bitmap and for every
                // case below that finds no listed compression code.
                return EncoderValue.ColorTypeCMYK;
            }

            // TIFFの圧縮方式を取得する
            var enc = EncoderValue.ColorTypeCMYK;
            // PropertyIdList is searched first because GetPropertyItem throws when the tag is
            // absent.
            var pf = (0 <= Array.IndexOf(bmpTiff.PropertyIdList, PROPERTY_ID_TIFF_COMPRESSION)) ? bmpTiff.GetPropertyItem(PROPERTY_ID_TIFF_COMPRESSION) : null;
            if (pf != null)
            {
                // Only a 2-byte value, a single SHORT, is decoded; values of any other length keep
                // the fallback.
                if (pf.Value.Length == 2)
                {

                    // プロパティ内の圧縮情報フォーマットの桁数についてのみ判定する。
                    switch (BitConverter.ToUInt16(pf.Value, 0))
                    {
                        // Codes are mapped one to one to encoder values; code 2 and any unlisted
                        // code keep the fallback, and 32773 maps to CompressionRle.
                        case 1:
                            enc = EncoderValue.CompressionNone;
                            break;
                        case 2:
                            break;
                        case 3:
                            enc = EncoderValue.CompressionCCITT3;
                            break;
                        case 4:
                            enc = EncoderValue.CompressionCCITT4;
                            break;
                        case 5:
                            enc = EncoderValue.CompressionLZW;
                            break;
                        case 32773:
                            enc = EncoderValue.CompressionRle;
                            break;
                        default:
                            break;
                    }

                }
            }

            return enc;

        }

        /// <summary>
        /// 作業フォルダー用Dispose安全クラス
        /// </summary>
        public class SafeWorkFolder : IDisposable
        {
            #region フィールド定義

            /// <summary>
            /// 作業フォルダーパス
            /// </summary>
            private string mPath = "";

            #endregion

            #region プロパティ

            /// <summary>
            /// 作業フォルダーパス
            /// </summary>
            public string Path
            {
                // Set only after CreateDirectory has succeeded inside the constructor.
                get { return mPath; }
            }

            #endregion

            #region Disposableパターン実装

            /// <summary>
            /// スレッドセーフ用オブジェクト
            /// </summary>
            private readonly object thisForLock = new object();

            /// <summary>
            /// Disposed済フラグ（二重実行防止用）
            /// </summary>
            private bool disposed = false;

            public void Dispose()
            {
                lock (thisForLock)
                {
                    if (disposed)
                        return;

                    Dispose(disposing: true);
                    GC.SuppressFinalize(this);

                    disposed = true;
                }
            }

            /// <summary>
            /// Deletion runs on a thread-pool task so Dispose returns at once; the folder may still
            /// exist for a while afterwards, and a final failure is not reported to anyone.
            /// </summary>
            protected virtual void Dispose(bool disposing)
            {

                // 作業フォルダーの破棄
                Task.Run(() =>
                {
                    var sw = System.Diagnostics.Stopwatch.StartNew();
                    // Stops after 61 attempts (the first plus 60 retries) or once 60000 ms have
                    // passed, whichever comes first.
                    for (int i = 0; (sw.ElapsedMilliseconds < QrUtilityLib.RETRY_DELETE_WORK_FOLDER_MAX_TIMEOUT) && (i < QrUtilityLib.RETRY_DELETE_WORK_FOLDER_MAX_COUNT + 1); i++)
                    {

                        // 初期削除要求でない場合は、削除リトライ前にスレッドスリープする
                        if (0 < i)
                        {
                            // Waits 1000 ms only between attempts, never before the first one.
                            System.Threading.Thread.Sleep(RETRY_DELETE_WORK_FOLDER_WAIT_TIME);
                        }

                        try
                        {
                            // A folder that is already gone counts as success and ends the loop.
                            if (!System.IO.Directory.Exists(mPath))
                            {
                                break;
                            }
                            // recursive true removes contained files and subfolders too; a file
                            // still in use makes the call throw.
                            System.IO.Directory.Delete(mPath, true);
                        }
                        catch
                        {
                            // Any exception moves on to the next attempt after the wait.
                            continue;
                        }

                        // Reached only after a delete that did not throw.
                        break;

                    }
                    sw.Stop();
                });

            }

            ~SafeWorkFolder()
            {
                // An undisposed folder is still removed once the object is collected.
                Dispose(disposing: false);
            }

            #endregion

            #region コンストラクタ

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="baseFolderName">作業フォルダーベースパス（制約条件を細かく調べると重くなるので、作業フォルダーが作成できない場合は即例外判定）</param>
            /// <param name="prefix">フォルダー作成プレフィックス</param>
            public SafeWorkFolder(string baseFolderName = "", string prefix = "")
            {

                // ベースフォルダーの指定がある場合は、存在チェックを行う
                if (0 < baseFolderName.Length)
                {
                    // Only an explicitly given base folder is checked; with an empty one the
                    // folder name is relative and so is created under the current working
                    // directory.
                    if (!System.IO.Directory.Exists(baseFolderName))
                    {
                        throw new QrUtilityException("指定されたパスが見つかりません。指定された値 [{0}]", baseFolderName);
                    }
                }

                // プロセスIDとスレッドIDを取得して作業フォルダー名を作成する
                var processId = 0;
                // Process is disposable, so its handle is released right after reading Id.
                using (var ps = System.Diagnostics.Process.GetCurrentProcess())
                {
                    processId = ps.Id;
                }
                var threadId = System.Threading.Thread.CurrentThread.ManagedThreadId;

                // 作業フォルダー名を作成する
                if (baseFolderName != "")
                {
                    // Appends a backslash so the new name sits inside the base folder, e.g. work
                    // becomes work\.
                    baseFolderName += "\\";
                }
                // The name is prefix~pid~tid in hexadecimal, e.g. prefix tmp, process 4660 and
                // thread 10 give tmp~1234~a.
                var folderName = string.Format("{0}~{1:x}~{2:x}", prefix, processId, threadId);
                var outputPath = "";
                try
                {
                    // A hexadecimal counter suffix is raised until a free name is found, e.g.
                    // tmp~1234~a~0, then tmp~1234~a~1.
                    int i = 0;
                    while (true)
                    {
                        outputPath = string.Format("{0}{1}~{2:x}", baseFolderName, folderName, i);
                        // Names already on disk, for example left over from an earlier run with
                        // the same ids, are skipped.
                        if (!System.IO.Directory.Exists(outputPath))
                        {
                            System.IO.Directory.CreateDirectory(outputPath);
                            mPath = outputPath;
                            break;
                        }
                        i++;
                    }
                }
                catch
                {
                    // Any failure inside the loop, such as an invalid path or missing permission,
                    // is rethrown as QrUtilityException with the last path tried; the original
                    // exception is not passed on.
                    throw new QrUtilityException("作業フォルダーの作成に失敗しました。指定された値 [{0}]", outputPath);
                }

            }

            #endregion

        }

        /// <summary>
        /// 常駐スレッド安全クラス
        /// </summary>
        public class ResidentThread : IDisposable
        {

            #region フィールド定義

            /// <summary>
            /// スレッドアパートメントステート
            /// </summary>
            private ApartmentState mApartmentState = ApartmentState.STA;

            /// <summary>
            /// 常駐スレッド（動的）
            /// </summary>
            private Thread mResidentThread = null;

            /// <summary>
            /// スレッド終了時に呼ばれるメソッド
            /// </summary>
            private Action mFinalizer = null;

            /// <summary>
            /// メソッド実行エントリーキュー
            /// </summary>
            private BlockingCollection<MethodEntry> mMethodEntryQueues = new BlockingCollection<MethodEntry>();

            #endregion

            #region プロパティ

            /// <summary>
            /// スレッドアパートメントステート
            /// </summary>
            public ApartmentState ApartmentState
            {
                // Reports the apartment state requested at construction, which is applied to the
                // worker before it starts.
                get { return mApartmentState; }
            }

            /// <summary>
            /// スレッド終了時に呼ばれるメソッド
            /// </summary>
            public Action Finalizer
            {
                // Replaces the callback that the worker runs as it ends; Dispose clears it after
                // the thread has stopped.
                set { mFinalizer = value; }
            }

            #endregion

            #region Disposableパターン実装

            /// <summary>
            /// スレッドセーフ用オブジェクト
            /// </summary>
            private readonly object thisForLock = new object();

            /// <summary>
            /// Disposed済フラグ（二重実行防止用）
            /// </summary>
            private bool disposed = false;

            public void Dispose()
            {
                lock (thisForLock)
                {
                    if (disposed)
                        return;

                    Dispose(disposing: true);
                    GC.SuppressFinalize(this);

                    disposed = true;
                }
            }

            /// <summary>
            /// Aborting raises ThreadAbortException in the worker, which the loops rethrow; the
            /// outer catch and finally then run mFinalizer before Join returns.
            /// </summary>
            protected virtual void Dispose(bool disposing)
            {

                if (mResidentThread != null)
                {
                    // スレッド終了を依頼し、スレッド終了を待つ
                    mResidentThread.Abort();
                    // Join blocks until the worker has fully ended, including its finalizer
                    // callback.
                    mResidentThread.Join();

                    // スレッドオブジェクトを初期化する
                    mResidentThread = null;
                    // With the thread reference cleared, later Invoke calls throw instead of
                    // queueing work.
                    mFinalizer = null;
                }

            }

            ~ResidentThread()
            {
                // Stops the worker if the owner never disposed this object.
                Dispose(disposing: false);
            }

            #endregion

            #region コンストラクタ

            /// <summary>
            /// コンストラクタ
            /// </summary>
            /// <param name="apartmentState">スレッドアパートメントステート</param>
            /// <param name="finalizer">常駐スレッドが終了するときに呼ばれるメソッド</param>
            public ResidentThread(ApartmentState apartmentState = ApartmentState.STA, Action finalizer = null)
            {

                // 初期化
                mApartmentState = apartmentState;
                mFinalizer = finalizer;

                // 常駐スレッドの作成
                mResidentThread = new Thread(() =>
                {

                    // The outer try returns on any exception that escapes the loop, and its
                    // finally runs mFinalizer once as the thread ends.
                    try
                    {

                        // メソッド実行エントリーがInvokeで書き込まれるのを待機する
                        using (mMethodEntryQueues)
                        {

                            // The loop has no normal exit; only an exception rethrown below ends
                            // it.
                            while (true)
                            {

                                // TryTake with a timeout of -1 waits without limit, so the thread
                                // sleeps until Invoke adds an entry; this inner try keeps the
                                // worker alive when one request fails unexpectedly.
                                try
                                {

                                    // メソッド実行要求入力があるまで待機する
                                    if (mMethodEntryQueues.TryTake(out MethodEntry me, -1))
                                    {

                                        // メソッドを実行する
                                        var mr = new MethodResult();
                                        // Exceptions from the method are captured into the result
                                        // so Invoke can rethrow them on the caller's thread;
                                        // ThreadAbortException is rethrown so that an abort stops
                                        // the worker rather than being reported as a result.
                                        try
                                        {

                                            // 正常終了
                                            mr.Result = me.Method();

                                        }
                                        catch (ThreadAbortException ex)
                                        {
                                            // スレッド終了
                                            throw ex;
                                        }
                                        catch (Exception ex)
                                        {

                                            // 異常系の場合は、呼び出し側に送り返す
                                            mr.Ex = ex;

                                        }

                                        // 実行結果を送信する
                                        me.ResultQueues.Add(mr);

                                    }


                                }
                                catch (ThreadAbortException ex)
                                {
                                    // Same rule as inside: an abort must leave the loop, while any
                                    // other error is dropped and the next request is awaited.
                                    throw ex;
                                }
                                catch
                                {
                                }

                            }

                        }

                    }
                    catch
                    {
                        // Ends the thread quietly; the finally below still runs first.
                        return;
                    }
                    finally
                    {

                        try
                        {
                            // Exceptions from the callback are swallowed so they cannot end the
                            // process from this background thread.
                            mFinalizer?.Invoke();
                        }
                        catch
                        {
                        }

                    }

                });

                // スレッドパートメントを設定する
                mResidentThread.SetApartmentState(apartmentState);

                // スレッドをバックグラウンドで実行するように設定し、スレッドを開始する
                mResidentThread.IsBackground = true;
                // STA or MTA must be set before Start, which is why it is applied here; the
                // background flag lets the process exit without disposing this object.
                mResidentThread.Start();

            }

            #endregion

            #region メソッド

            /// <summary>
            /// メソッド実行（常駐スレッドで処理実行し、呼び出し元のスレッドはブロックする）
            /// </summary>
            /// <param name="method">実行するメソッド</param>
            /// <returns>メソッド実行結果</returns>
            public int Invoke(Func<int> method)
            {

                // 常駐スレッドが存在しているかを判定する
                if (mResidentThread == null)
                {
                    // Null once Dispose has run, so calls after disposal fail here.
                    throw new QrUtilityException("メソッドを実行する常駐スレッドが存在しません。");
                }

                // 常駐スレッドで実行するメソッドを指定しているかを判定する
                if (method == null)
                {
                    throw new QrUtilityException("実行するメソッドを指定してください。");
                }

                // 常駐スレッドにメソッドを渡す
                using (var me = new MethodEntry(method))
                {

                    // メソッド実行リクエストを送信する
                    mMethodEntryQueues.Add(me);

                    // メソッド実行レスポンスを取得する
                    if (me.ResultQueues.TryTake(out MethodResult mr, -1))
                    {
                        // The reply has arrived; each call has its own reply queue inside
                        // MethodEntry, so concurrent callers never receive each other's results,
                        // and the worker runs entries one at a time in queue order.
                        if (mr.Ex != null)
                        {
                            // The worker's exception is rethrown on the calling thread.
                            throw mr.Ex;
                        }
                        return mr.Result;
                    }

                }

                // Reached only when TryTake reports no item despite waiting without limit.
                throw new QrUtilityException("常駐スレッドによるメソッド実行にて、実行結果の取得に失敗しました。");

            }

            /// <summary>
            /// メソッド実行エントリー
            /// </summary>
            private class MethodEntry : IDisposable
            {

                #region プロパティ

                /// <summary>
                /// メソッド
                /// </summary>
                public Func<int> Method { get; set; }

                /// <summary>
                /// 実行結果レスポンスキュー
                /// </summary>
                public BlockingCollection<MethodResult> ResultQueues { get; }

                #endregion

                #region Disposableパターン実装
                
                /// <summary>
                /// スレッドセーフ用オブジェクト
                /// </summary>
                private readonly object thisForLock = new object();

                /// <summary>
                /// Disposed済フラグ（二重実行防止用）
                /// </summary>
                private bool disposed = false;

                public void Dispose()
                {
                    lock (thisForLock)
                    {
                        if (disposed)
                            return;

                        Dispose(disposing: true);
                        GC.SuppressFinalize(this);

                        disposed = true;
                    }
                }

                protected virtual void Dispose(bool disposing)
                {
                    if (disposing)
                    {
                        // Only the reply queue is released, and only on an explicit Dispose;
                        // Invoke disposes the entry after reading the reply, once the worker has
                        // already added its result.
                        ResultQueues?.Dispose();
                    }
                }

                ~MethodEntry()
                {
                    Dispose(disposing: false);
                }

                #endregion

                #region コンストラクタ

                /// <summary>
                /// コンストラクタ
                /// </summary>
                /// <param name="method">メソッド</param>
                public MethodEntry(Func<int> method = null)
                {
                    Method = method;
                    // A fresh reply queue per entry carries the single result of this entry back
                    // to the waiting Invoke.
                    ResultQueues = new BlockingCollection<MethodResult>();
                }

                #endregion

            }

            /// <summary>
            /// メソッド実行結果
            /// </summary>
            private class MethodResult
            {

                #region プロパティ

                /// <summary>
                /// メソッド実行結果
                /// </summary>
                public int Result { get; set; }

                /// <summary>
                /// 実行例外
                /// </summary>
                public Exception Ex { get; set; }

                #endregion

                #region コンストラクタ

                /// <summary>
                /// コンストラクタ
                /// </summary>
                public MethodResult()
                {
                }

                #endregion

            }

            #endregion

        }

        #endregion

    }

}
