/*
 * Declares native bindings to CAPSSRVR.DLL for listing, selecting and punching VPS files on a
 * MAPPS V S PC, along with the fixed-layout structs they exchange. Every call takes a LoginInfo
 * and an ErrInfo by reference. List calls fill struct arrays that the caller allocates, and names
 * travel as byte buffers passed by reference to their first byte. Structs with byte arrays need
 * Init before use.
 */
using System;
using System.Runtime.InteropServices;

namespace EvlaTix.KML.Machine.Focas.MAPPSVS
{
    public class MappsVs  
    {     
        /// <summary>
        /// ConnectTypeMapps5 equals the 7 noted on LoginInfo.ConnectType, and Init sets neither
        /// ConnectType nor PortNumber, so they stay zero unless assigned.
        /// </summary>
        public const int PortNumberMapps5 = 1391;
        public const int ConnectTypeMapps5 = 7;

        #region C#に移植する際に、pack(4)を指定する必用がある。
        /// <summary>
        /// With Pack = 4, the four byte arrays fill 208 bytes, ConnectType sits at offset 208,
        /// Reserved follows, and PortNumber lands at offset 212, for 216 bytes in all; resizing or
        /// reordering a field shifts what the native side reads.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 4)]
        public struct LoginInfo
        {
            // MAPPS V S PC 端末の IP アドレス(xxx.xxx.xxx.xxx)
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 16)]
            public byte[] IpAddress;

            // MAPPS V S PC 端末ログイン時のユーザ ID
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
            public byte[] UserId;      

            // MAPPS V S PC 端末ログイン時のパスワード
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
            public byte[] Password;

