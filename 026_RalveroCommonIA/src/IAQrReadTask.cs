/*
 * Reads QR codes from the image stored under the configured key and publishes their text and
 * corner coordinates into the task result. ActionInner optionally resizes the image by ZoomRate.
 * If unsharp is on, it decodes one sharpened copy per size/k pair in parallel and merges the codes
 * by text; otherwise it decodes the image once. Corners found on a zoomed image are divided by the
 * zoom rate so they refer to the source image. Config and TaskResult are stored first because the
 * private Action overloads read them to decide on and store debug images.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{

	public class IAQrReadTask : IATaskBase
	{

		//--------------------------------------------------------------------------
		// private プロパティ

		private IAQrReadTaskConfig Config { get; set; }

		private IATaskResult TaskResult { get; set; }

		//--------------------------------------------------------------------------
		// Action

		protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
		{
            // These fields must be set before calling Action, which reads Config.CanCreateDebugImg
            // and writes into TaskResult.Images.
            this.TaskResult = taskResult;
            this.Config = configBase as IAQrReadTaskConfig;
			var img = this.GetImage(this.Config.SrcImgKey);

			var qrList = this.Action(this.IAResult, img, this.Config.Unsharp, this.Config.ZoomRate);

			taskResult.Objects.Add("Count", qrList.Count);
			taskResult.Objects.Add("Result", qrList);
			// Each code adds a Text key and an X and Y key per corner, for example "Code{i}.X{j}",
			// with i and j taken from AndIndex.
			foreach (var (qr, qrIndex) in qrList.AndIndex())
			{
				taskResult.Objects.Add($"Code{qrIndex}.Text", qr.Text);
				foreach (var (point, pointIndex) in qr.Points.AndIndex())
				{
					taskResult.Objects.Add($"Code{qrIndex}.X{pointIndex}", point.X);
					taskResult.Objects.Add($"Code{qrIndex}.Y{pointIndex}", point.Y);
				}
			}

			if (this.Config.Unsharp.Use)
			{
				// Records the size and k lists the sweep used, joined with commas.
				taskResult.Objects.Add("UnsharpSizeString", this.Config.Unsharp.GetSizes(this.IAResult).JoinStr(","));
				taskResult.Objects.Add("UnsharpKString", this.Config.Unsharp.GetKs(this.IAResult).JoinStr(","));
			}
		}

		private List<QrResult> Action(IAResult iaResult, IplImage img, IAQrReadUnsharpConfig unsharp, double zoomRate)
		{
			// A rate of 1.0 skips resizing, so no "Zoom" image is created.
			if (zoomRate.NearlyEquals(1.0))
			{
				return this.Action(iaResult, img, unsharp);
			}

			using (var zoomImg = IAZoomTask.Action(img, (img.Width * zoomRate).ToInt(), (img.Height * zoomRate).ToInt(), Interpolation.Cubic))
			{
                if (this.Config.CanCreateDebugImg)
				{
					this.TaskResult.Images["Zoom"] = zoomImg.Clone();
				}

				var result = this.Action(iaResult, zoomImg, unsharp);

				foreach (var r in result)
				{
					// The indexes are copied first because the loop body reassigns elements of
					// Points.
					foreach (var index in r.Points.Indexes().ToList())
					{
						// Maps a corner back to source scale; at rate 2.0, a corner found at (200,
						// 120) becomes (100, 60).
						r.Points[index] = r.Points[index].Divide(zoomRate);
					}
				}

				return result;
			}
		}

		private List<QrResult> Action(IAResult iaResult, IplImage img, IAQrReadUnsharpConfig unsharp)
		{
			if (unsharp.Use.Not())
			{
				return Action(img);
			}

			// Product pairs every size with every k, so 3 sizes and 2 ks give 6 unsharp passes,
			// run with at most ParallelCount at a time.
			var resultList =
				(from a in unsharp.GetSizes(iaResult).Product(unsharp.GetKs(iaResult)).ToList().AsParallel().WithDegreeOfParallelism(unsharp.ParallelCount)
				 select a).Select(param =>
			{
				var size = param.Item1;
				var k = param.Item2;

				using (var img2 = IAUnsharpTask.Action(img, size, size, k))
				{
                    if (this.Config.CanCreateDebugImg)
					{
						this.TaskResult.Images[$"Unsharp_{size}_{k}"] = img2.Clone();
					}
					return this.Action(img2);
				}
			}).ToList();

			var newList = new List<QrResult>();
			// Codes with the same text from different passes are kept once: whichever comes first
			// in resultList is kept.
			foreach (var result in resultList.Flat())
			{
				if (newList.Any(x => x.Text == result.Text))
				{
					// 別の画像に、同じ QRのデータだった場合
					continue;
				}
				newList.Add(result);
			}
			return newList;
		}

		private static List<QrResult> Action(IplImage img)
		{
            QRCodeDecoderLibrary.QRDecoder qrDecoder = new QRCodeDecoderLibrary.QRDecoder();
			using (var bitmap = img.ToBitmap())
			{
                QRCodeDecoderLibrary.QRCodeResult[] resultSet = qrDecoder.ImageDecoder(bitmap);
                // A null from the decoder becomes an empty array, so callers get an empty list
                // instead of null.
                if (resultSet == null)
                {
                    resultSet = new QRCodeDecoderLibrary.QRCodeResult[0];
                }
                var Result = resultSet.ToList(x => new QrResult(x));
                return Result;
			}

		}

	}

	public class QrResult : BarcodeResult
	{

		/// <summary>
		/// Points holds the top-right, top-left and bottom-left finder positions, in that order,
		/// plus a derived fourth corner.
		/// </summary>
		internal QrResult(QRCodeDecoderLibrary.QRCodeResult result)
		{
            Text = result.DataArray.DecodeToStr();
            Points.Add(FinderToPoint(result.Corner.TopRightFinder));
            Points.Add(FinderToPoint(result.Corner.TopLeftFinder));
            Points.Add(FinderToPoint(result.Corner.BottomLeftFinder));

            // The fourth corner comes from the midpoint of points 0 and 2, with point 1 moved by
            // twice its difference to that midpoint; with finders at (10,0), (0,0) and (0,10),
            // this is intended to give (10,10).
            Point center1 = Points[0].GetOffset(Points[2]).Divide(2.0f);
            Point result4 = Points[1].GetOffset(center1.GetDif(Points[1]).Multiply(2.0f));
			Points.Add(result4);
		}

        /// <summary>
        /// Col is used as X and Row as Y.
        /// </summary>
        private static Point FinderToPoint(QRCodeDecoderLibrary.QRCodeFinder finder) {
            return new Point(finder.Col, finder.Row); 
        }
	}

}
