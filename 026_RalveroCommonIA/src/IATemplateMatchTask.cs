/*
 * Finds one or more pattern images in a source image by OpenCV template matching over a range of
 * rotation angles and zoom percentages, and writes each hit into the task result under
 * index-prefixed keys. The overridden ActionInner loads the images, and the private ActionInner
 * builds the zoom list and runs one of two paths. The single-pass path is Match, which rotates the
 * source once per angle and matches every pattern/zoom pair, followed by Filter. The two-phase
 * path runs a copy of the task on shrunk images, then re-matches each coarse hit in a small
 * full-resolution window. Search turns each score map into hits mapped back to unrotated source
 * coordinates, and zoomed patterns are cached in ZoomdPattermImgs until the run ends.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Threading.Tasks;

using OpenCvSharp;

using Ralvero.Common.Data;

namespace Ralvero.Common.IA
{
	using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
	/// <summary>
	/// テンプレートマッチ画像処理タスク。
	/// </summary>
	/// <remarks>
	/// パターン画像の倍率、角度の指定機能。<br/>
	/// パターン画像検出&quot;分散&quot;の導入。<br/>
	/// </remarks>
	public class IATemplateMatchTask : IATaskBase
	{
		/// <summary>処理設定</summary>
		private IATemplateMatchTaskConfig Config { get; set; }
		/// <summary>処理結果用</summary>
		private IATaskResult TaskResult { get; set; }

		/// <summary>マッチング対象画像</summary>
		private IplImage SrcImg { get; set; }
		/// <summary>マッチング対象マスク画像</summary>
		private IplImage SrcMaskImg { get; set; }
		/// <summary>マッチング対象パターン画像</summary>
		private SortedList<int, IplImage> PatternImgs { get; set; } = new SortedList<int, IplImage>();
		/// <summary>マッチング対象パターンマスク画像</summary>
		private IplImage PatternMaskImg { get; set; }

		/// <summary>倍率の一覧</summary>
		private List<int> Zooms { get; set; } = new List<int>();
		/// <summary>倍率後のパターン画像</summary>
		private Dictionary<Tuple<int, int>, IplImage> ZoomdPattermImgs { get; } = new Dictionary<Tuple<int, int>, IplImage>();

		/// <summary>
		/// テンプレートマッチ画像処理を実行する。
		/// </summary>
		/// <param name="configBase">処理設定</param>
		/// <param name="taskResult">処理結果格納用</param>
		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
			// Config and TaskResult are kept on the instance because Search, Filter and the
			// debug-image code read them later, some of it from parallel workers.
			this.Config = configBase as IATemplateMatchTaskConfig;
			this.TaskResult = taskResult;
			
			// 画像取得
			this.SrcImg = this.GetImage(this.Config.SrcImgKey);
			this.PatternImgs = this.GetImages(this.Config.PatternImgKey);
			// The mask keys are optional: a blank key leaves the mask null, and Filter then starts
			// from an all-black mask. A non-null PatternMaskImg makes Match(src, templ) throw.
			this.SrcMaskImg = this.Config.SrcMaskImgKey.IsNullOrWhiteSpace() ? null : this.GetImage(this.Config.SrcMaskImgKey);
			this.PatternMaskImg = this.Config.PatternMaskImgKey.IsNullOrWhiteSpace() ? null : this.GetImage(this.Config.PatternMaskImgKey);

			// テンプレートマッチ本処理呼び出し
			var results = ActionInner();
			
			// 処理結果設定
			taskResult.Objects.Add("Count", results.Count);
			// MaxMatchRate is a percentage. Search scales it by 100 whether or not any hit was
			// found.
			taskResult.Objects.Add("MaxMatchRate", results.MaxMatchRate);
			// Each hit gets its own key prefix, e.g. "0.Center.X" and "0.MatchRate" for the first
			// hit and "1.Center.X" for the second.
			foreach(var i in results.Indexes())
			{
				var result = results[i];
				var prefix = i.ToString();
				taskResult.Objects.Add((prefix + ".Center.X"), result.Center.X);
				taskResult.Objects.Add((prefix + ".Center.Y"), result.Center.Y);
				taskResult.Objects.Add((prefix + ".Angle"), result.Angle);
				taskResult.Objects.Add((prefix + ".Zoom"), result.Zoom);
				taskResult.Objects.Add((prefix + ".MatchRate"), result.MatchRate);
				taskResult.Objects.Add((prefix + ".Variance"), result.Variance);
				// Corner keys carry the corner index after the axis letter, e.g. "0.X0" and "0.Y0"
				// for the first corner of hit 0.
				foreach(var j in result.Corners.Indexes())
				{
					taskResult.Objects.Add((prefix + ".X" + j.ToString()), result.Corners[j].X);
					taskResult.Objects.Add((prefix + ".Y" + j.ToString()), result.Corners[j].Y);
				}
				taskResult.Objects.Add((prefix + ".Width"), result.Size.Width);
				taskResult.Objects.Add((prefix + ".Height"), result.Size.Height);
				taskResult.Objects.Add((prefix + ".PatternNo"), result.PatternNo);
				taskResult.Objects.Add((prefix + ".MatchResult"), result);
			}
			
			// マスク画像作成
			if(this.Config.CanCreateImg)
			{
				// The output image has the source size, single channel and 8-bit, and starts all
				// black.
				var img = Cv.CreateImage(this.SrcImg.Size, BitDepth.U8, 1);
				img.Zero();
				foreach(var result in results)
				{
					// Each hit's corner polygon is painted white, so the image marks every
					// detected area. It is stored under the empty-string key.
					img.FillConvexPoly(result.Corners.ToArray(), CvColor.White);
				}
				taskResult.Images.Add("", img);
			}
		}
		
		/// <summary>
		/// テンプレートマッチ画像処理を実行する。
		/// </summary>
		/// <returns>対象画像中から一致したパターン情報</returns>
		private TemplateMatchResultList ActionInner()
		{
			// 倍率設定取得
			var zoomMin = this.GetObject<int>(this.Config.ZoomMin);
			var zoomMax = this.GetObject<int>(this.Config.ZoomMax);
			// ToOver(1) is applied to the step before the zoom list is built from ZoomMin to
			// ZoomMax; zoom values are percentages, where 100 means the unscaled pattern.
			var zoomStep = this.GetObject<int>(this.Config.ZoomStep).ToOver(1);
			this.Zooms = Range.New(zoomMin, zoomMax, zoomStep).GetValues();
			
			TemplateMatchResultList results;

			// The two-phase path never calls Filter; its result is only sorted by match rate in
			// ActionPhase2.
			if(this.Config.TwoPhaseSearch)
			{
				//二段階処理 一次処理
				results = this.ActionPhase1();
				
				//二段階処理 2次処理
				results = this.ActionPhase2(results);
			}
			else
			{
				// テンプレートマッチ
				results = this.Match();
				
				// フィルタリング
				this.Filter(ref results);
			}

			// ズームパターン画像Dispose処理
			foreach(var img in this.ZoomdPattermImgs.Values) { img?.Dispose(); }
			// The zoomed-pattern cache is emptied after each run so that a later run on the same
			// instance rebuilds the zoomed patterns from its own pattern images.
			this.ZoomdPattermImgs.Clear();

			// テンプレートマッチ結果返却
			return results;
		}
		
		/// <summary>
		/// 第１段テンプレートマッチ画像処理を実行する。
		/// </summary>
		/// <returns>対象画像中から一致したパターン情報</returns>
		private TemplateMatchResultList ActionPhase1() => Skin.Dispose<TemplateMatchResultList>(dis =>
		{
			// Phase 1 runs a second task instance whose images are set directly, so the private
			// ActionInner runs without the image loading done by the overridden one.
			var task = new IATemplateMatchTask();
			task.CopyFrom(this); // this のプロパティ引き継いで初期化

			var cfg = new IATemplateMatchTaskConfig();
			cfg.CopyFrom(this.Config);
			// The image keys are blanked because the shrunk images are assigned to the task
			// directly and never looked up by key.
			cfg.SrcImgKey = "";
			cfg.PatternImgKey = "";
			cfg.SrcMaskImgKey = "";
			cfg.PatternMaskImgKey = "";
			cfg.CanCreateImg = false;
			// Phase 1 uses 80% of the threshold so that coarse hits which score lower at low
			// resolution still reach phase 2, e.g. Threshold 70 becomes 56.
			cfg.Threshold = (this.GetObject<int>(this.Config.Threshold) * 0.8).ToInt();
			// Turning TwoPhaseSearch off stops the inner task from starting another phase 1.
			cfg.TwoPhaseSearch = false;
			task.Config = cfg;

			task.TaskResult = dis.Add(new IATaskResult());

			// 画像取得
			task.SrcImg = dis.Add(this.CreatePhase1Img(this.SrcImg));
			// Every shrunk image is registered with dis, so it is disposed when ActionPhase1
			// returns, after the inner run has finished with it.
			foreach(var kvp in this.PatternImgs) { task.PatternImgs.Add(kvp.Key, dis.Add(this.CreatePhase1Img(kvp.Value))); }
			task.SrcMaskImg = dis.Add(this.CreatePhase1Img(this.SrcMaskImg));
			task.PatternMaskImg = dis.Add(this.CreatePhase1Img(this.PatternMaskImg));

			// テンプレートマッチ本処理呼び出し
			return task.ActionInner();
		});

		/// <summary>
		/// Phase1 用画像を作成する。
		/// </summary>
		private IplImage CreatePhase1Img(IplImage img)
		{
			// A null mask stays null. Otherwise both sides are integer-divided, e.g. 640×480 with
			// PhaseOneDivisionValue 4 gives 160×120.
			if(img == null) { return null; }
			// 画像縮小
			return IAZoomTask.Action(img, img.Width / this.Config.PhaseOneDivisionValue,img.Height / this.Config.PhaseOneDivisionValue, Interpolation.Cubic);
		}

		/// <summary>
		/// 第２段テンプレートマッチ画像処理を実行する。
		/// </summary>
		/// <returns>対象画像中から一致したパターン情報</returns>
		private TemplateMatchResultList ActionPhase2(TemplateMatchResultList phase1Results) => Skin.Dispose(dis =>
		{
			//二値化画像からパターンマッチで見つけた領域の切り出し、処理
			var results = new TemplateMatchResultList();
			// TemplateMatchResult 用の角度毎の画像作成
			var rotateItems = new Dictionary<double, Tuple<IplImage, CvSize>>();
			// Phase-1 hits are refined in parallel, bounded by PhaseTwoParallelCount, and each
			// worker appends to the shared results under a lock.
			Parallel.ForEach(phase1Results.Indexes(), this.PhaseTwoParallelOption, i =>
			{
				var result = phase1Results[i];
				// この角度向けのデータ作成
				Tuple<IplImage, CvSize> rotateItem;
				// Angles are rounded to two decimals so that hits at the same angle share one
				// rotated full-resolution image.
				var angle = result.Angle.Round(2);
				lock (rotateItems)
				{
					// キーに角度
					rotateItem = rotateItems.ValueOrDefault(angle);
					// The rotated image is built inside the lock, so each distinct angle is
					// rotated once. It is registered with dis and kept until ActionPhase2 returns.
					if(rotateItem == null)
					{
						rotateItem = new Tuple<IplImage, CvSize>(
							dis.Add(this.CreateRotateImg(angle, out var srcOrgOffset)),
							srcOrgOffset);
						rotateItems[angle] = rotateItem;
					}
				}
				var matrix = new System.Drawing.Drawing2D.Matrix();
				// This matrix rotates by −angle about the rotated image's center, which is the
				// inverse of the +angle rotation calcCenter in Search applies.
				matrix.RotateAt(-angle.ToFloat(), rotateItem.Item1.Size.CenterF().ToPointF());
				var ptnImg = GetPatternImg(result.PatternNo, result.Zoom.ToInt());
				// The phase-1 center is in shrunk source coordinates. It is multiplied by the
				// division value to reach full resolution, shifted by srcOrgOffset into the
				// rotated bounding box, and rotated into the rotated image's pixel frame.
				var center = (result.Center * this.Config.PhaseOneDivisionValue + rotateItem.Item2.ToCvPoint()).Transform(matrix);
				var rect = new CvRect(center - ptnImg.Size.Center(), ptnImg.Size);
				// The pattern-sized window is widened by twice the division value on every side to
				// absorb the coarse position error, e.g. 8 pixels per side when the division value
				// is 4.
				rect.Inflate(this.Config.PhaseOneDivisionValue * 2, this.Config.PhaseOneDivisionValue * 2);
				var srcImg = dis.Add(IAResizeTask.Action(rotateItem.Item1, rect.ToRect()));
				// rect.Location is passed as rotateOrgOffset so that calcCenter adds the window
				// origin back and the hit lands in full source coordinates.
				var pResults = this.MatchForPhase2(srcImg, result.PatternNo, ptnImg, angle, result.Zoom.ToInt(), rotateItem.Item2, rect.Location, (CvPoint)rotateItem.Item1.Size.CenterF());
				lock (results)
				{
					results.AddRange(pResults);
					// The list's MaxMatchRate is the largest rate seen across all windows,
					// including windows whose best score fell below the threshold.
					results.MaxMatchRate = Math.Max(results.MaxMatchRate, pResults.MaxMatchRate);
				}

				if(this.Config.CanCreateDebugImg)
				{
					lock (this.TaskResult)
					{
						this.TaskResult.Images.Add(string.Format("Phase2SrcImg{0}", i), srcImg.Clone());
					}
				}
			});

			//マッチ率の高い順に並べ替え
			results.Sort((x, y) => y.MatchRate.CompareTo(x.MatchRate));

			// Results are sorted by descending match rate before they are returned.
			return results;
		});

		/// <summary>
		/// Phase2 用マッチ処理
		/// </summary>
		private TemplateMatchResultList MatchForPhase2(IplImage srcImg, int ptnNo, IplImage ptnImg, double angle, int zoom, CvSize srcOrgOffset, CvPoint rotateOrgOffset, CvPoint rotateCenter) => Skin.Dispose<TemplateMatchResultList>(dis =>
		{
			// The score map is registered with dis and disposed once Search has produced the
			// result list.
			var matchRates = dis.Add(this.Match(srcImg, ptnImg));
			if(this.Config.Method == MatchTemplateMethod.SqDiffNormed)
			{
				// For SqDiffNormed, a perfect match scores 0. Scaling by −1 and adding 1 turns it
				// into 1, so for every method a higher value is a better match.
				matchRates.Scale(matchRates, -1, 1);
			}
			return this.Search(srcImg, ptnNo, ptnImg, matchRates, angle, zoom, srcOrgOffset, true, rotateOrgOffset, rotateCenter); // フィルタリングは実施しない
		});

		/// <summary>
		/// テンプレートマッチ時の並列処理オプションを返却する。
		/// </summary>
		private ParallelOptions PhaseTwoParallelOption => new ParallelOptions { MaxDegreeOfParallelism = this.Config.PhaseTwoParallelCount };

		/// <summary>
		/// テンプレートマッチ処理を実行する。
		/// </summary>
		/// <returns>対象画像中から一致したパターン情報</returns>
		private TemplateMatchResultList Match()
		{
			// 角度設定取得
			var angleMin = this.GetObject<double>(this.Config.AngleMin);
			var angleMax = this.GetObject<double>(this.Config.AngleMax);
			var angleStep = this.GetObject<double>(this.Config.AngleStep).ToOver(0.01);
			// The step is passed through ToOver(0.01) before the angle list is built from AngleMin
			// to AngleMax.
			var angles = Range.New(angleMin, angleMax, angleStep).GetValues();

			// 角度計算中の並列計算のために、配列初期化
			var resultsList = new List<TemplateMatchResultList>();
			// The list is pre-sized with one entry per angle, and each worker writes only its own
			// index. The merged order then follows the angle list regardless of which worker
			// finishes first.
			resultsList.Initialize(_ => new TemplateMatchResultList(), angles.Count);
			var exs = new ConcurrentQueue<Exception>();
			
			Program.ParallelForEach(angles.Indexes(), this.MaxDegreParallelOption, i =>
			{
				try
				{
					resultsList[i] = this.Match(angles[i]);
				}
				catch(Exception ex)
				{
					exs.Enqueue(ex);
				}
			});
			// Exceptions are collected so that every angle finishes first. Only the first queued
			// exception is rethrown.
			if(exs.Any()) { throw exs.First(); }

			var ret = new TemplateMatchResultList();
			foreach(var results in resultsList)
			{
				ret.AddRange(results);
				ret.MaxMatchRate = Math.Max(ret.MaxMatchRate, results.MaxMatchRate);
			}

			return ret;
		}

		/// <summary>
		/// テンプレートマッチ時の並列処理オプションを返却する。
		/// </summary>
		private ParallelOptions MaxDegreParallelOption => new ParallelOptions { MaxDegreeOfParallelism = this.Config.MaxDegreeOfParallelism };

		/// <summary>
		/// テンプレートマッチ処理を実行する。
		/// </summary>
		/// <param name="angle">角度</param>
		/// <returns>対象画像中から一致したパターン情報</returns>
		private TemplateMatchResultList Match(double angle) => Skin.Dispose<TemplateMatchResultList>(dis =>
		{
			var rotateSrcImg = dis.Add(this.CreateRotateImg(angle, out var srcOrgOffset));
			
			var results = new TemplateMatchResultList();

			Program.ParallelForEach(PatternImgs.Keys.Product(Zooms), this.MaxDegreParallelOption, item =>
			{
				var no = item.Item1;
				var zoom = item.Item2;
				var ptnImg = this.GetPatternImg(no, zoom);
				// matchTemplate needs the template to fit inside the image, so a pattern/zoom pair
				// larger than the rotated source in either dimension is skipped.
				if(rotateSrcImg.Width < ptnImg.Width) { return; }
				if(rotateSrcImg.Height < ptnImg.Height) { return; }

				// The score maps of all pattern/zoom pairs are kept in dis until every pair at
				// this angle has been searched.
				var matchRates = dis.Add(this.Match(rotateSrcImg, ptnImg));
				if(this.Config.Method == MatchTemplateMethod.SqDiffNormed)
				{
					matchRates.Scale(matchRates, -1, 1);
				}
				// In the full-image pass there is no window offset, and coordinates are rotated
				// back about the rotated image's center.
				var result = this.Search(rotateSrcImg, no, ptnImg, matchRates, angle, zoom, srcOrgOffset, false, default(CvPoint), (CvPoint)rotateSrcImg.Size.CenterF());
				lock (results)
				{
					results.AddRange(result);
					results.MaxMatchRate = Math.Max(results.MaxMatchRate, result.MaxMatchRate);
				}
			});

			if(this.Config.CanCreateDebugImg)
			{
				lock (this.TaskResult)
				{
					// The indexer assigns by key, so a second image at the same angle replaces the
					// first instead of throwing.
					this.TaskResult.Images[string.Format("Rotate{0}", angle)] = rotateSrcImg.Clone();
				}
			}

			//結果を返却
			return results;
		});

		/// <summary>
		/// テンプレートマッチ処理を実行し、結果を返却する。
		/// </summary>
		/// <param name="src">対象画像</param>
		/// <param name="templ">パターン画像</param>
		/// <returns>テンプレートマッチ結果</returns>
		private IplImage Match(IplImage src, IplImage templ)
		{
			// The result map has the size matchTemplate writes, (W−w+1)×(H−h+1), derived from the
			// difference of the two sizes, e.g. 541×401 for a 640×480 source and a 100×80
			// template.
			var dif = src.Size.GetDif(templ.Size).GetOffset(1);
			var size = dif.ToSize();

			if(this.PatternMaskImg != null)
			{
				throw new Exception("PatternMaskImg not support");
			}

			// テンプレートマッチ
			var matchRates = Cv.CreateImage(size.ToCvSize(), BitDepth.F32, 1);
			// The map is returned undisposed; each caller registers it with its own dis.
			src.MatchTemplate(templ, matchRates, this.Config.Method);

			return matchRates;
		}

		/// <summary>
		/// Returns the pattern image for a pattern number scaled by a percentage zoom. Scaled
		/// copies are created once per (number, zoom) pair and cached.
		/// </summary>
		private IplImage GetPatternImg(int no, int zoom)
		{
			// Zoom 100 returns the stored pattern itself, which is never put in the cache, so the
			// cleanup in the private ActionInner does not dispose it.
			if(zoom == 100)
			{
				return this.PatternImgs.ValueOrDefault(no);
			}
			else
			{
				// The lock lets parallel Match workers share one scaled copy instead of each
				// building its own.
				lock (this.ZoomdPattermImgs)
				{
					var key = Tuple.Create(no, zoom);
					var img = this.ZoomdPattermImgs.ValueOrDefault(key);
					if(img == null)
					{
						img = this.PatternImgs.ValueOrDefault(no);
						if(img == null) { return null; }
						// Sizes use integer arithmetic, e.g. a 120×80 pattern at zoom 150 becomes
						// 180×120.
						img = IAZoomTask.Action(img, img.Width * zoom / 100, img.Height * zoom / 100, Interpolation.Cubic);
						this.ZoomdPattermImgs[key] = img;
					}
					return img;
				}
			}
		}
		
		/// <summary>
		/// 画像を回転して返却する。
		/// </summary>
		/// <param name="angle">回転角度</param>
		/// <param name="srcOrgOffset">回転後の左上座標(角度を計算する際に本画像が左上（回転後）からどだけオフセットした場所になるか)</param>
		/// <returns>回転後画像</returns>
		private IplImage CreateRotateImg(double angle, out CvSize srcOrgOffset)
		{
			var dis = new DisposableManager();
			try
			{
				// 角度が０なら無回転で返却
				if(angle.Nearly0())
				{
					// At an angle near zero the clone has the source size, so there is no offset
					// between the rotated frame and the source.
					srcOrgOffset = default(CvSize);
					return this.SrcImg.Clone();
				}

				// 回転対象サイズ取得
				var pts0 = new List<CvPoint>();
				// The order of these corners matters: the first three are the ones used to build
				// the affine transform.
				pts0.Add(new OpenCvSharp.CvPoint(0, 0));
				pts0.Add(new OpenCvSharp.CvPoint(this.SrcImg.Width, 0));
				pts0.Add(new OpenCvSharp.CvPoint(0, this.SrcImg.Height));
				pts0.Add(new OpenCvSharp.CvPoint(this.SrcImg.Width, this.SrcImg.Height));
				var pts1 = new List<CvPoint>(pts0);

				// 四隅の回転後の座標を算出
				var matrix = new System.Drawing.Drawing2D.Matrix();
				// The corners are rotated by −angle about the origin. Search and ActionPhase2
				// apply the matching +angle and −angle about the image centers.
				matrix.RotateAt(-angle.ToFloat(), new System.Drawing.PointF(0, 0));
				foreach(int i in pts0.Indexes().ToArray())
				{
					pts0[i] = pts0[i].Transform(matrix);
				}

				// 回転後サイズ、及び原点オフセット取得
				var x0 = pts0.Min(x => x.X);
				foreach(int i in pts0.Indexes().ToArray())
				{
					pts0[i] = pts0[i] - new CvPoint(x0, 0);
				}
				var y0 = pts0.Min(x => x.Y);
				foreach(int i in pts0.Indexes().ToArray())
				{
					pts0[i] = pts0[i] - new CvPoint(0, y0);
				}
				var xMax = pts0.Max(x => x.X);
				var yMax = pts0.Max(x => x.Y);
				// srcOrgOffset is half the growth of the bounding box over the source. For
				// example, a 100×50 source at 90° gives a 50×100 box and an offset of (−25, 25).
				srcOrgOffset = new CvSize((xMax - this.SrcImg.Width) / 2, (yMax - this.SrcImg.Height) / 2);
				
				// 回転前と回転後のずれを指定するアフィン行列を作成する
				var trans0 = pts0.Take(3).Select(x => x.ToCvPoint2D32f()).ToArray();
				// The transform maps the original corners onto the rotated, shifted corners, so
				// WarpAffine draws the whole rotated source inside the box.
				var trans1 = pts1.Take(3).Select(x => x.ToCvPoint2D32f()).ToArray();
				var affine = dis.Add(Cv.GetAffineTransform(trans1, trans0));
				
				// アフィン変換を行い、回転を実施する
				var rotateSrcImg = new IplImage(new CvSize(xMax, yMax), this.SrcImg.Depth, this.SrcImg.ElemChannels);
				Cv.WarpAffine(this.SrcImg, rotateSrcImg, affine);
				return rotateSrcImg;
			}
			finally
			{
				dis.Dispose();
			}
		}

		/// <summary>
		/// 検索処理を実行する。
		/// </summary>
		/// <param name="srcImg">検索対象画像</param>
		/// <param name="ptnNo">パターンNO</param>
		/// <param name="ptnImg">パターン画像</param>
		/// <param name="matchRates">マッチング結果画像</param>
		/// <param name="angle">角度(検索した画像の角度ではなく、パターン画像の角度)</param>
		/// <param name="srcOrgOffset">回転後の元画像の左上座標(角度を計算する際に本画像が左上（回転後）からどだけオフセットした場所になるか)</param>
		/// <returns>検索結果</returns>
		private unsafe TemplateMatchResultList Search(IplImage srcImg, int ptnNo, IplImage ptnImg
			, IplImage matchRates, double angle, int zoom, CvSize srcOrgOffset
			, bool forPhase2, CvPoint rotateOrgOffset, CvPoint rotateCenter)
		{
			// 画像情報取得
			var matchRates_ = (float*)matchRates.ImageData.ToPointer();	// for文内でポインタを直接参照。
			// The score map is read through a raw float pointer for speed. Rows are addressed with
			// matchRatesStep, not Width, because WidthStep can include row padding.
			var matchRates_Height = matchRates.Height;
			var matchRates_Width = matchRates.Width;

			// Half the pattern size is the radius of the rectangle painted over a hit in the score
			// map to suppress nearby duplicates.
			var ptnMaskSize = ptnImg.Size.Multiply(0.5f).ToCvPoint();	// 結果からのマスク領域

			// The threshold is a percentage and is compared with raw scores, e.g. 80 becomes 0.8.
			double thValue = this.GetObject<int>(this.Config.Threshold) / 100.0;//threshを0～1範囲に正規化

			// 作業用変数の初期化
			var matchRatesStep = matchRates.WidthStep / 4;	// float ステップなので 4 で割る

			// 検索結果初回データ取得
			var ptnCenterOffset = ptnImg.Size.Divide(2.0f).ToCvPoint();	// パターン画像配置サイズ算出。奇数対策。

			//パターン画像の分解能取得
			var vr = this.GetObject<int>(this.Config.VarianceRateMin);
			// The pattern's variance, summed over its channels and scaled by VarianceRateMin
			// percent, is the minimum variance a matched region must reach. Flat regions below it
			// are rejected.
			var varianceMin = ptnImg.Variance().Sum() * (vr / 100.00);	// パターン画像検出分散の最小。パターン画像が平坦でないと抽出しないようにする
			
			// 結果データ取得
			var cornerOffsets = new List<CvPoint>();
			// The corner offsets from the center are stored rotated by +angle, in source
			// orientation, and are passed to every TemplateMatchResult from this call.
			cornerOffsets.Add(new CvPoint(-ptnCenterOffset.X, -ptnCenterOffset.Y));		// 左上
			cornerOffsets.Add(new CvPoint(ptnCenterOffset.X, -ptnCenterOffset.Y));		// 右上
			cornerOffsets.Add(new CvPoint(ptnCenterOffset.X, ptnCenterOffset.Y));		// 右下
			cornerOffsets.Add(new CvPoint(-ptnCenterOffset.X, ptnCenterOffset.Y));		// 左下
			var matrix = new System.Drawing.Drawing2D.Matrix();
			matrix.RotateAt(angle.ToFloat(), new System.Drawing.Point(0, 0));
			foreach(int i in cornerOffsets.Indexes().ToArray())
			{
				cornerOffsets[i] = cornerOffsets[i].Transform(matrix);
			}

			//検出位置のずれを観察する
			var matrix_ = new System.Drawing.Drawing2D.Matrix();
			// This matrix rotates a point in the rotated image by +angle about rotateCenter,
			// undoing the −angle rotation of CreateRotateImg.
			matrix_.RotateAt(angle.ToFloat(), rotateCenter.ToPointF());

			var ret = new TemplateMatchResultList();

			// 中心位置がずれるためオフセットを調整
			Func<CvPoint, CvPoint> calcCenter = point =>
			{
				// The top-left match position plus half the pattern size gives the pattern center,
				// and rotateOrgOffset adds any window origin. Rotating back and then subtracting
				// srcOrgOffset gives the unrotated source coordinate.
				return (point + ptnCenterOffset + rotateOrgOffset).Transform(matrix_) - srcOrgOffset.ToCvPoint();
			};

			if(forPhase2)
			{
				// 二次処理の場合、パターンサイズが同じであるため１点しか得られない。
				// より短時間化する為に通常時の処理と入れ替え。
				CvPoint resultPoint = default(CvPoint);
				// A phase-2 window holds one hit, so only the single best score is kept.
				for(int i = 0; i < matchRates_Height; i++)
				{
					int baseMR = i * matchRatesStep;
					for(int j = 0; j < matchRates_Width; j++)
					{
						double mrVal = matchRates_[j + baseMR];
						// The >= makes the last maximum in scan order win a tie.
						if(!mrVal.IsNaN() && mrVal >= ret.MaxMatchRate)
						{
							ret.MaxMatchRate = mrVal;
							resultPoint = new CvPoint(j, i);
						}
					}
				}
				// MaxMatchRate holds the raw best score here, so a single result is added only if
				// that score reaches the threshold.
				if(ret.MaxMatchRate >= thValue)
				{
					var cp = calcCenter(resultPoint);
					ret.Add(new TemplateMatchResult(cp, angle, zoom, ret.MaxMatchRate * 100d, cornerOffsets, 0d, ptnNo, ptnImg.Size));
				}
			}
			else
			{
				// ValueOrder handles candidates from the highest score down. The other order scans
				// the map row by row and climbs to the nearest local peak from each candidate.
				if(this.Config.DetectionOrder == TemplateMatchDetectionOrder.ValueOrder)
				{
					//マッチ率の高い順に処理を行い、ゼロマスクは次の点を検出する際に処理する
					var pts = new List<Tuple<Point,double>>();
					// マッチ画像から探索対象座標の抽出と、マッチ率が大きいパターンの探索
					for(int i = 0; i < matchRates_Height; i++)
					{
						int baseMR = i * matchRatesStep;
						for(int j = 0; j < matchRates_Width; j++)
						{
							double mrVal = matchRates_[j + baseMR];
							if(mrVal.IsNaN()) { continue; }

							// 有効なマッチ率で最大値を探索
							if(mrVal > ret.MaxMatchRate)
							{
								ret.MaxMatchRate = mrVal;
							}
							//変化量が小さすぎたら抜ける。
							if( mrVal < thValue) { continue; }

							// MaxMatchRate is updated before the threshold test, so it still
							// reports the best score when no candidate passes.
							pts.Add(Tuple.Create(new Point(j, i), mrVal));
						}
					}
					//マッチ率の降順にソート
					pts = pts.OrderBy(true, pt => pt.Item2).ToList();
					// Candidates are handled in descending score order, so each suppression
					// rectangle comes from a stronger hit.
					foreach(var pt in pts)
					{
						var center = pt.Item1.ToCvPoint();
						// The value is read again because an earlier AddResult may have painted
						// this position black, which drops it below any positive threshold.
						double matchRate = matchRates_[(center.X) + (center.Y * matchRatesStep)];
						if(matchRate.IsNaN()) { continue; }
						if(matchRate < thValue) { continue; }
						AddResult(center, matchRate);
					}
				}
				else
				{
					// 複数パターンが分布する場合など
					// マッチ率の最大値が値中央付近にばらつく場合

					// マッチ画像から探索対象座標の抽出と、マッチ率が大きいパターンの探索
					for(int i = 0; i < matchRates_Height; i++)
					{
						int baseMR = i * matchRatesStep;
						for(int j = 0; j < matchRates_Width; j++)
						{
							double mrVal = matchRates_[j + baseMR];
							if(mrVal.IsNaN()) { continue; }

							// 有効なマッチ率で最大値を探索
							if(mrVal > ret.MaxMatchRate)
							{
								ret.MaxMatchRate = mrVal;
							}
							//変化量が小さすぎたら抜ける。
							if( mrVal < thValue) { continue; }
							// Climbing moves to the local peak before the hit is added, so a broad
							// plateau yields one hit at its highest point instead of one at its
							// upper-left edge.
							var pt = this.SearchHighMatchRatePt(matchRates, new CvPoint(j, i), matchRates_, matchRatesStep);

							// The score is taken at the peak, not at the scan position where the
							// climb started.
							mrVal = matchRates_[pt.X + (pt.Y * matchRatesStep)];
							AddResult(pt, mrVal);
						}
					}
				}
			}

			if(ret.Any())
			{
				// MatchRate values are already percentages here. In the empty case the raw best
				// score is scaled to match, e.g. 0.63 becomes 63.
				ret.MaxMatchRate = ret.Max(result => result.MatchRate);
			}
			else
			{
				ret.MaxMatchRate = ret.MaxMatchRate * 100;
			}

			//最終結果を返却
			return ret;

			// 結果追加(内部関数)
			void AddResult(CvPoint pt, double matchRate)
			{
				// 検出領域の分散をチェック
				CvMat align;
				// The variance is measured on the source region under the match, whose top-left is
				// pt and whose size is the pattern size.
				srcImg.GetSubRect(out align, new CvRect(pt, ptnImg.Size));
				var variance = (double)align.Variance();
				// A region flatter than varianceMin is skipped before anything is painted, so it
				// does not suppress its neighbors.
				if(variance < varianceMin) { return; }

				var center = calcCenter(pt);

				// マッチ率、座標、角度、分散を登録
				ret.Add(new TemplateMatchResult(center, angle, zoom, matchRate * 100d, cornerOffsets, variance, ptnNo, ptnImg.Size));

				// 誤検知防止のため、検索対象画像に対して消す処理を入れる
				matchRates.Rectangle(pt - ptnMaskSize, pt + ptnMaskSize, CvColor.Black, -1);	// 最低１点は削除するように -1
			}
		}

		/// <summary>
		/// マッチング率の高い位置を取得します。
		/// </summary>
		private unsafe CvPoint SearchHighMatchRatePt(IplImage matchRates, CvPoint pt, float* matchRatePtr, int yStep)
		{
			// Only the current row and the row below are examined, because the row-by-row scan in
			// Search has already passed the rows above.
			var directions = new CvPoint[]
			{
				new CvPoint(0, 0),		// 注目点
				new CvPoint(-1, 0),		// 左
				new CvPoint(1, 0),		// 右
				new CvPoint(-1, 1),		// 左下
				new CvPoint(0, 1),		// 下
				new CvPoint(1, 1),		// 右下
			};
			var rates = new double[directions.Length];

			while(true)
			{
				for(int i = 0; i < directions.Length; i++)
				{
					// 画像範囲内のみ取得
					CvPoint pt0 = pt + directions[i];
					// Neighbors outside the map count as 0, so the climb cannot leave the map.
					if(pt0.X >= 0 && pt0.X < matchRates.Width && pt0.Y >= 0 && pt0.Y < matchRates.Height)
					{
						rates[i] = matchRatePtr[pt0.X + pt0.Y * yStep];
					}
					else
					{
						rates[i] = 0;
					}
				}
				var maxIndex = rates.GetMaxIndex();
				// The climb stops when the current point's index is the one GetMaxIndex returns;
				// otherwise it moves one step toward the best neighbor and examines again.
				if(maxIndex == 0) { break; }	// 注目点の位置がマッチング率が最高ならループ終了
				pt += directions[maxIndex];
			}
			return pt;
		}

		/// <summary>
		/// マッチング結果をマスク情報を元にフィルタリングします。
		/// </summary>
		/// <param name="results">マッチング結果</param>
		private void Filter(ref TemplateMatchResultList results)
		{
			var dis = new DisposableManager();
			try
			{
				//高いマッチ率の物から検査し、検出位置のマスク処理
				results.Sort((x, y) => y.MatchRate.CompareTo(x.MatchRate));

				//マスク処理で使用する画像
				IplImage maskImg;
				// Without a source mask, filtering starts from an all-black image, so only hits
				// that overlap an accepted hit or lie outside the image are dropped.
				if(this.SrcMaskImg == null)
				{
					maskImg = dis.Add(Cv.CreateImage(this.SrcImg.Size, BitDepth.U8, 1));
					maskImg.Zero();
				}
				else
				{
					// Non-zero pixels of a supplied mask count as already masked, so hits whose
					// checked points fall there are dropped. The mask must have exactly the source
					// size.
					maskImg = dis.Add(this.SrcMaskImg.Clone());
					if(maskImg.Size != this.SrcImg.Size)
					{
						throw new Exception("SrcMaskImg Size Error");
					}
				}

				//マスク処理
				var res = new TemplateMatchResultList();
				res.MaxMatchRate = results.MaxMatchRate;
				foreach(var result in results)
				{
					//検出座標がマスク用の画像内ならマスク処理をし、検出結果を残す
					var pts = new List<CvPoint>(result.Corners);
					// Only the corner points and the center are tested against the image bounds
					// and the mask, not every pixel of the hit's area.
					pts.Add(result.Center);

					//画像外チェック
					var outOfArea = false;
					foreach(var pt in pts)
					{
						if(pt.X < 0
							|| pt.Y < 0
							|| pt.X >= maskImg.Width
							|| pt.Y >= maskImg.Height)
						{
							outOfArea = true;
							break;
						}
						//マスク済みチェック
						if(maskImg.Get2D(pt.Y, pt.X).Val0 > 0)
						{
							// A checked point on a masked pixel means a stronger hit or the
							// supplied mask already covers this spot.
							outOfArea = true;
							break;
						}
					}
					if(outOfArea) { continue; }

					// マスク済みでないのでチェック成功。結果に追加
					res.Add(result);
					// The accepted hit's polygon is filled white, so weaker hits with a corner or
					// center inside it are rejected later.
					maskImg.FillConvexPoly(result.Corners.ToArray(), CvColor.White);
				}

				//マスク画像を返却
				if(this.Config.CanCreateDebugImg)
				{
					this.TaskResult.Images.Add("Mask", maskImg.Clone());
				}

				// The caller's list is replaced by the filtered list, which keeps the unfiltered
				// MaxMatchRate copied at the start.
				results = res;
			}
			finally
			{
				dis.Dispose();
			}
		}
	}
}
