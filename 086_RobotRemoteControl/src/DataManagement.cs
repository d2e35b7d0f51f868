/*
 * Static exchange point between the socket side (SocketCommunication) and the screens (FormMain,
 * MyForm) for four kinds of data, each guarded by its own lock object. Display and LED data go
 * from SocketCommunication to FormMain in two hops, each hop gated by the cDirty flag. Button data
 * goes the other way, from FormMain to SocketCommunication. Colour settings are stored once and
 * handed out as copies to three screens, and route lines are replaced as a whole and then read by
 * index.
 */
using System.Collections.Generic;

namespace RobotRemoteControl
{
    /// <summary>
    /// DataManagementクラス
    /// </summary>
    internal class DataManagement
    {
        #region メンバ変数

        /// <summary>
        /// ルートファイル読み込みデータ
        /// </summary>
        public static List<string> RouteFileReadDatas = new List<string>();

        /// <summary>
        /// モニター表示状態格納
        /// </summary>
        public static Common.TPOutputTable TPOutputTbl;

        /// <summary>
        /// 入力情報格納
        /// </summary>
        public static Common.TPInputTable TPInputTbl;

        /// <summary>
        /// モニター用表示部情報格納
        /// </summary>
        public static Common.LcdColorInformation LcdColorInfo;

        /// <summary>
        /// モニター表示用ロックオブジェクト
        /// </summary>
        public static object MonitorLEDLockObject = new object();

        /// <summary>
        /// ボタン表示用ロックオブジェクト
        /// </summary>
        public static object ButtonLockObject = new object();

        /// <summary>
        /// 色表示用ロックオブジェクト
        /// </summary>
        public static object LcdColorLockObject = new object();

        /// <summary>
        /// ルート用ロックオブジェクト
        /// </summary>
        public static object RouteLockObject = new object();

        #endregion メンバ変数

        #region メソッド

        /// <summary>
        /// Monitor表示情報を設定
        /// </summary>
        public static void MonitorLEDInfoSetting()
        {
            lock (MonitorLEDLockObject)
            {
                // The copy only happens when the socket side has marked new data, so an unchanged
                // table is not copied again on every call.
                if (SocketCommunication.TPOutputTbl.cDirty == true)
                {
                    // Clone copies cDirty as well, so the stored copy keeps cDirty true. That is
                    // what lets MonitorLEDInfoGetting see it as new.
                    TPOutputTbl = SocketCommunication.TPOutputTbl.Clone();
                    // Clearing the flag only after the clone makes the clone keep true while the
                    // socket side goes back to clean, all under one lock.
                    SocketCommunication.TPOutputTbl.cDirty = false;
                }
            }
        }

        /// <summary>
        /// Monitor表示情報を取得
        /// </summary>
        /// <returns>情報有無のステータス返送</returns>
        public static bool MonitorLEDInfoGetting()
        {
            lock (MonitorLEDLockObject)
            {
                if (TPOutputTbl.cDirty == true)
                {
                    FormMain.TPOutputTbl = TPOutputTbl.Clone();
                    // FormMain's copy still carries cDirty true, because it was cloned before this
                    // flag was cleared here.
                    TPOutputTbl.cDirty = false;
                }
            }

            // True is returned whether or not anything was copied.
            return true;
        }

        /// <summary>
        /// ボタン押下情報を設定
        /// </summary>
        public static void ButtonInfoSetting()
        {
            lock (ButtonLockObject)
            {
                // Unlike the display path, there is no dirty check: the whole button table is
                // copied on each call. A null ButtonInfo stays null in the copy.
                TPInputTbl = FormMain.TPInputTbl.Clone();
            }
        }

        /// <summary>
        /// ボタン押下情報を取得
        /// </summary>
        public static void ButtonInfoGetting()
        {
            lock (ButtonLockObject)
            {
                SocketCommunication.TPInputTbl = TPInputTbl.Clone();
            }
        }

        /// <summary>
        /// Lcd情報を設定
        /// </summary>
        /// <param name="lcdColorInfo">lcd色情報</param>
        public static void LcdInfoSetting(Common.LcdColorInformation lcdColorInfo)
        {
            lock (LcdColorLockObject)
            {
                // The struct holds only Color values, so the assignment stores an independent
                // copy.
                LcdColorInfo = lcdColorInfo;
            }
        }

        /// <summary>
        /// Lcd情報を取得
        /// </summary>
        /// <returns>情報有無のステータス返送</returns>
        public static bool LcdInfoGetting()
        {
            lock (LcdColorLockObject)
            {
                // Each of the three receivers gets its own clone, so a change on one screen does
                // not reach the others or the stored value.
                MyForm.FormCharacterColorSetting.LcdColorInfo = LcdColorInfo.Clone();
                MyForm.FormLcdBackgroundColorSetting.LcdColorInfo = LcdColorInfo.Clone();
                FormMain.LcdColorInfo = LcdColorInfo.Clone();
            }

            return true;
        }

        /// <summary>
        /// ルート情報を設定
        /// </summary>
        /// <param name="routeInfo">ルート情報</param>
        public static void RouteInfoSetting(List<string> routeInfo)
        {
            lock (RouteLockObject)
            {
                // The list is copied, so later changes to the caller's list do not change the
                // stored route lines.
                RouteFileReadDatas = new List<string>(routeInfo);
            }
        }

        /// <summary>
        /// ルート情報を取得
        /// </summary>
        /// <param name="datanum">要求値</param>
        /// <param name="routedata">該当ルート値</param>
        /// <returns>情報有無のステータス返送</returns>
        public static bool RouteInfoGetting(int datanum, out string routedata)
        {
            lock (RouteLockObject)
            {
                // A datanum at or past Count means no more data; false is returned.
                if (datanum >= RouteFileReadDatas.Count)
                {
                    routedata = null;
                    return false;
                }
                // With three lines stored, datanum 2 returns the third line and datanum 3 takes
                // the branch above.
                routedata = RouteFileReadDatas[datanum];
            }

            // Returns true when data was found.
            return true;
        }
        #endregion メソッド
    }
}
