/*
 * Keeps one learning project and its image configs in memory, loads and saves them through the web
 * service, and caches thumbnails per image id. The constructor creates the LearningForm with this
 * instance, and Show attaches the form to the viewer and draws it. UploadFiles first saves an
 * unsaved project and reloads it, then sends still JPEGs or frames taken from videos to an
 * ImageUploader. RefreshImages reloads the image configs, can write back any that ValidateAll
 * changed, and fetches only the thumbnails not yet cached. Subclasses set their page order by
 * overriding UsingPages, and GetPageName maps each known page type to a resource string and
 * otherwise ends in Exception.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ObjectAiLearnPlugin.Pages;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace EvlaTix.ObjectAiLearnPlugin
{
    /// <summary>
    /// 共通シーケンスクラス
    /// </summary>
    class CommonSeq : INameAndValuesGetMethod
    {
        #region 

        /// <summary>フォーム</summary>
        LearningForm Form { get; }

        /// <summary>教示済みで無い画像があるか</summary>
        public bool UncompletedAnnotation => Project.ImageCount != Project.AnnotatedCount;

        /// <summary>プラグインの設定</summary>
        public Config Config => ViewerPlugin.Config;

        /// <summary>ウェブサービス</summary>
        public Ralvero.Valvario.KMC.Plugin.IWebService Service => Program.Viewer.Service;

        /// <summary>利用中のページリスト。ここに利用するページを宣言し、GetPageNameで対応する名前を返すこと</summary>
        /// <returns></returns>
        public virtual List<Type> UsingPages => new List<Type>();

        /// <summary>ページの名称</summary>
        /// <param name="pageType">ページのタイプ</param>
        /// <returns></returns>
        public string GetPageName(Type pageType) => pageType.Switch()
            .Case<string>(typeof(NewProjectPage), () => ResStr(1))
            .Case(typeof(ManageProjectPage), () => ResStr(2))
            .Case(typeof(UploadPage), () => ResStr(3))
            .Case(typeof(AnnotationConfigPage), () => ResStr(4))
            .Case(typeof(AnnotationPage), () => ResStr(5))
            .Case(typeof(LearnPage), () => ResStr(6))
            .Exception();

        /// <summary>プロジェクトの設定</summary>
        public ObjectAiLearnProjectConfig Project { get; set; } = new ObjectAiLearnProjectConfig();

        /// <summary>画像の設定リスト</summary>
        public List<ObjectAiLearnImageConfig> Images { get; private set; } = new List<ObjectAiLearnImageConfig>();

        /// <summary>画像ごとのキャッシュ</summary>
        Dictionary<string, ReadObjectAiLearnImageFileResult> _thumbCache = new Dictionary<string, ReadObjectAiLearnImageFileResult>();

        #endregion

        #region フォーム

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public CommonSeq() => Form = new LearningForm(this);

        /// <summary>
        /// 表示して描画
        /// </summary>
        public void Show()
        {
            Program.Viewer.AddChildForm(Form);
            Form.Draw();
        }

        #endregion

        #region プロジェクト処理

        /// <summary>
        /// プロジェクト保存
        /// </summary>
        /// <param name="onlyLastImageId">加教示中画像IDだけを更新するか</param>
        public void SaveProject(bool onlyLastImageId = false)
        {
            // The save runs inside a progress dialog; the caller continues only after the service
            // call returns.
            Skin.Progress(ResStr(7), () =>
            {
                // IsSaved decides between updating the stored project, optionally only its last
                // annotated image id, and adding it as a new one.
                if (Project.IsSaved)
                    Service.UpdateObjectAiLearnProject(new UpdateObjectAiLearnProjectArgs { Config = Project, OnlyLastAnnotatedImageId = onlyLastImageId });
                else
                    Service.AddObjectAiLearnProject(new AddObjectAiLearnProjectArgs { Config = Project });
            });
        }

        /// <summary>
        /// 画像をアップロードする
        /// </summary>
        /// <param name="config"></param>
        public void UploadFiles(UploadConfig config)
        {
            Program.AddLog(this.Method(), new { config.FolderPath, config.IsMovie, config.PickupNum }.GetDump());
            var files = config.GetTargetFiles();

            // An empty selection throws before the confirmation, so nothing is saved and nothing
            // is uploaded.
            if (!files.Any())
                Program.ThrowException(ResStr(8));

            // The expected image count is shown in the confirmation and is the denominator of the
            // video progress. For example, 3 videos with PickupNum 20 give 60 images, while 3 JPEG
            // files give 3.
            var imageCount = config.IsMovie
                ? files.Count * config.PickupNum
                : files.Count;

            // The dialog's result goes to IfNotOkThenCancel before the project is saved or any
            // file is read.
            MsgBox.Show(ResStr(9).FormatStr(imageCount), Program.Name, MsgBoxButtons.OkCancel, System.Windows.Forms.MessageBoxIcon.Question)
                .IfNotOkThenCancel();

            // A new project is added before any image is queued. RefreshProject then reloads it,
            // so the uploader below is built from the reloaded Project.
            if (!Project.IsSaved)
                SaveProject();

            RefreshProject();

            // Each item goes to QueueOrUpload. EndUpload is called once, after the last file and
            // only if no cancellation was thrown.
            var chunkUploder = new ImageUploader(Project, 10);

            Skin.CancelableProgress("", args =>
            {
                args.BarStyle = ProgressFormBarStyle.Marquee;

                using (var e = files.AndIndex().GetEnumerator())
                {
                    while (e.MoveNext())
                    {
                        var (file, index) = e.Current;

                        args.Message = ResStr(10).FormatStr(file.Name);
                        Skin.ChangeException(ResStr(11).FormatStr(file.Name), () =>
                        {
                            if (config.IsMovie)
                            {
                                ImageUtils.Mp4ToJpegs(file, config.PickupNum, pick =>
                                {
                                    // The progress counts frames over all videos. With PickupNum
                                    // 20 and imageCount 60, frame 5 of video index 1 gives
                                    // (20*1+5)*100/60, about 41.7.
                                    args.Value = (config.PickupNum * index + pick.Index) * 100.ToDbl() / imageCount;

                                    var thumbBytes = pick.JpegBytes.GetThumbFromJpegBytesKeepAspect();

                                    var chunkArgs = new AddObjectAiLearnImagesArgsItem { LocalFilePath = file.FullName, ImageSize = pick.ImageSize, FileBytes = pick.JpegBytes, ThumbBytes = thumbBytes };
                                    Program.AddLog(this.Method(), "mp4 pickup => " + new { JpegLength = pick.JpegBytes.Length, ThumbLength = thumbBytes.Length, pick.ImageSize, file.FullName, pick.FrameIndex, pick.SecMid }.GetDump());
                                    chunkUploder.QueueOrUpload(chunkArgs);

                                    // The callback result turns false once cancellation is
                                    // requested. The check after ChangeException then throws.
                                    return !args.CancellationPending;
                                });
                            }
                            else
                            {
                                // The progress for stills counts whole files. Index 2 of 4 files
                                // gives 50.
                                args.Value = index * 100.ToDbl() / files.Count;

                                // The whole file is read into memory. Its size and thumbnail are
                                // both derived from these bytes.
                                var jpegBytes = file.ReadAllBytes();
                                var imageSize = jpegBytes.GetImageSizeFromJpegBytes();
                                var thumbBytes = jpegBytes.GetThumbFromJpegBytesKeepAspect();
                                var chunkArgs = new AddObjectAiLearnImagesArgsItem { LocalFilePath = file.FullName, ImageSize = imageSize, FileBytes = jpegBytes, ThumbBytes = thumbBytes };
                                Program.AddLog(this.Method(), "jpg => " + new { JpegLength = jpegBytes.Length, ThumbLength = thumbBytes.Length, imageSize, file.FullName }.GetDump());
                                chunkUploder.QueueOrUpload(chunkArgs);
                            }
                        });

                        // Cancellation is checked after each file. The throw skips EndUpload and
                        // the completion toast.
                        if (args.CancellationPending)
                            Program.ThrowException(ResStr(12));
                    }
                }

                chunkUploder.EndUpload();
                Toast.Show(ResStr(13));
            });
        }

        /// <summary>プロジェクト情報を最新化</summary>
        public void RefreshProject()
        {
            // The project is looked up only by its current ProjectId.
            var projects = Skin.Progress(ResStr(14), () => Service.GetObjectAiLearnProjcets(new GetObjectAiLearnProjectsArgs { ProjectIds = new List<string> { Project.ProjectId } }));

            // If the service returns no project, the current Project is kept, and only a null
            // Project falls back to an empty config.
            Project = projects.FirstOrDefault(Project) ?? new ObjectAiLearnProjectConfig();
        }

        /// <summary>
        /// 教示画像情報を最新化
        /// </summary>
        /// <param name="doValidateWrite">教示画像情報に不整合があればサーバーに書き戻す</param>
        public void RefreshImages(bool doValidateWrite = false)
        {
            // An unsaved project has no images on the server, so Images and the cache stay as they
            // are.
            if (!Project.IsSaved) return;

            var images = Skin.Progress(ResStr(15), () => Service.GetObjectAiLearnImageConfigs(new GetObjectAiLearnImageConfigsArgs { ProjectId = Project.ProjectId }));

            // 不整合があれば更新する用の配列
            var writes = images.Where(image =>
            {
                // Without doValidateWrite, every image is still validated in place, but none is
                // selected for writing.
                if (!doValidateWrite)
                {
                    image.ValidateAll(Project.LearnCond);
                    return false;
                }

                // The copy is taken before validation, so comparing the serialized bytes shows
                // whether ValidateAll changed this image.
                var before = new ObjectAiLearnImageConfig();
                before.CopyFrom(image); 
                image.ValidateAll(Project.LearnCond);
                return !before.ToConfigBytes().SequenceEqual(image.ToConfigBytes());
            }).ToList();

            if (writes.Any())
            {
                // Only images that validation changed are sent back, in one update call, and then
                // logged.
                Skin.Progress(ResStr(16), () => Service.UpdateObjectAiLearnImageConfigs(new UpdateObjectAiLearnImageConfigsArgs { Configs = writes }));
                Program.AddLog(this.Method(), new { writes }.GetDump());
            }

            var imageIds = images.ToList(x => x.ImageId);
            var needThumbIds = imageIds.Except(_thumbCache.Keys).ToList(); // キャッシュに無いサムネイルだけ取りに行く

            // The results are paired with needThumbIds by position, so the service must return
            // them in the same order as the requested ids.
            var thumbs = Service.CancelableProgress(ResStr(17), () => Service.ReadObjectAiLearnImageFiles(new ReadObjectAiLearnImageFilesArgs { ProjectId = Project.ProjectId, ImageIds = needThumbIds, IsThumb = true }));

            foreach (var (key, value) in needThumbIds.Zip(thumbs))
                _thumbCache.Add(key, value);

            // Images is replaced only after the thumbnails have loaded, so GetThumb finds a cache
            // entry for each current image.
            Images = images;
        }

        /// <summary>すべての情報を最新化</summary>
        public void RefreshAll()
        {
            // The project is refreshed first, so RefreshImages uses the reloaded ProjectId and
            // LearnCond.
            RefreshProject();
            RefreshImages();
        }

        /// <summary>指定した教示用画像の画像ファイルを取得する</summary>
        /// <param name="image"></param>
        /// <returns></returns>
        public Bitmap GetImage(ObjectAiLearnImageConfig image)
        {
            // The full-size image is fetched on every call and is not cached.
            var results = Skin.Progress(ResStr(18), () => Service.ReadObjectAiLearnImageFiles(new ReadObjectAiLearnImageFilesArgs { ProjectId = Project.ProjectId, ImageIds = new List<string> { image.ImageId }, IsThumb = false }));

            // A missing result becomes an empty result, which GetImageFromFile turns into a 1x1
            // bitmap.
            return GetImageFromFile(results.FirstOrDefault(new ReadObjectAiLearnImageFileResult()));
        }

        /// <summary>指定した教示用画像のサムネイルを取得する</summary>
        /// <param name="image"></param>
        /// <returns></returns>
        public Bitmap GetThumb(ObjectAiLearnImageConfig image)
        {
            // The thumbnail comes only from the cache, with no service call. An id not yet
            // refreshed gives a 1x1 bitmap.
            var file = _thumbCache.ValueOrDefault(image.ImageId, new ReadObjectAiLearnImageFileResult());

            return GetImageFromFile(file);
        }

        /// <summary>初期化用画像の読み込み</summary>
        /// <param name="file"></param>
        /// <returns></returns>
        private Bitmap GetImageFromFile(ReadObjectAiLearnImageFileResult file)
        => file.Exist ? ImageUtils.BytesToBitmap(file.Bytes) : new Bitmap(1, 1);

        /// <summary>指定した教示用画像を削除する</summary>
        /// <param name="imageIds"></param>
        public void DeleteImages(List<string> imageIds)
        {
            // The images are deleted on the server first. Images and the thumbnail cache are then
            // filtered to match.
            Skin.Progress(ResStr(19), () => Service.DeleteObjectAiLearnImages(new DeleteObjectAiLearnImagesArgs { ImageIds = imageIds }));

            var deletes = new HashSet<string>(imageIds);
            Images = Images.Where(x => !deletes.Contains(x.ImageId)).ToList();
            _thumbCache = _thumbCache.Where(x => !deletes.Contains(x.Key)).ToDictionary(x => x.Key, x => x.Value);

            Toast.Show(ResStr(20));
        }

        /// <summary>教示画像に対する教示データを保存する</summary>
        /// <param name="image"></param>
        public void SaveAnnotation(ObjectAiLearnImageConfig image) => Skin.Progress(ResStr(21), () => Service.UpdateObjectAiLearnImageConfigs(new UpdateObjectAiLearnImageConfigsArgs { Configs = new List<ObjectAiLearnImageConfig> { image } }));

        #endregion

        #region 画像処理

        /// <summary>指定した教示用の値が使われているか</summary>
        /// <param name="tag"></param>
        /// <returns></returns>
        public bool CheckTagUsing(ObjectAiLearnTagInfo tag) => Images.Any(tag.IsUsing);

        /// <summary>
        /// 教示用領域の名前と色を取得
        /// </summary>
        /// <param name="label"></param>
        public (string name, Color color) GetLabelNameAndColor(ObjectAiLearnLabelInfo label)
        {
            // FindIndex returns -1 for an unknown TagId, and the name then falls back to "".
            var index = Project.LearnCond.Tags.FindIndex(x => x.TagId == label.TagId);

            var name = Project.LearnCond.Tags.ValueOrDefault(index)?.Name ?? "";
            // When UseBrightness is false, the color index moves up by one. Tag index 0 then uses
            // color 1, and an unknown tag (-1) uses color 0.
            var labelCount = index + (Project.LearnCond.UseBrightness ? 0 : 1);
            var color = GetTagColor(labelCount);

            return (name, color);
        }

        /// <summary>番号から色を取得する</summary>
        /// <param name="index"></param>
        /// <returns></returns>
        private Color GetTagColor(int index) => TChartMixIn.GetStandardColor(index, false);

        #endregion

        #region 学習開始・結果表示

        public void StartLearning()
        {
            // The project id and the main learning conditions are logged before the learning
            // starts.
            Program.AddLog(this.Method(), new { Project.ProjectId, Project.LearnCond.TrainDataRatio, Project.LearnCond.UseShuffle, Project.LearnCond.Model, Project.LearnCond.EpochNum, Project.LearnCond.BatchSize }.GetDump());

            Skin.Progress(ResStr(22), () => Service.StartObjectAiLearning(Project.ProjectId));
            Toast.Show(ResStr(23));

            // After learning starts, the wizard form closes and the result form opens for the same
            // ProjectId.
            Form.Close();
            ResultForm.Show(Project.ProjectId);
        }

        #endregion

        #region 整合性チェック

        /// <summary>教示画像データの整合性チェック</summary>
        public void Validate() => Project.Validate();

        #endregion

        #region DebugMode

        /// <summary>データベースから取得したプロジェクト情報を名前付きで取得する</summary>
        /// <returns></returns>
        public KeyValueList<string, string> GetNameAndValues()
        {
            // The project values come first, then each image's values prefixed Images0, Images1
            // and so on, and finally the image count.
            var ret = new KeyValueList<string, string>();

            ret.AddRange(Project.GetNameAndValues("ObjectAiLearnProjectConfig"));

            foreach (var (image, i) in Images.AndIndex())
                ret.AddRange(image.GetNameAndValues($"Images{i}"));

            ret.Add($"Images.Count", $"{Images.Count}");

            return ret;
        }

        #endregion

        /// <summary>リソース文字列を取得する</summary>
        /// <param name="no"></param>
        /// <returns></returns>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get("CommonSeq", no);
    }
}
