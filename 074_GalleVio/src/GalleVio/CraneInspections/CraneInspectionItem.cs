/*
 * Holds a fixed catalogue of crane inspection items, each with an Id, two category levels, a
 * summary and a judging criterion, plus lookups for the judgement enum's display values.
 * CreateItems builds the list in display order, leaving a category null where it repeats the
 * previous row, and a final pass fills those gaps from the row before. A static dictionary built
 * once from the full list backs Get and AllItems. The judgement helpers read per-value Name and
 * Mark strings through an EnumInfo bound to application resources.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;
using System.Linq;


namespace GalleVio.CraneInspections
{
	#region CraneInspectionItemInfo
	public class CraneInspectionItemInfo
	{
		/// <summary>
		/// Yields an item whose fields are all empty strings; Get returns one of these for an
		/// unknown Id.
		/// </summary>
		public CraneInspectionItemInfo()
			: this("", "", "", "", "")
		{ }

		public CraneInspectionItemInfo(string id, string class1, string class2, string summary, string judgeMethod)
		{
			Id = id;
			Class1 = class1;
			Class2 = class2;
			Summary = summary;
			JudgeMethod = judgeMethod;
		}

		public string Id { get; }
		/// <summary>
		/// Class1 and Class2 have private setters only so CreateItems can fill inherited categories
		/// in after construction; the other fields never change.
		/// </summary>
		public string Class1 { get; private set; }
		public string Class2 { get; private set; }
		public string Summary { get; }
		public string JudgeMethod { get; }

		/// <summary>
		/// Built once on first use of the type from the full list (all = true), so Get also finds
		/// items that the default CreateItems() leaves out. ToDictionary throws on a repeated Id,
		/// which would make this type fail to initialize.
		/// </summary>
		private static FixedDictionary<string, CraneInspectionItemInfo> AllItemDic { get; } = CreateItems(true).ToDictionary(x=> x.Id, x=> x).AsFixed();

		public static CraneInspectionItemInfo Get(string id)
		{
			// The fallback instance is constructed on every call, even when the Id is found. A
			// miss returns a blank item rather than null, so callers never get null here.
			return AllItemDic.ValueOrDefault(id, new CraneInspectionItemInfo());
		}

		/// <summary>
		/// Builds a new list from the dictionary values on each access.
		/// </summary>
		public static FixedList<CraneInspectionItemInfo> AllItems =>
			AllItemDic.Values.ToList().AsFixed();

		/// <summary>
		/// With all = false, the rows guarded by if (all) are skipped. This changes which row is
		/// the predecessor for the fill-down pass, so a row after a skipped one must inherit the
		/// same categories in both modes.
		/// </summary>
		public static List<CraneInspectionItemInfo> CreateItems(bool all = false)
		{
			// The ?. operator keeps a null category null rather than passing it to RemoveWPipe, so
			// the fill-down loop can still detect it.
			CraneInspectionItemInfo New(string id, string class1, string class2, string summary, string judgeMethod) =>
				new CraneInspectionItemInfo(id,
					class1?.RemoveWPipe(),
					class2?.RemoveWPipe(),
					summary?.RemoveWPipe(),
					judgeMethod?.RemoveWPipe());

			var items = new List<CraneInspectionItemInfo>();
			// 構造物
			items.Add(New("65F3A414-1FD8-4649-93C4-E9D02AF2C176", "||構造物||", "||サドル.ガーター||", "||サドルバッフアー破損.ボルトの弛み||"
				, "||破損.弛みなし||"));
			items.Add(New("BB6BCA70-AF38-4335-986F-CBDF9012062E", null, "||横行レール||", "||横行ストッパー破損.取付ボルトの弛み||"
				, "||破損.弛みなし||"));

			// 走行装置
			items.Add(New("86D6B19B-638E-4259-A7C9-0B45D129B21B", "||走行装置||", "||減速機.ギヤー||", "||減速機の異常音.発熱.油漏れはないか||"
				, "||異常音.発熱.油漏れなし||"));
			items.Add(New("7038A7E3-3DAC-4CD8-A1E0-839F903A6669", null, null, "||各ギヤーの摩耗.噛合不良.遊び||"
				, "||ピニオンマモウ:5%以内、ソノタギヤ:20%以内||"));
			items.Add(New("E5CF0F71-0D06-4491-8BB4-96AF4621E689", null, null, "||給油状態(車輪ギヤー.ピニオンギヤー)||"
				, "||給油あり||"));
			// Example of a skipped row: under all = false this row is left out. The next row has
			// Class1 null and its own Class2, so it takes Class1 from 86D6B19B either way.
			if (all)
				items.Add(New("E1D4C107-88D3-44CF-9898-C1307B2BD1D0", null, "||軸受.軸.継手||", "||皮座.ゴム座の摩耗.弛みがないこと||"
					, "||摩耗なし||"));
			items.Add(New("83BAA5A5-22DC-4771-BC8B-DA02AF9506B3", null, "||車 輪||", "||車輪の傾き.踏 面.フランジの摩耗||"
				, "||踏面マモウ:3%以内、フランジ:5%以内||"));
			items.Add(New("E1A35350-22BA-4C6F-96EC-AF3CCA85D301", null, null, "||給油状態(ピニオンギヤー.車輪ギヤー)||"
				, "||給油あり||"));

			// 横行装置
			items.Add(New("4494DBE3-66A7-4DCF-ABD1-28655D80C550", "||横行装置||", "||減速機.ギヤー||", "||減速機異常音.油漏れ||"
				, "||異常音.油漏れなし||"));
			if (all)
				items.Add(New("21F8F2DB-36D4-4019-BB83-34EFB3D2E5BC", null, null, "||各ギヤーの摩耗 噛合不良.遊び||"
					, "||ピニオンマモウ:5%以内、フランジ:50%以内||"));
			if (all)
				items.Add(New("464B96BB-C93E-4D9F-882C-7E1DF6A6B470", null, null, "||給油状態(ピニオンギヤー車輪ギヤー)||"
					, "||給油あり||"));

			// トロリー
			items.Add(New("E932593B-057C-4AAF-A870-E278D127B67A", null, "||トロリー||", "||各ギヤーの摩耗 噛合不良.遊び||"
				, "||ピニオンマモウ:5%以内、ソノタギヤ:20%以内||"));
			items.Add(New("B328D305-74A8-4572-BE66-D7263BBDD935", null, null, "||フレームの曲がり.変形||"
				, "||曲がり.変形なし||"));
			items.Add(New("0DAAAF19-FEE3-4FDC-AC4B-38F2B83930A6", null, null, "||吊軸ボルトの弛み.割ピンの抜け||"
				, "||弛み.抜けなし||"));
			items.Add(New("E6D574EE-401C-43E1-AFA7-EE81F6C2D186", null, "||車 輪||", "||車輪の傾き.踏 面.フランジの摩耗||"
				, "||踏面マモウ:3%以内、フランジ:50%以内||"));
			items.Add(New("FD3ED016-A572-440E-8382-A4448D743DBE", null, null, "||給油状態(ピニオンギヤー.車輪ギヤー)||"
				, "||給油あり||"));

			// 巻上装置
			items.Add(New("EFA65EF3-A375-45E3-ACB5-2240802F7739", "||巻上装置||", "||ホイスト本体||", "||作動時の異常音.振動.油漏れ||"
				, "||異常音.振動.油漏れなし||"));
			items.Add(New("F503EF8E-EC7F-4E66-B3FA-EBE288BF2D44", null, "||ドラム||", "||ドラムにワイヤーマークないか||"
				, "||ワイヤーマークなし||"));
			items.Add(New("04A612A3-5CF6-47B9-A8DE-ECF1E3857B02", null, null, "||ワイヤーの巻き込み状態||"
				, "||巻き込み異常なし||"));

			items.Add(New("A63540FF-489B-4921-8E82-427CC1238DAF", null, "||ワイヤロープ||", "||ワイヤーの摩耗.キンク.素線切れ.腐食等||"
				, "||断線:素線10%以内、マモウ:公称径7%||"));
			items.Add(New("414D8EC2-D5CF-4925-A851-1910477BF2BE", null, null, "||ワイヤーロープの径 （傾向)||"
				, "||摩耗:公称径の7% 以内||"));
			items.Add(New("D1E357F6-5DB5-4FC0-8F50-F90BB93D3229", null, null, "||ワイヤーロープの腐食等の有無||"
				, "||腐食等なし||"));
			if (all)
				items.Add(New("B0179DA8-CCD5-4EDA-935F-DEED743EB99A", null, "||チエーン||", "||チエーンの伸び.摩耗||"
					, "||伸び.摩耗なし||"));
			if (all)
				items.Add(New("F7470A96-81C7-43AF-8A2B-2A5EF75FB539", null, null, "||チエーンの伸び摩耗の量（傾向）||"
					, "||原寸の5%以下||"));
			if (all)
				items.Add(New("C227CA0F-A133-4540-9204-84E2570C57F5", null, null, "||チエーンガイド部の破損||"
					, "||破損なし||"));
			if (all)
				items.Add(New("202EE050-629F-4A06-B7E0-9461EE5D1B5C", null, null, "||チエーン袋の破損.取付けピンは良いか||"
					, "||破損なし.取付けよい||"));

			items.Add(New("95B0AA6C-80B2-4AD6-9198-93EAF03F70D5", null, "||フックブロック&エコライザシブ||", "||シーブの摩耗.回転状態||"
				, "||メタル:5%以内、シーブ:ワイヤ径の30%以内||"));
			items.Add(New("42E9FD0F-CF55-41B8-B73B-ACB4B76F98FB", null, null, "||フック摩耗.広がり.伸び.回転状態||"
				, "||フックマモウ:10%以内、フック開:100%以内||"));
			items.Add(New("2D2D43C1-FF1B-4D92-991F-C9DE9EC498DC", null, null, "||フック口の開き（傾向） ||"
				, "||フック口の開き100%以内||"));
			items.Add(New("DCAFF596-F8C7-42B0-AB6A-928A09309C94", null, null, "||フックナットの回り止めの確認||"
				, "||弛みなし||"));
			items.Add(New("AB9BD251-1574-4927-A87B-0EA37FA9744D", null, null, "||ワイヤーの外れ止め||"
				, "||損傷なし||"));
			items.Add(New("5C6714C2-15D9-407D-B83F-788ACFC9C972", null, null, "||エコライザシーブの摩耗.回転状態||"
				, "||メタル:5%以内、シーブ:ワイヤ径の30%以内||"));

			// 制動装置
			items.Add(New("DA558150-5DB4-45E0-9F92-E7706FC7673C", "||制動装置||", "||走行ブレーキ||", "||作動状態の確認||"
				, "||すぐ止まる||"));
			items.Add(New("390F4583-401E-424A-8360-05FF251856E7", null, "||横行ブレーキ||", "||作動状態の確認||"
				, "||すぐ止まる||"));
			items.Add(New("B70D2F07-0695-4752-ADB5-F6641CDBF07D", null, "||巻上ブレーキ||", "||作動状態の確認||"
				, "||すぐ止まる||"));

			// 動作
			items.Add(New("2050A0C1-2CE5-46FA-A87B-92554EEFF79E", null, "||動作||", "||動作時異音の有無||"
				, "||異音なし||"));
			items.Add(New("B75FB6B1-7092-40AD-8394-C45AD517CCA1", null, null, "||押釦スイッチをはなし、巻上,巻下すぐ停止||"
				, "||5回、操作を行って直に止まること||"));

			// 主集電装置
			// Kept in a variable because several items in this group set it explicitly, one of
			// them after an item that has a different sub-category.
			string cl11 = "||主集電装置||";
			if (all)
				items.Add(New("5C8D3C86-916C-43F1-B9DE-54622D9D86BD", cl11, "||構造||", "||コア.ピン等稼動部の摩耗||"
					, "||摩耗なし||"));
			if (all)
				items.Add(New("BC3AD83B-3039-444F-BB64-F77F55C089B1", cl11, "||コレクター||", "||ピン穴φの摩耗状態||"
					, "||原寸φの30%以内||"));
			// Inherits Class1 from the row above, which set cl11 explicitly, so this row falls in
			// the same group.
			if (all)
				items.Add(New("0ECCA439-9892-4CE5-91D5-1D5D8013B7B9", null, "||コレクターピン||", "||ピンφの摩耗状態||"
					, "||原寸φの20%以内||"));
			// Sets cl11 again because, when all is false, none of the rows above in this group are
			// added. The previous row is then B75FB6B1, and a null Class1 here would inherit that
			// row's group instead.
			items.Add(New("81D67940-471E-4665-9960-9B00FF5F289D", cl11, "||摺動子型||", "||摺動子の摩耗.接触状態||"
				, "||接触良好||"));
			items.Add(New("A3BC9E8A-DFFC-452B-8D19-C49B8256A755", null, null, "||摺動子型の円滑な移動状態||"
				, "||移動良好||"));

			// 押釦スイッチ
			items.Add(New("4E1245D2-65E0-438F-B40C-75762E12108D", "||押釦スイッチ||", "||押釦スイッチ||", "||ケース及び押釦スイッチの損傷||"
				, "||損傷なし||"));
			items.Add(New("1F479FF8-672A-4A93-82A0-BD95DDEAAC55", null, "||ケーブル||", "||被覆損傷の有無||"
				, "||損傷なし||"));
			items.Add(New("5DC70802-8AE7-4CA9-90DF-44C65811D3C2", null, null, "||ケーブル引出口の保護ゴムブッシュの有無||"
				, "||ゴムで保護してある||"));
			items.Add(New("BA177170-AD4E-4AAF-916D-4AEA3C146D86", null, "||ケーブルハンガー(特に第1ハンガー)||", "||ハンガー外れ.損傷.ボルトの弛み.ピン抜け||"
				, "||外れ.損傷.弛み.抜けなし||"));
			items.Add(New("7AAAB308-9680-483D-90E5-635FD6F5AC68", null, "||チエーン||", "||チエーン切れの有無||"
				, "||切れなし||"));

			if (all)
				items.Add(New("32CD3875-C3D4-4E4E-9A52-662E858B97D7", "||横行トロリー||", "||接触状態||", "||ホイールコレクタの接触状態||"
					, "||接触良好||"));
			if (all)
				items.Add(New("C8B3A14C-E934-4147-BF0C-A92F983C4C2F", null, "||ホイールコレクター||", "||回転の不円滑なものの有無||"
					, "||回転は円滑||"));
			if (all)
				items.Add(New("8E524846-8DC1-435A-A3F4-2DEB9F8315DA", null, null, "||ピン穴φの摩耗状態||"
					, "||原寸φの30%以内||"));
			if (all)
				items.Add(New("26A54005-C9A0-40D3-8A43-CA76E9DBC31C", null, "||ホイールコレクタピン||", "||ピンφの摩耗状態||"
					, "||原寸φの20%以内||"));

			// Sets Class1 explicitly so that rows after the all-only trolley block get the same
			// category whether or not that block was added.
			items.Add(New("A14BB8E8-5331-4C15-8F63-5C0D9716956F", "||リミットスイッチ||", "||動作||", "||動作時、間で250.直で50mm以上で停止||"
				, "||間250、直50mm 以上で停止||"));
			items.Add(New("BB3BB37C-7A8E-42C7-AEDE-9CBFBBB7B96A", null, "||構造、取付||", "||破損.接点の摩耗.取付部の弛み||"
				, "||破損.摩耗.弛みなし||"));

			items.Add(New("EBBE3754-F21A-40A3-8AB4-A79EC7319362", "||ブレーキカバー、LSカバー等||", "||落下防止||", "||カバー等固定不良で運転中に落下||"
				, "||クレーン上部より落下する恐のない事||"));

			items.Add(New("16E45E66-149E-4C74-8B8D-1432D061E7C9", "||ペンダントトロリー||", "||特にケーブルの第1ハンガー||", "||12の割りピン完全に入り、両側に曲がって||"
					, "||ワリピンが入り両側に曲がっている||"));
			items.Add(New("6B569AFB-FA7E-4AA8-9285-AF4DD29D9043", null, null, "||3の部分はダブルナットで、ネジ部をつぶし||"
					, "||ネジ部がつぶしてあること||"));

			items.Add(New("2B0B2405-7933-4335-A476-8ACACD334220", "||その他||", "||検査用階段.梯子.手摺り.歩道||", "||破損.曲がり.溶接外れ等の確認||"
					, "||破損なし||"));

			// JudgeMethod is an empty string, not null; only the two categories are filled down.
			if (all)
				items.Add(New("37FF79EF-C2B7-469D-9535-CF7A1016DC18", null, "||機械関係||", "||機械関係||", ""));
			if (all)
				items.Add(New("FC9E43C9-B301-4B2B-8085-04F625DE5034", null, "||電気関係||", "||電気関係||", ""));

			// Walks the rows in order. Each earlier row is already filled, so a run of nulls
			// resolves to the last explicit value. For example, 7038A7E3 and E5CF0F71 both get the
			// gear sub-category from 86D6B19B.
			foreach (var (item, idx) in items.AndIndex())
			{
				if (item.Class1 == null)
					item.Class1 = items[idx - 1].Class1;
				if (item.Class2 == null)
					item.Class2 = items[idx - 1].Class2;
			}
			return items;
		}
	}
	#endregion  // CraneInspectionItemInfo


	#region CraneInspectionJudgeMixin
	public static class CraneInspectionJudgeMixin
	{
		/// <summary>
		/// The second argument is the enum's type name, so the resource entries are looked up under
		/// that name.
		/// </summary>
		private static EnumInfo<CraneInspectionJudge> Info { get; } = new EnumInfo<CraneInspectionJudge>(PipeApp.ResStr, nameof(CraneInspectionJudge));

		public static List<CraneInspectionJudge> GetAll()
		{
			return Info.GetAll();
		}

		public static string Name(this CraneInspectionJudge judge)
		{
			// The key is nameof(Name), so renaming this method changes which resource value it
			// reads.
			return Info[judge].GetValue<string>(nameof(Name));
		}

		public static string Mark(this CraneInspectionJudge judge)
		{
			// Reads the value keyed by this method's name, as Name does.
			return Info[judge].GetValue<string>(nameof(Mark));
		}
	}
	#endregion  // CraneInspectionJudgeMixin
}
