/*
 * Reads a line of characters from an image and matches each one against configured templates.
 * GetCharImages runs a pipeline of optional inversion, gray conversion, Otsu binarization,
 * opening, closing and a size-filtered contour search. It sorts the character contours left to
 * right, records their bounding boxes and draws each contour into its own mask image. MatchChars
 * pads each mask, tries every valid template at falling thresholds and joins the matched
 * characters into "Text". The mask list is owned by ActionInner and disposed there after matching.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using OpenCvSharp;

namespace Ralvero.Common.IA
{
    public class IACharMatchTask : IATaskBase
    {
        protected override void ActionInner(IATaskConfigBase configBase, IATaskResult taskResult)
        {
            var config = configBase as IACharMatchTaskConfig;

            // The returned images are clones owned by this method; if GetCharImages throws, there
            // is nothing to dispose yet.
            var charImgs = GetCharImages(config, taskResult);
            try
            {
                MatchChars(config, taskResult, charImgs);
            }
            finally
            {
                // The finally disposes the masks even when matching throws.
                foreach (var charImg in charImgs) charImg.Dispose();
            }
        }

        #region 文字切り出し
        /// <summary>
        /// Cuts out one mask image per character contour and writes each contour's bounding box to
        /// taskResult. Intermediate images are disposed before return; the returned list holds
        /// fresh clones the caller must dispose.
        /// </summary>
        private List<OpenCvSharp.IplImage> GetCharImages(IACharMatchTaskConfig config, IATaskResult taskResult)
        {
            var srcIas = new IASeq();
            // Collects every intermediate image created in the cut-out loop so the finally below
            // can release them together.
            var disposableManager = new DisposableManager();

            try
            {
                //--- 画像
                var srcImg = GetImage(config.SrcImgKey);

                var openSize = GetObject<int>(config.OpenSize);
                var closeSize = GetObject<int>(config.CloseSize);
                var minWidth = GetObject<int>(config.MinWidth);
                var maxWidth = GetObject<int>(config.MaxWidth);
                var minHeight = GetObject<int>(config.MinHeight);
                var maxHeight = GetObject<int>(config.MaxHeight);
                var charIsWhite = GetObject<bool>(config.CharacterIsWhite);


                var srcResult = new IATaskResult();
                srcIas.Result.Add("Input", srcResult);
                srcResult.Images.Add("", srcImg.Clone());
                // curKey always names the latest stage's output, so the optional inversion can be
                // spliced in without changing the stages after it; it starts as "Input".
                var curKey = srcIas.Result.Last().Key;

                //--- 文字が黒系ならネガポジ反転
                if (charIsWhite.Not())
                {
                    // After this step characters are bright whichever color they started as, so
                    // the stages after it can treat bright pixels as the character foreground.
                    var notConf = new IANotTaskConfig();
                    notConf.Key = "Not";
                    notConf.SrcImgKey = curKey;
                    srcIas.Config.Tasks.Add(notConf);
                    curKey = notConf.Key;
                }

                var grayConf = new IAGrayTaskConfig();
                grayConf.Key = "Gray";
                grayConf.SrcImgKey = curKey;
                grayConf.Type = GrayType.V;
                srcIas.Config.Tasks.Add(grayConf);
                curKey = grayConf.Key;

                var binConf = new IABinaryTaskConfig();
                binConf.Key = "Bin";
                binConf.SrcImgKey = curKey;
                // Otsu picks the threshold from the image histogram, which is why no fixed
                // Threshold is set on this stage.
                binConf.ThresholdType = IAThresholdType.Otsu;
                srcIas.Config.Tasks.Add(binConf);
                curKey = binConf.Key;

                //--- オープニング
                var openConf = new IAMorphologyTaskConfig();
                openConf.Key = "Open";
                openConf.SrcImgKey = curKey;
                openConf.Iteration = 1;
                openConf.ElementShape = ElementShape.Rect;
                openConf.Operation = MorphologyOperation.Open;
                // With the default size 1 the element is 1 by 1, so opening leaves the image
                // unchanged; the same holds for closing below.
                openConf.ElementCols = openSize;
                openConf.ElementRows = openSize;
                srcIas.Config.Tasks.Add(openConf);
                curKey = openConf.Key;

                //--- クロージング（文字自体のつながりを修正）
                var closeConf = new IAMorphologyTaskConfig();
                closeConf.Key = "Close";
                closeConf.SrcImgKey = curKey;
                closeConf.Iteration = 1;
                closeConf.ElementShape = ElementShape.Rect;
                closeConf.Operation = MorphologyOperation.Close;
                closeConf.ElementCols = closeSize;
                closeConf.ElementRows = closeSize;
                srcIas.Config.Tasks.Add(closeConf);
                curKey = closeConf.Key;
                //--- 文字の輪郭を抜く
                var contourConf = new IAContourTaskConfig();
                contourConf.Key = "Contour";
                contourConf.SrcImgKey = curKey;
                contourConf.CanCreateImg = config.CanCreateDebugImg;
                contourConf.DrawLevel = 1;
                contourConf.Retrieval = ContourRetrieval.Tree;
                contourConf.Chain = ContourChain.ApproxSimple;
                // Only contours whose bounding box lies inside these width and height limits are
                // returned, which is what separates characters from noise and from the whole text
                // block.
                contourConf.WidthThresholdMin = minWidth;
                contourConf.WidthThresholdMax = maxWidth;
                contourConf.HeightThresholdMin = minHeight;
                contourConf.HeightThresholdMax = maxHeight;
                srcIas.Config.Tasks.Add(contourConf);

                //--- 妥当性チェック
                string reason;
                if (srcIas.Config.Check(out reason, srcIas.Result).Not())
                {
                    throw new Exception(reason);
                }

                //--- 実行
                srcIas.Action();

                //--- 文字の座標取得
                var contours = new List<OpenCvSharp.CvSeq<OpenCvSharp.CvPoint>>();
                // Copies every contour the contour stage kept into a list so they can be reordered
                // before indexing.
                for (int i = 0; i < srcIas.Result.GetObject<int>("Contour.Count"); i++)
                {
                    var con = srcIas.Result.GetObject<OpenCvSharp.CvSeq<OpenCvSharp.CvPoint>>("Contour." + i + ".Contour");
                    contours.Add(con);
                }
                // Ties on X may come out in either order, because List.Sort is not stable.
                contours.Sort((x, y) => x.BoundingRect().X.CompareTo(y.BoundingRect().X)); // 左から右に並び替え
                for (int i = 0; i < contours.Count; i++)
                {
                    var rc = contours[i].BoundingRect();
                    // Char.i keys use the sorted index, so Char.0 is the leftmost character and
                    // lines up with the Char.i images and match results.
                    taskResult.Objects.Add("Char." + i + ".X", rc.X);
                    taskResult.Objects.Add("Char." + i + ".Y", rc.Y);
                    taskResult.Objects.Add("Char." + i + ".Width", rc.Width);
                    taskResult.Objects.Add("Char." + i + ".Height", rc.Height);
                }

                //--- 失敗タスク
                IAResult.FailedKeys.AddRange(srcIas.Result.FailedKeys);

                //--- 画像出力
                if (config.CanCreateDebugImg)
                {
                    // Cloned because srcIas.Result, which owns these images, is disposed in the
                    // finally.
                    taskResult.Images.Add("Bin", srcIas.Result.GetImage("Bin").Clone());
                    taskResult.Images.Add("Open", srcIas.Result.GetImage("Open").Clone());
                    taskResult.Images.Add("Close", srcIas.Result.GetImage("Close").Clone());
                    taskResult.Images.Add("Contour", srcIas.Result.GetImage("Contour").Clone());
                }

                var charImgs = new List<OpenCvSharp.IplImage>();
                for (int i = 0; i < contours.Count; i++)
                {
                    var con = contours[i];
                    var rc = con.BoundingRect();
                    // 切り出し用 輪郭を描く
                    var charSrcImg = disposableManager.Add(IACreateTask.Action(
                                           new System.Drawing.Size(rc.Width, rc.Height),
                                           srcImg.Depth,
                                           1,
                                           System.Drawing.Color.Black
                                           ));
                    // Shifts the contour from source coordinates into the crop: a box at (120,40)
                    // makes a contour point at (125,45) land at (5,45-40), that is (5,5).
                    var pt = new System.Drawing.Point(-rc.X, -rc.Y);
                    // Draws the contour in white on a black canvas exactly the size of its
                    // bounding box; both the canvas and the drawn image are released by
                    // disposableManager.
                    charSrcImg = disposableManager.Add(IAContourDrawTask.Action(
                                                    charSrcImg,
                                                    con,
                                                    pt,
                                                    System.Drawing.Color.White,
                                                    1,
                                                    -1,
                                                    LineType.Link4
                                                    ));
                    // Two independent clones are made: one for the caller's matching, one kept in
                    // taskResult as "Char.i" for output.
                    charImgs.Add(charSrcImg.Clone()); // リターン用にクローンする
                    taskResult.Images.Add("Char." + i, charSrcImg.Clone());
                }

                return charImgs;
            }
            finally
            {
                // Runs on success and on exceptions, so stage images never outlive this call;
                // images already cloned out stay valid.
                srcIas.Result.Dispose();
                disposableManager.Dispose();
            }
        }
        #endregion

        #region 文字照合
        /// <summary>
        /// Builds the usable template list, pads each character mask, matches them in order and
        /// writes the joined result as "Text". Templates converted here are disposed at the end;
        /// the char masks themselves are not.
        /// </summary>
        private void MatchChars(IACharMatchTaskConfig config, IATaskResult taskResult, IEnumerable<OpenCvSharp.IplImage> charImgs)
        {
            var disposableManager = new DisposableManager();
            try
            {
                //--- テンプレートファイルからテンプレート画像と文字の対を作る
                var temps = new List<ImgAndChar>();
                foreach (var tempC in config.Templates)
                {
                    // 不要なテンプレートは使わない
                    if (tempC.Valid.Not()) continue;

                    // Invalid template slots were skipped just above, so only the remaining slots
                    // reach GetImage.
                    var img = GetImage(tempC.ImgKey);
                    // グレイに変換
                    if (img.NChannels != 1)
                    {
                        // Only the converted copy is registered for disposal, so the image
                        // GetImage returned is left untouched.
                        img = disposableManager.Add(IAGrayTask.Action(img, GrayType.V));
                    }
                    temps.Add(new ImgAndChar(img, tempC.Character));
                }

                // 文字画像を2倍サイズの黒画像の中央に貼り付ける
                var cutImgs = new List<OpenCvSharp.IplImage>();
                // Each mask is placed at the center of a black canvas twice its size, giving it a
                // margin on every side before matching.
                foreach (var charImg in charImgs)
                {
                    var cutImg = disposableManager.Add(IACreateTask.Action(
                                                       charImg.Size.Multiply(2f),
                                                       charImg.Depth,
                                                       1,
                                                       System.Drawing.Color.Black
                                                       ));
                    // A 30 by 50 mask goes onto a 60 by 100 canvas at (15,25), leaving 15 pixels
                    // of margin left and right and 25 above and below.
                    cutImg = disposableManager.Add(IAPasteTask.Action(
                                                   cutImg,
                                                   charImg,
                                                   charImg.Size.Divide(2f).ToCvPoint()
                                                   ));

                    cutImgs.Add(cutImg);
                }

                // 文字の照合
                var text = "";
                for (int i = 0; i < cutImgs.Count; i++)
                {
                    var cutImg = cutImgs[i];
                    var c = MatchChar(taskResult, i, cutImg, temps);
                    // A space means "no match" and is dropped, so Text holds only matched
                    // characters and loses the gaps. A template whose Character is a space would
                    // be dropped the same way.
                    if (c != ' ')
                    {
                        text += c.ToString();
                    }
                }
                // Text is empty when no characters were found or none matched.
                taskResult.Objects.Add("Text", text);
            }
            finally
            {
                disposableManager.Dispose();
            }
        }

        /// <summary>
        /// Tries all templates at thresholds 90, 80, 70, 60, 50 and 40 and stops at the first
        /// threshold where some template scores at least 1. For example, if all rates are 0 at 90
        /// but at 80 they are 0, 85 and 82, template 1 wins.
        /// </summary>
        private char MatchChar(IATaskResult taskResult, int index, OpenCvSharp.IplImage charImg, List<ImgAndChar> temps)
        {
            // With no templates, the method returns a space and writes no MatchChar or MatchRate
            // entry for this index.
            if (temps.IsNullOrEmpty())
            {
                return ' ';
            }

            char matchChar = ' ';
            double matchRate = 0;
            for (int threshold = 90; threshold >= 40; threshold -= 10)
            {
                var matchRates = MatchTemplates(charImg, temps, threshold);
                if (matchRates.Max() >= 1)
                {
                    var mi = matchRates.GetMaxIndex();
                    matchChar = temps[mi].Character;
                    matchRate = matchRates[mi];
                    break;
                }
            }

            // When no threshold produced a match, the recorded values are a space and a rate of 0.
            taskResult.Objects.Add("Char." + index + ".MatchChar", matchChar);
            taskResult.Objects.Add("Char." + index + ".MatchRate", matchRate);

            return matchChar;
        }

        // 一致率の配列取得
        private List<double> MatchTemplates(OpenCvSharp.IplImage srcImg, IEnumerable<ImgAndChar> temps, int threshold)
        {
            // Results keep the order of temps, so an index into this list maps straight back to
            // its template.
            var results = new List<double>();

            foreach (var temp in temps)
            {
                var r = MatchTemplate(srcImg, temp.Img, threshold);
                results.Add(r);
            }

            return results;
        }

        /// <summary>
        /// Runs one template match in a throwaway sequence and returns the rate of its first match,
        /// or 0 when there is no match or any step throws.
        /// </summary>
        private double MatchTemplate(OpenCvSharp.IplImage srcImg, OpenCvSharp.IplImage tempImg, int threshold)
        {
            var srcIas = new IASeq();
            try
            {
                //--- テンプレートマッチング
                var matchResult = new IATaskResult();
                srcIas.Result.Add("Input", matchResult);
                // Both images are cloned so disposing the sequence result does not free the
                // caller's mask or template.
                matchResult.Images.Add("Src", srcImg.Clone());
                matchResult.Images.Add("Temp", tempImg.Clone());

                var matchConf = new IATemplateMatchTaskConfig();
                matchConf.Key = "Match";
                // Keys combine the "Input" entry name with the image names given above.
                matchConf.SrcImgKey = "Input.Src";
                matchConf.PatternImgKey = "Input.Temp";
                matchConf.Threshold = threshold;
                srcIas.Config.Tasks.Add(matchConf);

                //--- 妥当性チェック
                string reason;
                if (srcIas.Config.Check(out reason, srcIas.Result).Not())
                {
                    throw new Exception(reason);
                }

                //--- 実行
                srcIas.Action();

                var matchRate = 0.0;
                // A match count below 1 leaves the rate at 0, which the caller treats as no match
                // at this threshold.
                if (srcIas.Result.GetObject<int>("Match.Count") >= 1)
                {
                    matchRate = srcIas.Result.GetObject<double>("Match.0.MatchRate");
                }

                //--- 失敗タスク
                IAResult.FailedKeys.AddRange(srcIas.Result.FailedKeys);

                return matchRate;
            }
            catch
            {
                // Every exception, including a failed configuration check, is turned into rate 0.
                // In that case no failed keys are copied.
                return 0.0;
            }
            finally
            {
                // Always frees the sequence's clones, whether the match succeeded, found nothing
                // or threw.
                srcIas.Result.Dispose();
            }
        }
        #endregion
    }
}
