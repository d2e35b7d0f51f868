namespace GalleVio.SqlServerModel
{
    // The tool masters as IToolInfo (the tool edit dialogs list them through it); -1 is the entry that stands for none
    public partial class ToolCategory : IToolInfo
    {
        public bool IsValid() => No >= 0;
        public string GetNameWithTag(string langStr) => GetName(langStr);
    }

    public partial class ToolSubcategory : IToolInfo
    {
        public bool IsValid() => No >= 0;
        public string GetNameWithTag(string langStr) => $"{GetName(langStr)} [{Tag}]";
    }

    public partial class ToolSubstrate : IToolInfo
    {
        public bool IsValid() => No >= 0;
        public string GetNameWithTag(string langStr) => $"{GetName(langStr)} [{Tag}]";
    }
}
