namespace EvlaTix.WorkerLinkagePlugin
{
    /// <summary>
    /// Hours per display date with and without a worker present.
    /// </summary>
    class WorkerRateData
    {
        /// <summary>
        /// 作業者存在時間(時間）
        /// </summary>
        public double ExistHour { get; set; }
        /// <summary>
        /// 作業者非存在時間
        /// </summary>
        public double NonExistHour { get; set; }
    }
}
