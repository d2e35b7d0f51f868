/*
 * Cuts a rectangular region out of a source image into a new image of that region's size, painting
 * anything outside the source with an outlier colour, or covering the region by repeating the
 * source as tiles. ActionInner reads the image key, region, angle and options from the config,
 * calls the private five-argument Action, and stores the result under the empty key. The rotating
 * overload first turns the source about the region's centre, then crops or tiles exactly as the
 * public overloads do.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Threading.Tasks;

namespace Ralvero.Common.IA
{
	using Interpolation = OpenCvSharp.Interpolation; // not Ralvero.Common's Interpolation class
	public class IAResizeTask : IATaskBase
	{
		protected override void ActionInner( IATaskConfigBase configBase, IATaskResult taskResult )
		{
			var config = configBase as IAResizeTaskConfig;

			// 元の画像イメージ
			var src = GetImage ( config.SrcImgKey );

			Rectangle rect = new Rectangle ();
			rect.X		  = GetObject<int> ( config.OrgX );
			rect.Y		  = GetObject<int> ( config.OrgY );
			rect.Width	  = GetObject<int> ( config.Width );
			rect.Height	  = GetObject<int> ( config.Height );
			
			double angle = GetObject<double> ( config.Angle );

			// The angle path is reachable only from the config; the public overloads never rotate.
			var dest = Action ( src, rect, config.OutlierColor, config.IsTile, angle );

			// 作った image を ID "" (デフォルト結果) で返す
			taskResult.Images.Add ( "", dest );
		}

		public static IplImage Action ( IplImage srcImg, Rectangle rect ) => Action ( srcImg, rect, Color.Black );
		public static IplImage Action ( IplImage srcImg, Rectangle rect, Color outlierColor ) => Action ( srcImg, rect, outlierColor, false );
		public static IplImage Action ( IplImage srcImg, Rectangle rect, Color outlierColor, bool isTile )
		{
			if ( isTile )
				return ActionForTile ( srcImg, rect );

			// The output gets the region's size but the source's depth and channels, so pixels can
			// be copied across unchanged.
			IplImage destImg = Cv.CreateImage ( new OpenCvSharp.CvSize { Width = rect.Width, Height = rect.Height }, srcImg.Depth, srcImg.ElemChannels );
			// 画像を outlierColor で塗りつぶしておく
			destImg.Rectangle ( new OpenCvSharp.CvRect ( 0, 0, destImg.Width, destImg.Height ), new OpenCvSharp.CvScalar { Val0 = outlierColor.B, Val1 = outlierColor.G, Val2 = outlierColor.R }, -1 );
			// 画像領域が出力先 (destImg) に入るよう、元画像 (srcImg) をずらして描画
			srcImg.MoveOffset ( destImg, rect.Location.Multiply ( -1f ).ToCvPoint (), false );

			return destImg;
		}
		private static IplImage Action ( IplImage srcImg, Rectangle rect, Color outlierColor, bool isTile, double angle )
		=> Skin.Dispose<IplImage> ( dis => 
		{
			if ( angle.Nearly0 ().Not () )
			{
				Matrix matrix = new Matrix ( );
				// Rotating about the region's centre keeps that centre fixed, so the crop below
				// stays centred on the same spot.
				matrix.RotateAt ( angle.ToFloat (), (PointF) rect.GetCenter ( ) );
				// The rotated copy keeps the full source size, so the later crop offsets still
				// refer to source coordinates.
				IplImage dest = dis.Add ( new IplImage ( srcImg.Size, srcImg.Depth, srcImg.ElemChannels ) );
				// 画像を outlierColor で塗りつぶしておく
				dest.Rectangle ( new OpenCvSharp.CvRect ( 0, 0, srcImg.Width, srcImg.Height ), new OpenCvSharp.CvScalar { Val0 = outlierColor.B, Val1 = outlierColor.G, Val2 = outlierColor.R }, -1 );
				// Nearest-neighbour sampling copies existing pixel values rather than blending
				// them.
				Cv.WarpAffine ( srcImg, dest, matrix.ToCvMat(), Interpolation.NearestNeighbor );
				matrix.Dispose ();
				// From here on the crop or tiling works on the rotated image instead of the
				// original.
				srcImg = dest;
			}

			if ( isTile )
				return ActionForTile ( srcImg, rect );

			IplImage destImg = Cv.CreateImage ( new OpenCvSharp.CvSize { Width = rect.Width, Height = rect.Height }, srcImg.Depth, srcImg.ElemChannels );
			// 画像を outlierColor で塗りつぶしておく
			destImg.Rectangle ( new OpenCvSharp.CvRect ( 0, 0, destImg.Width, destImg.Height ), new OpenCvSharp.CvScalar { Val0 = outlierColor.B, Val1 = outlierColor.G, Val2 = outlierColor.R }, -1 );
			// 画像領域が出力先 (destImg) に入るよう、元画像 (srcImg) をずらして描画
			srcImg.MoveOffset ( destImg, rect.Location.Multiply ( -1f ).ToCvPoint (), false );

			return destImg;
		} )
		;
		private static IplImage ActionForTile ( IplImage srcImg, Rectangle rect )
		{
			IplImage destImg = Cv.CreateImage ( new OpenCvSharp.CvSize { Width = rect.Width, Height = rect.Height }, srcImg.Depth, srcImg.ElemChannels );

			// Floor keeps negative offsets correct. With a source width of 100, X = -30 gives tile
			// -1; X = 150 with Width = 100 gives tiles 1 to floor(249/100) = 2.
			int startTile	= ( rect.X			/ (double) srcImg.Width   ).Floor ().ToInt ();
			int endTile		= ( ( rect.Width  + rect.X - 1 ) / (double) srcImg.Width  ).Floor ().ToInt ();
			int startTileY	= ( rect.Y			/ (double) srcImg.Height  ).Floor ().ToInt ();
			int endTileY	= ( ( rect.Height + rect.Y - 1 ) / (double) srcImg.Height ).Floor ().ToInt ();

			List<Point> tileList = new List<Point> ();
			foreach ( int x in Range.New ( startTile, endTile ) )
				foreach ( int y in Range.New ( startTileY, endTileY ) )
					tileList.Add ( new Point ( x, y ) );

			Parallel.ForEach ( tileList, pt =>
			{
				// Each tile is the source shifted by minus the region origin plus the tile's own
				// origin.
				srcImg.MoveOffset ( destImg, rect.Location.Multiply ( -1f ).GetOffset ( srcImg.Width * pt.X, srcImg.Height * pt.Y ).ToCvPoint (), false );
			} );

			return destImg;
		}
	}
}
