namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// A data attribute as rows store it (their DataAttributeStr; "-1" for none). Searches group
    /// the machines a user may see by it.
    /// </summary>
    public class DataAttributeKey
    {
        public string DataAttributeStr { get; set; } = "-1";

        public DataAttributeKey()
        {
        }

        public DataAttributeKey(string dataAttributeStr)
        {
            DataAttributeStr = dataAttributeStr ?? "-1";
        }

        public override bool Equals(object obj) => obj is DataAttributeKey other && other.DataAttributeStr == DataAttributeStr;

        public override int GetHashCode() => DataAttributeStr.GetHashCode();

        public override string ToString() => DataAttributeStr;
    }
}
