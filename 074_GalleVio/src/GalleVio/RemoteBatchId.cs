/*
 * Wraps a Guid in a value type that names a remote batch job. Conversions run both ways between it
 * and Guid, and a fixed set of well-known job ids is exposed as static properties. Each well-known
 * property parses its literal text into a new instance on every read, so callers get equal values
 * but never a shared object. Create draws a random Guid for an ad-hoc id, and the string
 * constructor parses an existing one. Offset derives a related id from an existing one through the
 * shared Guid extension.
 */
using Ralvero.Common.Data;
using System;
using System.ComponentModel;

namespace GalleVio
{
    /// <summary>
    /// バッチ識別ID
    /// </summary>
    public struct RemoteBatchId
    {
        /// <summary>識別ID</summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public Guid Id { get; set; }

        /// <inheritdoc cref="RemoteBatchId"/>
        public RemoteBatchId(string id)
        {
            // new Guid(string) throws ArgumentNullException for null and FormatException for text
            // it cannot parse. Every well-known property below builds its value through this
            // constructor, so it would fail the same way on a bad literal.
            Id = new Guid(id);
        }

        /// <inheritdoc cref="RemoteBatchId"/>
        public static RemoteBatchId Create()
        {
            // Before this assignment Id holds Guid.Empty, which is also what
            // default(RemoteBatchId) carries. Only this factory or an explicit value gives a
            // non-empty id.
            return new RemoteBatchId() { Id = Guid.NewGuid() };
        }

        // 文字列
        /// <inheritdoc />
        public override string ToString()
        {
            // Uses Guid's default format: lowercase hex in 8-4-4-4-12 groups with hyphens. The
            // uppercase literals below therefore come back lowercased, and the text parses back
            // through the string constructor.
            return Id.ToString();
        }

        // Guid-RemoteBatchId
        /// <summary><see cref="Guid"/>から暗黙キャスト</summary>
        public static implicit operator RemoteBatchId(Guid value)
        {
            // Because the conversion is implicit, a Guid can be passed anywhere a RemoteBatchId is
            // expected. No check is made, so Guid.Empty converts like any other value.
            return new RemoteBatchId() { Id = value };
        }

        /// <summary><see cref="Guid"/>への暗黙キャスト</summary>
        public static implicit operator Guid(RemoteBatchId value)
        {
            // Together with the conversion above, this lets an id travel as a plain Guid and be
            // rewrapped afterwards without loss.
            return value.Id;
        }

        /// <summary>
        /// Delegates to the IsDefault extension from Ralvero.Common.Data on the wrapped Guid; the
        /// struct keeps no separate flag.
        /// </summary>
        public bool IsDefault
        {
            get { return this.Id.IsDefault(); }
        }

        // 既知のバッチID
        /// <summary>Aggregate</summary>
        public static RemoteBatchId Aggregate
        {
            // Known ids are parsed from their literal on every get rather than cached, so they
            // compare by Guid value, not by instance. Changing a literal changes the id that
            // property yields.
            get { return new RemoteBatchId("3CB7ED05-FBD7-40B1-8E3C-C724621F73C7"); }
        }

        /// <summary>
        /// CalcDayAggregate has no summary of its own. Like the rest, it returns a freshly parsed
        /// instance on every read.
        /// </summary>
        public static RemoteBatchId CalcDayAggregate
        {
            get { return new RemoteBatchId("27073F3B-5854-47E1-B57C-D6D48F4F427C"); }
        }

        /// <summary>重複データ削除</summary>
        public static RemoteBatchId DeleteDuplicate
        {
            get { return new RemoteBatchId("C2040ACA-ED97-414D-80F7-C4EEABBD8D9D"); }
        }

        /// <summary>週・月集計データ算出処理</summary>
        public static RemoteBatchId CalcWeekMonthAggregate
        {
            get { return new RemoteBatchId("03363DA7-437F-42DC-9A64-2F8A5522BF6A"); }
        }

