using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;
using GalleVio.Enums;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// The attribute's target comments (the program comments whose data the attribute takes), kept in TargetComments as
    /// "COMMENT|matching type" items separated by commas; the "all data" attribute of the data attribute screen (ID int.MinValue).
    /// </summary>
    public partial class DataAttributeInfo
    {
        /// <summary>The ID the data attribute screen gives its "all data" row</summary>
        public const int AllDataId = int.MinValue;

        [NonDb]
        public List<DataAttributeCommentInfo> CommentInfos
        {
            get => (TargetComments ?? "").Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries).Select(DataAttributeCommentInfo.Parse).ToList();
            set => TargetComments = string.Join(",", (value ?? new List<DataAttributeCommentInfo>()).Select(x => x.ToString()));
        }

        public bool IsAllData() => ID == AllDataId;

        /// <summary>The same name, comments and kind, whatever the ID</summary>
        public bool InfoEquals(DataAttributeInfo other) =>
            other != null && Name == other.Name && (TargetComments ?? "") == (other.TargetComments ?? "") && IsAdminComment == other.IsAdminComment;

        /// <summary>One of the other's comments takes the data one of these takes</summary>
        public bool ContainsSameCommand(DataAttributeInfo other) =>
            CommentInfos.Any(x => other.CommentInfos.Any(x.IsCommentDuplication));

        public void CopyFrom(DataAttributeInfo src)
        {
            ID = src.ID;
            CreateUser = src.CreateUser;
            Name = src.Name;
            TargetComments = src.TargetComments;
            IsAdminComment = src.IsAdminComment;
            CreateCompany = src.CreateCompany;
            IsMyAttribute = src.IsMyAttribute;
            CreateAddress = src.CreateAddress;
        }
    }

    /// <summary>A target comment of a data attribute and how a program's comment must match it</summary>
    public class DataAttributeCommentInfo
    {
        public string Comment { get; set; } = "";
        public DataAttributeMatchingType MatchingType { get; set; }

        public static DataAttributeCommentInfo Parse(string item)
        {
            var cells = item.Split('|');
            return new DataAttributeCommentInfo
            {
                Comment = cells[0].Trim(),
                MatchingType = cells.Length > 1 && int.TryParse(cells[1], out var t) ? (DataAttributeMatchingType)t : DataAttributeMatchingType.Exact,
            };
        }

        public override string ToString() => $"{Comment}|{(int)MatchingType}";

        /// <summary>"COMMENT (matching type)"</summary>
        public string ToDisplayStr() => $"{Comment} ({MatchingType.Name()})";

        /// <summary>A program comment that both would take: the same comment, or (ends with) one ending with the other</summary>
        public bool IsCommentDuplication(DataAttributeCommentInfo other) =>
            Comment == other.Comment
            || (MatchingType == DataAttributeMatchingType.EndWith && other.Comment.EndsWith(Comment))
            || (other.MatchingType == DataAttributeMatchingType.EndWith && Comment.EndsWith(other.Comment));
    }
}
