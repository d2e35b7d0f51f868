using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.IA
{
	public class IATaskResult : IDisposable
	{
		public Dictionary<string, IplImage> Images { get; }

		public Dictionary<string, object> Objects { get; }

		public Dictionary<string, string> Comments { get; }

		public DateTime BeginDate { get; set; }
		public DateTime EndDate { get; set; }
		public DateTime DisposeDate { get; set; }

		/// <summary>
		/// COMMENT と KEY の組合せで、UI 上で表示するかどうかを、最終的に判断する
		/// 非表示対象と判断された場合、子タスク、子々タスクの結果でも他と異なるものは表示しない
		/// </summary>
		public bool IsPrivate { get; set; }
		public string Comment { get; set; } = "";

		/// <summary>
		/// Images と Objects に空の配列を生成するコンストラクタ
		/// </summary>
		public IATaskResult ()
		{
			Images = new Dictionary<string, IplImage> ();
			Objects = new Dictionary<string, object> ();
			Comments = new Dictionary<string, string> ();
			BeginDate = new DateTime ();
			EndDate = new DateTime ();
			DisposeDate = new DateTime ();
			IsPrivate = false;
		}

		public IATaskResult ( ConfigBase config ) : this ()
		{
			IniOnMemory configIni = new IniOnMemory ();
			config.Write ( configIni, true );
			foreach ( string section in configIni.GetSections () )
			{
				configIni.Section = section;
				foreach ( var kv in configIni.GetItems () )
				{
					// Keys from the empty section stay bare; others become "section.key".
					string objKey = section.Any () ? section + "." + kv.Key : kv.Key;
					// Add throws if two sections and keys join to the same string.
					Objects.Add ( objKey, kv.Value );
				}
			}
		}


		/// <summary>
		/// 全ての Images に保持されている IplImage を Dispose し、 Images をクリアする
		/// Objects もクリアする
		/// </summary>
		public void Dispose ()
			=> Dispose ( false );
		/// <summary>
		/// <para> 全ての Images に保持されている IplImage を Dispose し、 Images をクリアする </para>
		/// <para> Objects も引数による</para>
		/// </summary>
		/// <param name="imageOnly">
		/// Objects もクリアするなら false 、しないなら true
		/// </param>
		public void Dispose ( bool imageOnly )
		{
			// Locks on the instance, so callers locking the same object are serialised with
			// disposal.
			lock ( this )
			{
				// Setting DisposeDate is what makes Disposed return true, even if an image's
				// Dispose throws later.
				DisposeDate = DateTime.Now;
				foreach ( var image in Images.Values )
					image?.Dispose ();
				Images.Clear ();

				// With imageOnly, Objects stays readable after the images are released.
				if ( imageOnly.Not () )
				{
					foreach ( var obj in Objects.Values )
						if ( obj != null && obj is IDisposable )
							(obj as IDisposable).Dispose ();
					Objects.Clear ();
				}
			}
		}

		/// <summary>
		/// 処理後の画像等を Dispose しているかどうか
		/// true : Dispose 済み
		/// false: Dispose 前
		/// </summary>
		public bool Disposed => DisposeDate.IsDefault ().Not (); 

		/// <summary>
		/// 処理にかかった時間獲得
		/// </summary>
		public TimeSpan Span => BeginDate.IsDefault ()
							? new TimeSpan ()
							: ( EndDate.IsDefault ()
								? new TimeSpan ()
								: EndDate - BeginDate
							  );

		/// <summary>
		/// Objects から型 T のオブジェクトを検索し、返す。
		/// key は 省略可とする。
		/// key 省略時は Objects[""] の値が返る
		/// </summary>
		/// <typeparam name="T">期待する型</typeparam>
		/// <param name="key">Objects のキー</param>
		/// <returns></returns>
		public T GetObject <T> ( string key )
			=> new IAResult { { "", this } }.GetObject<T> ( "." + key );

		/// <summary>
		/// Objects から型 T のオブジェクトを全て検索し、
		/// key でソートを行って返す
		/// </summary>
		/// <typeparam name="T">期待する型</typeparam>
		/// <param name="key">オブジェクトのキー</param>
		/// <returns></returns>
		public System.Collections.Generic.SortedList<int, T> GetObjects<T> ( string key )
			=> new IAResult { { "", this } }.GetObjects<T> ( "." + key );

		/// <summary>
		/// Stores size and format values for every non-null image, keyed by its image key.
		/// </summary>
		public void AddAllImageInfo ()
		{
			foreach ( var (imgKey, img) in Images)
				if ( img != null)
					Objects.AddImageInfo ( img, imgKey );
		}
	}

	public static class IATaskResultObjectsMixIn
	{
		/// <summary>
		/// IA 処理結果の画像から数値を抜き出す。結果に副タスクが含まれる場合、その存在が分からないと抜き出せない。
		/// そこで、副タスクまで調べ上げた結果、画像から以下の数値を抜き出し、対象になりそうな IplImage が IATaskResult の Images から引き出せるようにしておく。
		/// </summary>
		/// <param name="imgKey">画像の IATaskResult.Images key</param>
		/// <param name="img">画像</param>
		public static void AddImageInfo ( this Dictionary<string, object> objs, OpenCvSharp.IplImage img, string imgKey )
		{
			// The default image (key "") gets bare names such as "Width"; others get "key.Width".
			if ( imgKey.Any () )
				imgKey += ".";
			objs[imgKey + "Width"]		= img.Width;			// 幅
			objs[imgKey + "Height"]		= img.Height;			// 高さ
			// Integer division: a width of 5 gives CenterX 2.
			objs[imgKey + "CenterX"]	= img.Width / 2;		// 中心 x
			objs[imgKey + "CenterY"]	= img.Height / 2;		// 中心 y
			objs[imgKey + "ElemDepth"]	= img.ElemDepth;		// 色深度
			objs[imgKey + "ElemChannels"]	= img.ElemChannels;	// 色数
			objs[imgKey + "Count"]		= img.Width * img.Height;// ピクセルの個数
		}
	}
}
