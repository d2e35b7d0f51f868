namespace GalleVio
{
    /// <summary>The model of a finished AI learning, as the result page reads it</summary>
    public partial class LearningModelInfo
    {
        /// <summary>The model could not be converted for the machine's inference</summary>
        public bool IsModelConvertError { get; set; }
    }
}