        /// <summary>MC無し集計データ削除</summary>
        public static RemoteBatchId DeleteNotExistMcId
        {
            get { return new RemoteBatchId("EE9DAC1C-E7B2-417A-91A2-06915D33875D"); }
        }

        /// <summary>(WinServer) 集計任せ検出メッセージ送信</summary>
        public static RemoteBatchId SendTerms
        {
            get { return new RemoteBatchId("1F043AFA-492A-4E45-84E0-499DA2E52317"); }
        }
        /// <summary>(WinServer) 人感サイレンイベント送信</summary>
        public static RemoteBatchId SendHumanDetectTerms
        {
            get { return new RemoteBatchId("17E4FE64-C0D5-4F95-B30A-C83282DAD1B8"); }
        }

        /// <summary>生産計画情報の更新</summary>
        public static RemoteBatchId ProductionPlanUpdate
        {
            get { return new RemoteBatchId("70910B51-57D6-43AC-B477-62623B331720"); }
        }

        /// <summary>生産予定数の更新</summary>
        public static RemoteBatchId ProductionVolumeUpdate
        {
            get { return new RemoteBatchId("04073B48-9304-4321-BA44-76BB921F9F8A"); }
        }

        /// <summary>ネットワーク変更通知</summary>
        public static RemoteBatchId CallbackNotify
        {
            get { return new RemoteBatchId("9BE0B5E9-55BA-40C6-BF32-AAEFCDDFD111"); }
        }

        /// <summary>切削条件の更新</summary>
        public static RemoteBatchId CuttingConditionUpdate
        {
            get { return new RemoteBatchId("6BC1E813-D881-4AC4-B181-D1EA164D20B5"); }
        }

        /// <summary>溶接条件の更新</summary>
        public static RemoteBatchId WeldingConditionUpdate
        {
            get { return new RemoteBatchId("2DE6B337-3515-4709-9FFB-69A82163C406"); }
        }

        /// <summary>webAPIの更新</summary>
        public static RemoteBatchId WebApiHistoryUpdate
        {
            get { return new RemoteBatchId("91DBB7ED-23F1-411A-9D4C-B102022C76D8"); }
        }

        /// <summary>MCの削除</summary>
        public static RemoteBatchId McDelete
        {
            get { return new RemoteBatchId("B4CC625E-E4AC-422C-A679-1A51DB58D769"); }
        }

        /// <summary>DBレプリケーション内情報管理</summary>
        public static RemoteBatchId DbReplicationMng
        {
            get { return new RemoteBatchId("B1851379-FB12-47ED-A0FC-3BC4CC141488"); }
        }

        /// <summary>生産開始情報更新処理</summary>
        public static RemoteBatchId ProcessStartUpdate
        {
            // Guid parsing ignores letter case, so these lowercase literals are handled exactly
            // like the uppercase ones above. ToString prints all of them in lowercase.
            get { return new RemoteBatchId("a1e1faf9-5813-450b-967f-49c5c6f51e3a"); }
        }

        /// <summary>生産終了情報更新処理</summary>
        public static RemoteBatchId ProcessEndUpdate
        {
            get { return new RemoteBatchId("b6151503-5a1c-477a-807a-58ac343f5448"); }
        }

        /// <summary>生産一時停止情報更新処理</summary>
        public static RemoteBatchId ProcessPauseUpdate
        {
            get { return new RemoteBatchId("ee74ae42-ef94-4510-a9aa-f52647ec9240"); }
        }

        /// <summary>生産停止情報更新処理</summary>
        public static RemoteBatchId ProcessStopUpdate
        {
            get { return new RemoteBatchId("3c2346b8-8e4b-444e-babc-aad3085203ac"); }
        }

        /// <summary>ロガーツール更新処理</summary>
        public static RemoteBatchId LoggerToolUpdate
        {
            get { return new RemoteBatchId("630c0f32-0bfc-490a-8659-4dd1788b647a"); }
        }

