using GalleVio;
using Ralvero.Common.Data;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.DataDisclosureToMakerPlugin
{
    /// <summary>
    /// Which makers (machine makers, or tool makers) may see the company's data: read from the server
    /// when made, written back by Upload. Only the tool makers have the "share with none" switch.
    /// </summary>
    internal class DataDisclosureSeq
    {
        public DataDisclosureSeq(bool forToolMaker)
        {
            ForToolMaker = forToolMaker;
            Infos = ForToolMaker ? Viewer.Service.GetDataDisclosuresToToolMaker() : Viewer.Service.GetDataDisclosuresToMachineMaker();
            if (AllOffSupport) AllOff = Viewer.Service.GetToolMakerDisclosureAllOff();
        }

        bool ForToolMaker { get; }
        public DataDisclosureInfosToMaker Infos { get; }
        public bool AllOffSupport => ForToolMaker;
        public bool AllOff { get; set; }

        public string Title => ResStr(ForToolMaker ? 2 : 1);
        public string TitleJp => ResStr(ForToolMaker ? 2 : 1, "JP");
        public string MakerType => ResStr(ForToolMaker ? 4 : 3);
        public string DataDescription => ResStr(ForToolMaker ? 6 : 5);

        public void Show()
        {
            using (var form = new DataDisclosureForm(this))
                form.ShowDialog(Viewer.MainForm);
        }

        public void Upload()
        {
            if (ForToolMaker)
            {
                Viewer.Service.SetDataDisclosuresToToolMaker(Infos);
                Viewer.Service.SetToolMakerDisclosureAllOff(AllOff);
            }
            else
            {
                Viewer.Service.SetDataDisclosuresToMachineMaker(Infos);
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("DataDisclosureSeq", no);
        static string ResStr(int no, string language) => ViewerPlugin.ResStr.Get("DataDisclosureSeq", no, language);
    }
}
