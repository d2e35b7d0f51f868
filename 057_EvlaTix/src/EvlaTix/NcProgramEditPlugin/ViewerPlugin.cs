/*
 * Registers the NC program edit screen as a viewer plugin with two entry points. The main menu
 * item opens EditForm with search enabled on an empty CutResultNull; the processing-result menu
 * item opens it for the given result with search off. Both go through ShowForm, which calls
 * CheckPrgNonShare on the result before adding the form as a child window. Menu texts come from
 * the "ViewerPlugin" resource strings, and both items carry the same MenuId.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Work;
using EvlaTix.NcProgramEditPlugin.Forms;
using EvlaTix.NcProgramEditPlugin.Resources;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.NcProgramEditPlugin
{
    /// <summary>
    /// プラグイン処理。初期化処理などを格納する。
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name
        {
            get { return GetType().GetAssemblyName(); }
        }

        /// <summary>
        /// メニュー。編集画面から開く
        /// </summary>
        /// <returns></returns>
        public override IList<MenuItem> GetMenuItems()
        {
            // Returns null, not an empty list, when no accessible machine exists, so no main menu
            // item is offered.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;
            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), ()=>{
                    this.ShowForm(true, new CutResultNull());
                }, Properties.Resources.NcProgramEditMenu,2000,MenuCategory.Normal,ResStr2(2),MenuId)
            };
        }

        /// <summary>
        /// 加工結果メニュー
        /// </summary>
        public override List<MenuItem> GetProcessResultMenuItem(MachineMajorType majorType, ICutResult result)
        {
            // Only the Process machine type gets the menu; every other type gets an empty list.
            if (majorType.Equals(MachineMajorType.Process).Not())
            {
                return new List<MenuItem>();
            }
            return new List<MenuItem> {
                    new MenuItem(ResStr2(1), ()=>{
                        this.ShowForm(false, result);
                    }, Properties.Resources.NcProgramEditMenu,1,MenuCategory.Normal,"",MenuId)
            };
        }

        /// <summary>
        /// メニューのID
        /// </summary>
        public static string MenuId
        {
            // The assembly name plus a fixed suffix gives the ID shared by both menu items.
            get { return typeof(ViewerPlugin).GetAssemblyName() + "NcProgramEditMenu"; }
        }

        /// <summary>
        /// 初期化処理。
        /// </summary>
        /// <returns></returns>
        public override bool Init()
        {
            return true;
        }

        private static string ResStr2(int no)
        {
            // Looks up entry no of the "ViewerPlugin" group in the common resource strings.
            return ResStr.Get("ViewerPlugin", no);
        }
        
        /// <summary>
        /// 編集画面の表示
        /// </summary>
        /// <param name="searchEnabled"></param>
        /// <param name="result"></param>
        private void ShowForm(bool searchEnabled, ICutResult result)
        {
            // Runs before the form is created, so EditForm receives the result after this check.
            result.CheckPrgNonShare();
            Program.Viewer.AddChildForm(new EditForm() { Result = result, SearchEnabled = searchEnabled });
        }

        public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

        /// <summary>
        /// 終了処理。
        /// </summary>
        /// <returns></returns>
        public override bool Term()
        {
            // Nothing to release; always reports success.
            return true;
        }
    }
}
