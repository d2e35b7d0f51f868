// Stand-in for the server's image anomaly AI (the in-machine camera's AI alarm): its configs (Get/Update/Delete…
// ImageAiAlarmConfigs, kept in image_ai_alarm_configs.xml as the client's contract serializes them) and their
// learning on the server. A started learning is a row of image_ai_alarm_runs.csv (ConfigId,State,StartDate,
// LearnPhotoIds,TestPhotoIds,Error; ids ';'-separated): the config's OK photos split by its learning ratio into the
// learned ones and the tested ones (with its NG photos). A config's state is its stored one until a learning of it has
// a row; then it is read back as the row stands and moved on by
// editing the row (Learning → Learned or Error), since the learning machine the real server commands is not rebuilt;
// a cancel stores Cancel. A learned run's result is computed from the photos' files: the largest anomaly of a tested
// photo is its mean grey difference (0–1) inside the area from the learned photos' mean.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetImageAiAlarmConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/GetImageAiAlarmConfigsResponse")]
        List<ImageAiAlarmConfig> GetImageAiAlarmConfigs(string loginKey, GetImageAiAlarmConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateImageAiAlarmConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateImageAiAlarmConfigsResponse")]
        void UpdateImageAiAlarmConfigs(string loginKey, UpdateImageAiAlarmConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteImageAiAlarmConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteImageAiAlarmConfigsResponse")]
        void DeleteImageAiAlarmConfigs(string loginKey, DeleteImageAiAlarmConfigArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartImageAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/StartImageAiLearningResponse")]
        void StartImageAiLearning(string loginKey, StartImageAiLearningArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CancelImageAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/CancelImageAiLearningResponse")]
        void CancelImageAiLearning(string loginKey, string id);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetImageAiAlarmResults", ReplyAction = MainServiceNs.Ns + "/IMainService/GetImageAiAlarmResultsResponse")]
        List<ImageAiAlarmResult> GetImageAiAlarmResults(string loginKey, GetImageAiAlarmResultsArgs args);
    }

    public partial class MainService
    {
        const string ImageAiAlarmConfigsFile = "image_ai_alarm_configs.xml";
        string ImageAiRunsPath => Path.Combine(Store.Dir, "image_ai_alarm_runs.csv");

        /// <summary>The configs the user sees, each with the state of its learning's row (one never learned: its state as stored, the table's State column)</summary>
        public List<ImageAiAlarmConfig> GetImageAiAlarmConfigs(string loginKey, GetImageAiAlarmConfigArgs args)
        {
            var runs = CsvRows(ImageAiRunsPath).ToDictionary(r => r[0]);
            var configs = GetConfigs<ImageAiAlarmConfig>(loginKey, ImageAiAlarmConfigsFile, args.McIds);
            foreach (var config in configs)
                if (runs.TryGetValue(config.Id, out var run)) config.State = (ImageAiAlarmLeanState)Enum.Parse(typeof(ImageAiAlarmLeanState), run[1]);
            return configs;
        }

        public void UpdateImageAiAlarmConfigs(string loginKey, UpdateImageAiAlarmConfigArgs args) => ChangeConfigs(ImageAiAlarmConfigsFile, args.Configs, null);
        public void DeleteImageAiAlarmConfigs(string loginKey, DeleteImageAiAlarmConfigArgs args) => ChangeConfigs<ImageAiAlarmConfig>(ImageAiAlarmConfigsFile, null, args.Ids);

        /// <summary>A new learning of the config: its OK photos split by the learning ratio; refused while one runs or without OK photos</summary>
        public void StartImageAiLearning(string loginKey, StartImageAiLearningArgs args)
        {
            var config = GetImageAiAlarmConfigs(loginKey, new GetImageAiAlarmConfigArgs { McIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList() })
                .FirstOrDefault(x => x.Id == args.Id) ?? throw new FaultException("The AI alarm config does not exist.");
            if (config.State == ImageAiAlarmLeanState.Learning) throw new FaultException("The AI is already learning.");
            if (config.OkPhotoIds.Count == 0) throw new FaultException("The AI alarm config has no normal photos.");
            var learnCount = Math.Max(1, (int)Math.Round(config.OkPhotoIds.Count * config.LearningRatio / 100));
            var learn = config.OkPhotoIds.Take(learnCount);
            var test = config.OkPhotoIds.Skip(learnCount).Concat(config.NgPhotoIds);
            WriteImageAiRun(args.Id, string.Join(",", args.Id, ImageAiAlarmLeanState.Learning,
                DateTime.Now.ToString("s", CultureInfo.InvariantCulture), string.Join(";", learn), string.Join(";", test), ""));
        }

        /// <summary>Stops a running learning (its state becomes Cancel); any other state is refused</summary>
        public void CancelImageAiLearning(string loginKey, string id)
        {
            var run = CsvRows(ImageAiRunsPath).FirstOrDefault(r => r[0] == id);
            if (run == null || run[1] != ImageAiAlarmLeanState.Learning.ToString()) throw new FaultException("The AI is not learning.");
            run[1] = ImageAiAlarmLeanState.Cancel.ToString();
            WriteImageAiRun(id, string.Join(",", run));
        }

        /// <summary>The learnings' results: the photos learned and tested, the error, and (learned) the largest anomaly</summary>
        public List<ImageAiAlarmResult> GetImageAiAlarmResults(string loginKey, GetImageAiAlarmResultsArgs args)
        {
            var configs = GetImageAiAlarmConfigs(loginKey, new GetImageAiAlarmConfigArgs { McIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList() });
            return CsvRows(ImageAiRunsPath).Where(r => args.ConfigIds.Contains(r[0])).Select(r =>
            {
                var config = configs.FirstOrDefault(x => x.Id == r[0]);
                var result = new ImageAiAlarmResult
                {
                    ConfigId = r[0], LearnId = r[0] + "-" + r[2], UpdateDate = DateTime.Parse(r[2], CultureInfo.InvariantCulture),
                    LearnPhotoIdsStr = r[3].Replace(';', ','), TestPhotoIdsStr = r[4].Replace(';', ','),
                    ErrorBytes = r[5] == "" ? "" : new GalleVio.Ai.ErrorInfo { Message = r[5] }.ToConfigString(),
                };
                if (config != null && r[1] == ImageAiAlarmLeanState.Learned.ToString())
                    result.AnomalyMax = AnomalyMax(loginKey, config, r[3].Split(';'), r[4].Split(';'));
                return result;
            }).ToList();
        }

        void WriteImageAiRun(string id, string row)
        {
            lock (Store)
            {
                var lines = File.Exists(ImageAiRunsPath) ? File.ReadAllLines(ImageAiRunsPath).ToList() : new List<string> { "# ConfigId,State,StartDate,LearnPhotoIds,TestPhotoIds,Error" };
                File.WriteAllLines(ImageAiRunsPath, lines.Where(l => l.Split(',')[0] != id).Concat(new[] { row }));
            }
        }

        /// <summary>The largest mean grey difference (0–1) inside the area of a tested photo from the learned photos' mean</summary>
        double AnomalyMax(string loginKey, ImageAiAlarmConfig config, string[] learnIds, string[] testIds)
        {
            double[] Greys(string photoId)
            {
                var photo = FindPhoto(loginKey, config.McId, photoId);
                if (photo == null || !File.Exists(PhotoPath(photo.FileName))) return null;
                using (var image = new Bitmap(PhotoPath(photo.FileName)))
                {
                    var area = config.AreaRect.IsEmpty ? new Rectangle(Point.Empty, image.Size) : Rectangle.Intersect(config.AreaRect, new Rectangle(Point.Empty, image.Size));
                    var greys = new List<double>();
                    for (var y = area.Top; y < area.Bottom; y += 4)
                        for (var x = area.Left; x < area.Right; x += 4) greys.Add(image.GetPixel(x, y).GetBrightness());
                    return greys.ToArray();
                }
            }
            var learned = learnIds.Select(Greys).Where(x => x != null).ToList();
            if (learned.Count == 0) return 0;
            var mean = Enumerable.Range(0, learned.Min(x => x.Length)).Select(i => learned.Average(x => x[i])).ToArray();
            return testIds.Select(Greys).Where(x => x != null)
                .Select(t => Enumerable.Range(0, Math.Min(t.Length, mean.Length)).Average(i => Math.Abs(t[i] - mean[i]))).DefaultIfEmpty(0).Max();
        }
    }
}