        /// <summary>プログラム変更検出情報更新処理</summary>
        public static RemoteBatchId ProgramChangeUpdate
        {
            get { return new RemoteBatchId("80242004-3BF9-4751-A1CA-D0D75A7A9C5B"); }
        }

        /// <summary>工程情報の更新処理</summary>
        public static RemoteBatchId ShareOperationInfo
        {
            get { return new RemoteBatchId("31005B6D-954D-415A-B463-AFAB634CDBA8"); }
        }

        /// <summary>サイクルタイム詳細履歴</summary>
        public static RemoteBatchId CycleTimeHistory
        {
            get { return new RemoteBatchId("D146E08C-9D26-4FBF-9ACF-14EC5F030DEA"); }
        }

        /// <summary>設備モデル情報の追加処理</summary>
        public static RemoteBatchId McModelInfoAdd
        {
            get { return new RemoteBatchId("107736B7-7450-4A4B-94A2-84E9090024D5"); }
        }

        /// <summary>ポテンシャル評価集計処理</summary>
        public static RemoteBatchId PotentialAggregate
        {
            get { return new RemoteBatchId("C540C9DE-DBFB-4100-9E93-B2D11ED4F339"); }
        }

        /// <summary>ポテンシャル評価集計処理(メンテ用)</summary>
        public static RemoteBatchId PotentialAggregateForMainte
        {
            get { return new RemoteBatchId("B330A8FF-9ADA-4234-B75D-81AD3DA400A5"); }
        }

        /// <summary>最新の榙刀条件更新</summary>
        public static RemoteBatchId LatestHobConditionUpdate
        {
            get { return new RemoteBatchId("55582043-10EC-49E3-9D24-4BB7D6F3AA6C"); }
        }

        /// <summary>生産履歴(軸名称つき)テーブルの更新処理</summary>
        public static RemoteBatchId ProcessRecordUpdate
        {
            get { return new RemoteBatchId("1586C352-85B6-4717-9138-5047A7263E7D"); }
        }

        /// <summary>指標画面更新処理(センサーデータ用)</summary>
        public static RemoteBatchId McIndicatorSensorDataUpdate
        {
            get { return new RemoteBatchId("0735BBC0-BA98-46A6-8198-6500EF7D7ECD"); }
        }

        /// <summary>指標画面更新処理(生産実績データ用)</summary>
        public static RemoteBatchId McIndicatorProcessDataUpdate
        {
            get { return new RemoteBatchId("2D4DC96D-D6C7-47C4-B558-C81D075B40F4"); }
        }

        /// <summary>生産停止集計処理</summary>
        public static RemoteBatchId ProcessStopAggregate
        {
            get { return new RemoteBatchId("2408E3DA-78EB-4622-9FFE-7B13D6800CDB"); }
        }

        /// <summary>生産終了集計処理</summary>
        public static RemoteBatchId ProcessEndAggregate
        {
            get { return new RemoteBatchId("2CF99AAC-3E56-4645-804A-A28348538E01"); }
        }

        /// <summary>生産停止集計処理(停止集計をスイッチ経由で完了させる用)</summary>
        public static RemoteBatchId ProcessStopAggregateForServer
        {
            get { return new RemoteBatchId("1638C33A-E5D8-438D-A3AE-871259492B73"); }
        }

        /// <summary>設備の初期登録処理</summary>
        public static RemoteBatchId McInitialDateSet
        {
            get { return new RemoteBatchId("3B24A825-CDC7-4505-9BB5-B60B5B66EA3B"); }
        }

        /// <summary>GuidへのOffset</summary>
        public RemoteBatchId Offset(int offset)
        {
            // Builds a new id from this one through the Offset extension on Guid. The receiver is
            // left unchanged because the result is a separate struct value; how the offset alters
            // the Guid is decided by that extension.
            return new RemoteBatchId() { Id = this.Id.Offset(offset) };
        }
    }
}
