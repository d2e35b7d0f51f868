using Ralvero.Common.Data;
using GalleVio.AzureDb;

namespace EvlaTix.CuttingForceToolLifeStudy
{
    /// <summary>グラフに表示するデータ</summary>
    internal class GraphData
    {
        /// <summary>現在使用している工具の値であるかどうか</summary>
        public bool IsCurrentToolData { get; set; }

        /// <summary>表示する値</summary>
        public XyList<double> GraphValues { get; set; } = new XyList<double>();

        /// <summary>ラベルに表示する名前</summary>
        public string Name { get; set; } = "";

        /// <summary>工具交換データ</summary>
        public CuttingChipsChange ChangeData { get; set; } = new CuttingChipsChange();
    }
}
