/*
 * Runs a background polling job for the history search form that fills in thumbnails for grid rows
 * still showing a default image. Create picks a variant from the form's last displayed message
 * type. Each pass of the work's CancelableWhile checks which image columns are visible and finds
 * the first displayed row with a default image. It fetches that row's files through a static
 * memoizer that every work shares, shrinks them, stores them on the row and redraws the grid.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLL.Configs;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Enums;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using System.Collections.Generic;

namespace EvlaTix.KMV.Forms
{
    internal static class DataRefreshWorkFactory
    {
        /// <summary>
        /// Static, so all works share these cached results. The key is the arguments serialized
        /// with DataContractSerializer, so two separate args objects with equal McId and PhotoId
        /// hit the same entry.
        /// </summary>
        private static Memoizer<GetPhotoFileArgs, GetPhotoFileResult> PhotoFileMemoizer { get; } = new Memoizer<GetPhotoFileArgs, GetPhotoFileResult>(args => Program.Service.GetPhotoFile(args))
        {
            MaxCount = 3,
            MaxTime = 10.Minute(),
            KeyCreater = x => x.ToStringByDataContractSerializer(),
        };

        /// <summary>
        /// Same caching setup as the photo memoizer. Here the key also includes ImageJudgeId, so
        /// each judge record is cached on its own.
        /// </summary>
        private static Memoizer<GetImageJudgeFilesArgs, GetImageJudgeFilesResult> ImageJudgeFilesMemoizer { get; } = new Memoizer<GetImageJudgeFilesArgs, GetImageJudgeFilesResult>(args => Program.Service.GetImageJudgeFiles(args))
        {
            MaxCount = 3,
            MaxTime = 10.Minute(),
            KeyCreater = x => x.ToStringByDataContractSerializer(),
        };

        /// <summary>
        /// Any other message type gives null, so callers must check for it before using the work.
        /// </summary>
        public static AsyncWork Create(HistoryDataSearchForm form)
        {
            if (form.LastDisplayMsgType == MessageType.TakeImageRes)
            {
                return CreateForImageJudge(form);
            }
            if (form.LastDisplayMsgType == MessageType.PhotoUploadDone)
            {
                return CreateForPhoto(form);
            }
            return null;
        }

        private static AsyncWork CreateForImageJudge(HistoryDataSearchForm form)
        {
            AsyncWork work = new AsyncWork();
            work.Start(delegate
            {
                work.CancelableWhile(delegate
                {
                    bool isDisplayedCol = form.IsDisplayedCol("CaptireImage");
                    bool isDisplayedCol2 = form.IsDisplayedCol("JudgeImage");
                    if (!isDisplayedCol && !isDisplayedCol2)
                    {
                        // With neither image column shown there is nothing to load, so the pass
                        // waits longer before checking visibility again.
                        2.Sec().Sleep();
                    }
                    else
                    {
                        foreach (ImageJudgeColumns displayedData in form.GetDisplayedData<ImageJudgeColumns>(2d))
                        {
                            // The capture image is checked before the judge image, so a row whose
                            // images are both default gets its capture image on this pass and its
                            // judge image on a later one.
                            if (isDisplayedCol && displayedData.CaptireImageIsDefault)
                            {
                                RefreshCaptureImage(form, displayedData);
                                // Returning ends this pass after a single image, so the next pass
                                // rescans the displayed rows from the start.
                                return;
                            }
                            if (isDisplayedCol2 && displayedData.JudgeImageIsDefault)
                            {
                                RefreshJudgeImage(form, displayedData);
                                return;
                            }
                        }
                        // No displayed row needed an image, so the pass pauses briefly before
                        // scanning again.
                        0.5.Sec().Sleep();
                    }
                });
            });
            return work;
        }

        private static AsyncWork CreateForPhoto(HistoryDataSearchForm form)
        {
            AsyncWork work = new AsyncWork();
            work.Start(delegate
            {
                work.CancelableWhile(delegate
                {
                    bool isDisplayedCol = form.IsDisplayedCol("CaptireImage");
                    if (!isDisplayedCol)
                    {
                        2.Sec().Sleep();
                    }
                    else
                    {
                        foreach (PhotoColumns displayedData in form.GetDisplayedData<PhotoColumns>(2d))
                        {
                            if (isDisplayedCol && displayedData.CaptireImageIsDefault)
                            {
                                RefreshCaptureImage(form, displayedData);
                                return;
                            }
                        }
                        0.5.Sec().Sleep();
                    }
                });
            });
            return work;
        }

        private static void RefreshCaptureImage(HistoryDataSearchForm form, IPhotoColumns dataItem)
        {
            GetPhotoFileArgs args = new GetPhotoFileArgs
            {
                McId = dataItem.McId,
                PhotoId = dataItem.PhotoId
            };
            GetPhotoFileResult getPhotoFileResult = PhotoFileMemoizer.Get(args);
            // A missing file sets the image to null rather than leaving the default placeholder.
            dataItem.CaptireImage = (getPhotoFileResult.Exist ? GetSmallImage(getPhotoFileResult.Bytes) : null);
            form.RefreshGrid();
        }

        private static void RefreshJudgeImage(HistoryDataSearchForm form, ImageJudgeColumns dataItem)
        {
            GetImageJudgeFilesArgs args = new GetImageJudgeFilesArgs
            {
                McId = dataItem.McId,
                PhotoId = dataItem.PhotoId,
                ImageJudgeId = dataItem.Id,
            };
            GetImageJudgeFilesResult getImageJudgeFileResult = ImageJudgeFilesMemoizer.Get(args);
            // Files are keyed by the type parsed from their name. Names that FromFileName rejects
            // are dropped, and a later file with the same type overwrites an earlier one.
            Dictionary<ImageJudgeFileType, System.Drawing.Bitmap> dictionary = new Dictionary<ImageJudgeFileType, System.Drawing.Bitmap>();
            foreach (var item in getImageJudgeFileResult.Items)
            {
                var (isSuccess, key) = ImageJudgeFileTypeMixIn.FromFileName(item.FileName);
                if (isSuccess)
                {
                    dictionary[key] = GetSmallImage(item.Bytes);
                }
            }
            dataItem.JudgeImages = dictionary;
            // The row shows only the file whose type the form has selected for this row's
            // JudgeType. The full set stays in JudgeImages for later switching.
            dataItem.JudgeImage = dictionary.ValueOrDefault(form.GetSelectedFileType(dataItem.JudgeType));
            form.RefreshGrid();
        }

        private static System.Drawing.Bitmap GetSmallImage(byte[] bytes)
        {
            // The full-size bitmap is disposed once the 120×80 copy is made. The caller owns the
            // returned thumbnail.
            using (System.Drawing.Bitmap originalImage = bytes.ToBitmap())
            {
                return originalImage.ToSmallSize(new System.Drawing.Size(120, 80));
            }
        }
    }
}