            // MAPPS V S PC 端末ログイン時のドメイン
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 64)]
            public byte[] Domain;

            // 接続形態コード
            public byte ConnectType; // 7 FTPオーバクレーム

            // 予備(初期値 null)
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 3)]
            public byte[] Reserved;

            // 通信ポート番号を指定する(未使用)
            public int PortNumber;

            /// <summary>
            /// Allocates each array at exactly its SizeConst length, because a by-value array of
            /// any other length fails to marshal.
            /// </summary>
            public void Init()
            {
                Reserved = new byte[3];
                Domain = new byte[64];
                Password = new byte[64];
                UserId = new byte[64];
                IpAddress = new byte[16];
            }
        }
        #endregion

        #region 例外処理にてthrowされるエラー情報を格納する
        /// <summary>
        /// Five sequential Int32 values, 20 bytes, laid out through the auto-property backing
        /// fields in declaration order.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 4)]
        public struct ErrInfo
        {
            // API 関数部分で発生したエラーのコード
            public Int32 ApiCode { get; set; }

            // MAPPS V S API ライブラリ内部で発生したエラーのコード
            public Int32 ApiRet { get; set; }

            // MAPPS V S API 管理情報でエラー詳細が管理されている総数
            public Int32 ApiDetail { get; set; }

            // MAPPS V S で発生した MAPPSService のエラーコードと MAPPS V S の内部で利用しているエラーコード
            public Int32 MappsRet { get; set; }

            // MAPPS V S API が利用しているアプリケーション間での通信エラーコード
            public Int32 ComRet { get; set; }
        }
        #endregion

        /// <summary>
        /// Backed by short, so the head number marshals as a 16-bit value; the values above HEAD3
        /// are not contiguous.
        /// </summary>
        public enum HeadType : short
        {
            ALL = 0,
            Head1 = 1,
            HEAD2 = 2,
            HEAD3 = 3,
            Loader = 11,
            HeadMulti = 12,
            M198 = 13
        }

        #region  ▽VPSファイル
                #region V P S ファイル一覧格納情報
                /// <summary>
                /// Two shorts followed by three ints make 16 bytes with no padding.
                /// </summary>
                [StructLayout(LayoutKind.Sequential, Pack = 4)]
        public struct NcPrgListInfo
        {
            public short RegisteredProgramNumber { get; set; }

            public short AvailableProgramNumber { get; set; }

            public int RegisteredArea { get; set; }

            public int AvailableArea { get; set; }

            public int ProgNameDispSpec { get; set; }
        }
        #endregion

        #region VPSファイル一覧取得。1個目のVPSファイル名を取得する時に使用する。
        
        /**
        * @brief			VPSファイル情報取得する
        * @param[in]	lpLoginInfo			ログイン情報
        * @param[out]	lpErr				例外処理にてthrowされるエラー情報
        * @param[in]	headType			ヘッド番号
        * @param[out]	lpVpsFileList		Vpsファイル一覧
        * @param[out]	d					Vpsファイル一覧格納情報
        * @return		int					
        */
        [DllImport("CAPSSRVR.DLL", EntryPoint = "Rdsn_UdiGetVpsFileList")]
        public static extern int Rdsn_UdiGetVpsFileList(
            ref LoginInfo lpLoginInfo,
            ref ErrInfo lpErr,
            HeadType headType,
            [In, Out] VPSFileList[] lpVpsFileList,
            ref NcPrgListInfo d
            );

        /// <summary>
        /// Each element is 261 + 16 + 24 = 301 bytes. The caller sizes the array and calls Init on
        /// every element first, since the native side writes into the array it is given.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 4)]
        public struct VPSFileList
        {
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256 + 5)]
            public byte[] FileName;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 16)]
            public byte[] FileSize;
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4 * 6)]
            public byte[] UpdateDate;

            /// <summary>
            /// These lengths must stay equal to the SizeConst values above.
            /// </summary>
            public void Init()
            {
                FileName = new byte[261];
                FileSize = new byte[16];
                UpdateDate = new byte[24];
            }
        }
        #endregion

        #region ▽2つ以上目のVPSファイル名を取得する際に使用する。
        /// <summary>
        /// pSrcPathName is passed as a ref to the first byte of a name buffer, as in ref buf[0], so
        /// the native code reads the whole buffer through that address.
        /// </summary>
        [DllImport("CAPSSRVR.DLL", EntryPoint = "Rdsn_UdiGetNcProgListInVpsFile")]
        public static extern int Rdsn_UdiGetNcProgListInVpsFile(
            ref LoginInfo lpLoginInfo,
            ref ErrInfo lpErr,
            HeadType headType,
            ref byte pSrcPathName,
            [In, Out] FileList[] lpFileList
            );
        #endregion

        /// <summary>
        /// Holds the same 261-byte name field as VPSFileList.FileName, without size or date.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 4)]
        public struct FileList
        {
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256 + 5)]
            public byte[] FileName;

            public void Init()
            {
                FileName = new byte[261];
            }
        }
        #endregion

        /**
        * @brief			選択VPSファイル取得する
        * @param[in]	lpLoginInfo		ログイン情報
        * @param[out]	lpErr			例外処理にてthrowされるエラー情報
        * @param[in]	headType		ヘッド番号
        * @param[in]	pSrcPathName	取得した選択VPSファイル情報（ファイル名）
        * @return		int				
        */
        [DllImport("CAPSSRVR.DLL", EntryPoint = "Rdsn_UdiGetSelectedVpsFile")]
        public static extern int Rdsn_UdiGetSelectedVpsFile(
            ref LoginInfo lpLoginInfo,
            ref ErrInfo lpErr,
            HeadType headType,
            ref byte pSrcPathName
            );
        
        /// <summary>
        /// The source name and destination path are both byte buffers passed through their first
        /// element.
        /// </summary>
        [DllImport("CAPSSRVR.DLL", EntryPoint = "Rdsn_UdiPunchVpsFile")]
        public static extern int Rdsn_UdiPunchVpsFile(
            ref LoginInfo lpLoginInfo,
            ref ErrInfo lpErr,
            HeadType headType,
            ref byte pSrcVpsFileName,
            ref byte pDestPathName,
            short outputFileType);

        /// <summary>
        /// Takes the same arguments as Rdsn_UdiPunchVpsFile, plus a short subHeadType after
        /// headType.
        /// </summary>
        [DllImport("CAPSSRVR.DLL", EntryPoint = "Rdsn_UdiPunchVpsFile2")]
        public static extern int Rdsn_UdiPunchVpsFile2(
            ref LoginInfo lpLoginInfo,
            ref ErrInfo lpErr,
            HeadType headType,
            short subHeadType,
            ref byte pSrcVpsFileName,
            ref byte pDestPathName,
            short outputFileType);

        //▽ Rdsn_UdiGetLastResultは一番最後のAPI関数に対する結果情報を取得する。
        [DllImport("CAPSSRVR.DLL", EntryPoint = "Rdsn_UdiGetLastResult")]
        public static extern int Rdsn_UdiGetLastResult(
            [In, Out] ResultInfo[] info,
            uint maxCount);

        /// <summary>
        /// Each entry holds one 261-byte text slot. Keep maxCount no larger than the array length,
        /// because the native side receives only a pointer to the elements.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 4)]
        public struct ResultInfo
        {
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 256 + 5)]
            public byte[] Result;

            /// <summary>
            /// Call this on each element before passing the array.
            /// </summary>
            public void Init()
            {
                Result = new byte[261];
            }
        }

        
    }
}
