// The object-detection AI learning's records (part 052 and the server): a project, its images with their
// annotation, the tags (labels) of its learning condition and its learning result, written from their use in
// the plug-in's sequences and pages.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>A learning project: its name, learning condition and image counts (the server keeps the counts)</summary>
    public class ObjectAiLearnProjectConfig : ConfigBase, IObjectAiLearnProject
    {
        /// <summary>The date the database gives a column never set: shown blank</summary>
        public static DateTimeOffset DbDefault { get; } = DateTimeOffset.MinValue;

        /// <summary>Made by the client with the project, so that it finds the project it stored</summary>
        public string ProjectId { get; set; } = Guid.NewGuid().ToString("N");
        public DateTimeOffset CreateDate { get; set; } = DbDefault;
        public DateTimeOffset UpdateDate { get; set; } = DbDefault;
        public string ProjectName { get; set; } = "";
        public ObjectAiLearnCondition LearnCond { get; set; } = new ObjectAiLearnCondition();
        public int ImageCount { get; set; }
        public int AnnotatedCount { get; set; }
        /// <summary>The image the annotation page opens on</summary>
        public string LastAnnotatedImageId { get; set; } = "";

        /// <summary>Whether the server holds the project (it gave the creation date)</summary>
        public bool IsSaved => CreateDate != DbDefault;

        public override void Validate() => LearnCond.Validate();

        IniFlow<ObjectAiLearnProjectConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnProjectConfig>(this);
                flow.Add(x => x.ProjectId, "");
                flow.Add(x => x.CreateDate, DbDefault);
                flow.Add(x => x.UpdateDate, DbDefault);
                flow.Add(x => x.ProjectName, "");
                flow.Add(x => x.LearnCond, new ObjectAiLearnCondition());
                flow.Add(x => x.ImageCount, 0);
                flow.Add(x => x.AnnotatedCount, 0);
                flow.Add(x => x.LastAnnotatedImageId, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>A tag (label kind) of the learning condition; the brightness tag stands first when brightness is used</summary>
    public class ObjectAiLearnTagInfo : ConfigBase
    {
        public string TagId { get; set; } = Guid.NewGuid().ToString("N");
        public string Name { get; set; } = "";
        public ObjectAiLearnTagType TagType { get; set; }

        /// <summary>Whether a label of the image has this tag</summary>
        public bool IsUsing(ObjectAiLearnImageConfig image) => image.AnnotInfo.Labels.Any(x => x.TagId == TagId);

        IniFlow<ObjectAiLearnTagInfo> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnTagInfo>(this);
                flow.Add(x => x.TagId, "");
                flow.Add(x => x.Name, "");
                flow.Add(x => x.TagType, ObjectAiLearnTagType.Normal);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>A box on an image with its tag</summary>
    public class ObjectAiLearnLabelInfo : ConfigBase
    {
        public string TagId { get; set; } = "";
        public Rectangle Rect { get; set; }

        IniFlow<ObjectAiLearnLabelInfo> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnLabelInfo>(this);
                flow.Add(x => x.TagId, "");
                flow.Add(x => x.Rect, Rectangle.Empty);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>An image's annotation: its boxes, or that it shows no object</summary>
    public class ObjectAiLearnAnnotInfo : ConfigBase
    {
        public bool IsNoObject { get; set; }
        public List<ObjectAiLearnLabelInfo> Labels { get; set; } = new List<ObjectAiLearnLabelInfo>();

        /// <summary>Annotated: boxes drawn, or marked as showing no object</summary>
        public bool IsAnnotated => IsNoObject || Labels.Any();

        IniFlow<ObjectAiLearnAnnotInfo> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnAnnotInfo>(this);
                flow.Add(x => x.IsNoObject, false);
                flow.Add(x => x.Labels, new List<ObjectAiLearnLabelInfo>());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>An uploaded image of a project with its annotation</summary>
    public class ObjectAiLearnImageConfig : ConfigBase
    {
        public string ImageId { get; set; } = "";
        public string ProjectId { get; set; } = "";
        /// <summary>The file the image came from (the video's for its frames)</summary>
        public string LocalFilePath { get; set; } = "";
        public string LocalFileName => System.IO.Path.GetFileName(LocalFilePath);
        public DateTimeOffset UploadDate { get; set; } = ObjectAiLearnProjectConfig.DbDefault;
        public ObjectAiLearnAnnotInfo AnnotInfo { get; set; } = new ObjectAiLearnAnnotInfo();
        public bool IsAnnotated => AnnotInfo.IsAnnotated;

        /// <summary>Drops the boxes whose tag the condition no longer has; boxes and no-object exclude each other</summary>
        public void ValidateAll(ObjectAiLearnCondition cond)
        {
            AnnotInfo.Labels = AnnotInfo.Labels.Where(x => cond.Tags.Any(t => t.TagId == x.TagId)).ToList();
            if (AnnotInfo.IsNoObject) AnnotInfo.Labels.Clear();
        }

        IniFlow<ObjectAiLearnImageConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ObjectAiLearnImageConfig>(this);
                flow.Add(x => x.ImageId, "");
                flow.Add(x => x.ProjectId, "");
                flow.Add(x => x.LocalFilePath, "");
                flow.Add(x => x.UploadDate, ObjectAiLearnProjectConfig.DbDefault);
                flow.Add(x => x.AnnotInfo, new ObjectAiLearnAnnotInfo());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>A project's learning as the server reports it: state, epochs done, dates, error and the last AP/AR per tag</summary>
    public class ObjectAiLearnResult : IObjectAiLearnProject
    {
        public string ProjectId { get; set; } = "";
        public DateTimeOffset CreateDate { get; set; } = ObjectAiLearnProjectConfig.DbDefault;
        public DateTimeOffset UpdateDate { get; set; } = ObjectAiLearnProjectConfig.DbDefault;
        public string ProjectName { get; set; } = "";
        public ObjectAiLearnCondition LearnCond { get; set; } = new ObjectAiLearnCondition();
        public int ImageCount { get; set; }
        public int AnnotatedCount { get; set; }
        public string LearnId { get; set; } = "";
        public ObjectAiLearnState State { get; set; }
        public string StateText => State.Name();
        public int EpochProgress { get; set; }
        public DateTimeOffset BeginDate { get; set; } = ObjectAiLearnProjectConfig.DbDefault;
        public DateTimeOffset CompleteDate { get; set; } = ObjectAiLearnProjectConfig.DbDefault;
        public ObjectAiLearnError Error { get; set; } = new ObjectAiLearnError();
        public ObjectAiLearnDetail Detail { get; set; } = new ObjectAiLearnDetail();

        public KeyValueList<string, string> GetNameAndValues() => new KeyValueList<string, string>
        {
            { nameof(ProjectId), ProjectId }, { nameof(ProjectName), ProjectName }, { nameof(LearnId), LearnId }, { nameof(State), State.ToString() },
            { nameof(EpochProgress), EpochProgress.ToString() }, { nameof(BeginDate), BeginDate.ToString() }, { nameof(CompleteDate), CompleteDate.ToString() },
            { "Error", Error.FullMessage },
        };
    }

    public class ObjectAiLearnError
    {
        public string FullMessage { get; set; } = "";
        public string StackTrace { get; set; } = "";
    }

    /// <summary>The last epoch's average precision and recall by tag name</summary>
    public class ObjectAiLearnDetail
    {
        public Dictionary<string, double> LastAps { get; set; } = new Dictionary<string, double>();
        public Dictionary<string, double> LastArs { get; set; } = new Dictionary<string, double>();
    }

    public static class ObjectAiLearnMixIn
    {
        public static string Name(this ObjectAiLearnState state) => States[state].GetName();
        public static bool IsBright(this ObjectAiLearnTagType type) => type == ObjectAiLearnTagType.Bright;
        public static string FileExt(this ObjectAiLearnModelFileType type) => FileTypes[type].GetValue<string>("FileExt");

        static EnumInfo<ObjectAiLearnModelFileType> FileTypes { get; } = new EnumInfo<ObjectAiLearnModelFileType>();

        static EnumInfo<ObjectAiLearnState> States { get; } = new EnumInfo<ObjectAiLearnState>(PipeApp.ResStr, nameof(ObjectAiLearnResult));
    }

    public static class ObjectAiLearnModelTypeMixIn
    {
        public static string Name(this ObjectAiLearnModelType model) => Models[model].GetValue<string>("Name");
        public static List<ObjectAiLearnModelType> GetAll() => Models.GetAll();

        static EnumInfo<ObjectAiLearnModelType> Models { get; } = new EnumInfo<ObjectAiLearnModelType>();
    }
}
