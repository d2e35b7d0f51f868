// Stand-in for the server's side of the object-detection AI learning (part 052; the learning itself runs on the
// maker's GPU server, which is not rebuilt here): a project is kept as its config text in object_ai/projects/<id>.ini,
// its images as object_ai/images/<projectId>/<imageId>.ini (the annotation), .jpg and .thumb.jpg; a started learning
// is a row of object_ai_learnings.csv, read back as it stands (a run or test moves it on by editing the row: its
// state, epochs done, completion, and ModelFile, the name of the learned model's files in object_ai/models/).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddObjectAiLearnProject", ReplyAction = MainServiceNs.Ns + "/IMainService/AddObjectAiLearnProjectResponse")]
        void AddObjectAiLearnProject(string loginKey, AddObjectAiLearnProjectArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateObjectAiLearnProject", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateObjectAiLearnProjectResponse")]
        void UpdateObjectAiLearnProject(string loginKey, UpdateObjectAiLearnProjectArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteObjectAiLearnProject", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteObjectAiLearnProjectResponse")]
        void DeleteObjectAiLearnProject(string loginKey, DeleteObjectAiLearnProjectArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetObjectAiLearnProjcets", ReplyAction = MainServiceNs.Ns + "/IMainService/GetObjectAiLearnProjcetsResponse")]
        List<ObjectAiLearnProjectConfig> GetObjectAiLearnProjcets(string loginKey, GetObjectAiLearnProjectsArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddObjectAiLearnImages", ReplyAction = MainServiceNs.Ns + "/IMainService/AddObjectAiLearnImagesResponse")]
        void AddObjectAiLearnImages(string loginKey, AddObjectAiLearnImagesArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteObjectAiLearnImages", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteObjectAiLearnImagesResponse")]
        void DeleteObjectAiLearnImages(string loginKey, DeleteObjectAiLearnImagesArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ReadObjectAiLearnImageFiles", ReplyAction = MainServiceNs.Ns + "/IMainService/ReadObjectAiLearnImageFilesResponse")]
        List<ReadObjectAiLearnImageFileResult> ReadObjectAiLearnImageFiles(string loginKey, ReadObjectAiLearnImageFilesArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetObjectAiLearnImageConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/GetObjectAiLearnImageConfigsResponse")]
        List<ObjectAiLearnImageConfig> GetObjectAiLearnImageConfigs(string loginKey, GetObjectAiLearnImageConfigsArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateObjectAiLearnImageConfigs", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateObjectAiLearnImageConfigsResponse")]
        void UpdateObjectAiLearnImageConfigs(string loginKey, UpdateObjectAiLearnImageConfigsArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartObjectAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/StartObjectAiLearningResponse")]
        void StartObjectAiLearning(string loginKey, string projectId);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CancelObjectAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/CancelObjectAiLearningResponse")]
        void CancelObjectAiLearning(string loginKey, string projectId);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetObjectAiLearnResults", ReplyAction = MainServiceNs.Ns + "/IMainService/GetObjectAiLearnResultsResponse")]
        List<ObjectAiLearnResult> GetObjectAiLearnResults(string loginKey, GetObjectAiLearnResultsArgs args);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ReadObjectAiLearnModelFile", ReplyAction = MainServiceNs.Ns + "/IMainService/ReadObjectAiLearnModelFileResponse")]
        ReadObjectAiLearnModelFileResult ReadObjectAiLearnModelFile(string loginKey, ReadObjectAiLearnModelFileArgs args);
    }

    /// <summary>A row of object_ai_learnings.csv: a project's (last) learning</summary>
    public class ObjectAiLearning
    {
        public string ProjectId { get; set; } = "";
        public string LearnId { get; set; } = "";
        public ObjectAiLearnState State { get; set; }
        public int EpochProgress { get; set; }
        public DateTimeOffset BeginDate { get; set; }
        public DateTimeOffset CompleteDate { get; set; }
        public string ErrorMessage { get; set; } = "";
        public string ModelFile { get; set; } = "";
    }

    public partial class MainService
    {
        const string LearningsFile = "object_ai_learnings.csv";

        string ObjectAiDir(params string[] parts) => Path.Combine(new[] { Store.Dir, "object_ai" }.Concat(parts).ToArray());

        ObjectAiLearnProjectConfig ReadProject(string file)
        {
            var project = new ObjectAiLearnProjectConfig();
            project.FromConfigString(File.ReadAllText(file));
            var images = ReadImages(project.ProjectId);
            project.ImageCount = images.Count;
            project.AnnotatedCount = images.Count(x => x.IsAnnotated);
            return project;
        }

        void WriteProject(ObjectAiLearnProjectConfig project)
        {
            Directory.CreateDirectory(ObjectAiDir("projects"));
            File.WriteAllText(ObjectAiDir("projects", project.ProjectId + ".ini"), project.ToConfigString());
        }

        List<ObjectAiLearnProjectConfig> ReadProjects()
        {
            var dir = ObjectAiDir("projects");
            return Directory.Exists(dir) ? Directory.GetFiles(dir, "*.ini").Select(ReadProject).ToList() : new List<ObjectAiLearnProjectConfig>();
        }

        List<ObjectAiLearnImageConfig> ReadImages(string projectId)
        {
            var dir = ObjectAiDir("images", projectId);
            if (!Directory.Exists(dir)) return new List<ObjectAiLearnImageConfig>();
            return Directory.GetFiles(dir, "*.ini").Select(file =>
            {
                var image = new ObjectAiLearnImageConfig();
                image.FromConfigString(File.ReadAllText(file));
                return image;
            }).OrderBy(x => x.UploadDate).ThenBy(x => x.LocalFilePath).ToList();
        }

        /// <summary>The image's file (its ini, or the extension given) in whichever project holds it; null when none does</summary>
        string FindImageFile(string imageId, string ext)
        {
            var dir = ObjectAiDir("images");
            if (!Directory.Exists(dir)) return null;
            return Directory.GetDirectories(dir).Select(x => Path.Combine(x, imageId + ext)).FirstOrDefault(File.Exists);
        }

        public void AddObjectAiLearnProject(string loginKey, AddObjectAiLearnProjectArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                var project = args.Config;
                project.CreateDate = project.UpdateDate = DateTimeOffset.Now;
                WriteProject(project);
            }
        }

        /// <summary>Stores the project (or only its last annotated image), its update date now</summary>
        public void UpdateObjectAiLearnProject(string loginKey, UpdateObjectAiLearnProjectArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                var file = ObjectAiDir("projects", args.Config.ProjectId + ".ini");
                if (!File.Exists(file)) throw new FaultException("No project " + args.Config.ProjectId);
                var project = ReadProject(file);
                if (args.OnlyLastAnnotatedImageId)
                    project.LastAnnotatedImageId = args.Config.LastAnnotatedImageId;
                else
                {
                    var created = project.CreateDate;
                    project = args.Config;
                    project.CreateDate = created;
                }
                project.UpdateDate = DateTimeOffset.Now;
                WriteProject(project);
            }
        }

        /// <summary>A project with its images and learning; one still learning stays</summary>
        public void DeleteObjectAiLearnProject(string loginKey, DeleteObjectAiLearnProjectArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                if (FindLearning(args.ProjectId)?.State == ObjectAiLearnState.Learning)
                    throw new FaultException("The project is learning");
                File.Delete(ObjectAiDir("projects", args.ProjectId + ".ini"));
                if (Directory.Exists(ObjectAiDir("images", args.ProjectId)))
                    Directory.Delete(ObjectAiDir("images", args.ProjectId), true);
                WriteRecords(LearningsFile, ReadRecords<ObjectAiLearning>(LearningsFile).Where(x => x.ProjectId != args.ProjectId));
            }
        }

        public List<ObjectAiLearnProjectConfig> GetObjectAiLearnProjcets(string loginKey, GetObjectAiLearnProjectsArgs args)
        {
            Get(loginKey);
            lock (Store)
                return ReadProjects().Where(x => args.ProjectIds.Count == 0 || args.ProjectIds.Contains(x.ProjectId)).ToList();
        }

        public void AddObjectAiLearnImages(string loginKey, AddObjectAiLearnImagesArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                if (!File.Exists(ObjectAiDir("projects", args.ProjectId + ".ini"))) throw new FaultException("No project " + args.ProjectId);
                var dir = Directory.CreateDirectory(ObjectAiDir("images", args.ProjectId)).FullName;
                foreach (var item in args.Images)
                {
                    var image = new ObjectAiLearnImageConfig { ImageId = Guid.NewGuid().ToString("N"), ProjectId = args.ProjectId, LocalFilePath = item.LocalFilePath, UploadDate = args.UploadDate };
                    File.WriteAllBytes(Path.Combine(dir, image.ImageId + ".jpg"), item.FileBytes);
                    File.WriteAllBytes(Path.Combine(dir, image.ImageId + ".thumb.jpg"), item.ThumbBytes);
                    File.WriteAllText(Path.Combine(dir, image.ImageId + ".ini"), image.ToConfigString());
                }
            }
        }

        public void DeleteObjectAiLearnImages(string loginKey, DeleteObjectAiLearnImagesArgs args)
        {
            Get(loginKey);
            lock (Store)
                foreach (var id in args.ImageIds)
                    foreach (var ext in new[] { ".ini", ".jpg", ".thumb.jpg" })
                    {
                        var file = FindImageFile(id, ext);
                        if (file != null) File.Delete(file);
                    }
        }

        /// <summary>The images (or thumbnails) in the order of the ids asked for; one not held comes back not existing</summary>
        public List<ReadObjectAiLearnImageFileResult> ReadObjectAiLearnImageFiles(string loginKey, ReadObjectAiLearnImageFilesArgs args)
        {
            Get(loginKey);
            lock (Store)
                return args.ImageIds.Select(id =>
                {
                    var file = ObjectAiDir("images", args.ProjectId, id + (args.IsThumb ? ".thumb.jpg" : ".jpg"));
                    return File.Exists(file) ? new ReadObjectAiLearnImageFileResult { Exist = true, Bytes = File.ReadAllBytes(file) } : new ReadObjectAiLearnImageFileResult();
                }).ToList();
        }

        public List<ObjectAiLearnImageConfig> GetObjectAiLearnImageConfigs(string loginKey, GetObjectAiLearnImageConfigsArgs args)
        {
            Get(loginKey);
            lock (Store)
                return ReadImages(args.ProjectId);
        }

        /// <summary>Stores the images' annotations (an image no longer held is left out)</summary>
        public void UpdateObjectAiLearnImageConfigs(string loginKey, UpdateObjectAiLearnImageConfigsArgs args)
        {
            Get(loginKey);
            lock (Store)
                foreach (var image in args.Configs)
                {
                    var file = FindImageFile(image.ImageId, ".ini");
                    if (file != null) File.WriteAllText(file, image.ToConfigString());
                }
        }

        ObjectAiLearning FindLearning(string projectId) => ReadRecords<ObjectAiLearning>(LearningsFile).FirstOrDefault(x => x.ProjectId == projectId);

        /// <summary>A learning starts (again) at epoch 0; it needs annotated images</summary>
        public void StartObjectAiLearning(string loginKey, string projectId)
        {
            Get(loginKey);
            lock (Store)
            {
                var file = ObjectAiDir("projects", projectId + ".ini");
                if (!File.Exists(file) || ReadProject(file).AnnotatedCount == 0) throw new FaultException("No annotated images to learn");
                if (FindLearning(projectId)?.State == ObjectAiLearnState.Learning) throw new FaultException("The project is learning");
                WriteRecord(LearningsFile, new ObjectAiLearning { ProjectId = projectId, LearnId = Guid.NewGuid().ToString("N"), State = ObjectAiLearnState.Learning, BeginDate = DateTimeOffset.Now, CompleteDate = ObjectAiLearnProjectConfig.DbDefault }, x => x.ProjectId);
            }
        }

        /// <summary>A running learning is asked to stop: it is cancelling until the row says it stopped</summary>
        public void CancelObjectAiLearning(string loginKey, string projectId)
        {
            Get(loginKey);
            lock (Store)
            {
                var learning = FindLearning(projectId);
                if (learning?.State != ObjectAiLearnState.Learning) return;
                learning.State = ObjectAiLearnState.Cancelling;
                WriteRecord(LearningsFile, learning, x => x.ProjectId);
            }
        }

        /// <summary>The learnings of the projects asked for, with their projects' fields; a project never learned has none</summary>
        public List<ObjectAiLearnResult> GetObjectAiLearnResults(string loginKey, GetObjectAiLearnResultsArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                var learnings = ReadRecords<ObjectAiLearning>(LearningsFile);
                return ReadProjects().Where(x => args.ProjectIds.Contains(x.ProjectId)).SelectMany(project => learnings.Where(x => x.ProjectId == project.ProjectId).Select(learning => new ObjectAiLearnResult
                {
                    ProjectId = project.ProjectId, ProjectName = project.ProjectName, CreateDate = project.CreateDate, UpdateDate = project.UpdateDate,
                    LearnCond = project.LearnCond, ImageCount = project.ImageCount, AnnotatedCount = project.AnnotatedCount,
                    LearnId = learning.LearnId, State = learning.State, EpochProgress = learning.EpochProgress,
                    BeginDate = learning.BeginDate, CompleteDate = learning.CompleteDate,
                    Error = new ObjectAiLearnError { FullMessage = learning.ErrorMessage },
                })).ToList();
            }
        }

        /// <summary>The learned model of a completed learning, named after the project</summary>
        public ReadObjectAiLearnModelFileResult ReadObjectAiLearnModelFile(string loginKey, ReadObjectAiLearnModelFileArgs args)
        {
            Get(loginKey);
            lock (Store)
            {
                var learning = FindLearning(args.ProjectId);
                var ext = args.FileType.FileExt();
                var file = learning == null || learning.State != ObjectAiLearnState.Learned || learning.ModelFile == "" ? null : ObjectAiDir("models", learning.ModelFile + ext);
                if (file == null || !File.Exists(file)) return new ReadObjectAiLearnModelFileResult();
                var project = ReadProject(ObjectAiDir("projects", args.ProjectId + ".ini"));
                return new ReadObjectAiLearnModelFileResult { Exist = true, FileName = project.ProjectName + ext, Bytes = File.ReadAllBytes(file) };
            }
        }
    }
}
