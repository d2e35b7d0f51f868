/*
 * Viewer plugin entry point. It adds a tool menu item that opens the machine 3D form and downloads
 * one machine's 3D file on request. DownloadMc3DData reads the model record and the file bytes
 * from the service behind a progress display, then hands both to Machine3D.Download3DData, which
 * shows the save dialog. The static ResStr is shared with Machine3D and Machine3DExcel, and each
 * class reads its own section name from it.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.Machine3DDatabase.Properties;
using EvlaTix.Machine3DDatabase.Resources;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.ViewerPluginBase.Program;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.Machine3DDatabase
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        public override string Name => GetType().GetAssemblyName();

        public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(CommonResString.ResourceManager);

        public override IList<MenuItem> GetMenuItems()
        {
            // When the server reports no accessible machine, null is returned and no menu item is
            // offered.
            if (!Viewer.ServerInfo.AccessableMcExists) return null;

            return new List<MenuItem>()
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.setubi3d_64, 6000, MenuCategory.Tool, ResStr2(5),
                    MenuId)
            };
        }

        /// <summary>
        /// This is the assembly name followed by "setubi3d_64". For example, it would read
        /// "X.dllsetubi3d_64" for an assembly named "X.dll".
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "setubi3d_64";

        public void ShowForm()
        {
            global::EvlaTix.Machine3DDatabase.Machine3D.Show();
        }

        public override void DownloadMc3DData(string mcId)
        {
            Machine3DData modelData;
            ServerFileReadData2 fileData;

            try
            {
                // Both variables are given values before the lambda. The compiler does not count
                // assignments inside the lambda when they are read after Skin.Progress.
                modelData = new Machine3DData();
                fileData = null;

                Skin.Progress(ResStr2(2), () =>
                {
                    // Only the first record returned for this mcId is used.
                    modelData = Viewer.Service.ReadMachine3DDatas(new List<string>() { mcId }).FirstOrDefault();
                    // A missing record, or one with an empty FileName, is reported through
                    // ResStr2(3) before DownloadMachine3DFile is called.
                    if (modelData == null || modelData.FileName.IsNullOrEmpty())
                    {
                        Program.ThrowException(ResStr2(3));
                    }

                    fileData = Viewer.Service.DownloadMachine3DFile(modelData);
                });

                // The save dialog opens after the progress display has finished. Download3DData
                // catches its own errors.
                global::EvlaTix.Machine3DDatabase.Machine3D.Download3DData(modelData, fileData);
            }

            catch (System.Exception e)
            {
                Program.SetErr(e);
                // Failures from reading or downloading are logged. The message is then shown with
                // e.Message formatted into ResStr2(4).
                Program.ShowErrMsgBox(string.Format(ResStr2(4), e.Message), MsgBoxButtons.OK);
            }
        }

        private static string ResStr2(int no) => ResStr.Get("ViewerPlugin", no);
    }
}
