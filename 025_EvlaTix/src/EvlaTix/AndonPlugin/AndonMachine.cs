/*
 * Holds one machine's state for the andon screen: its pin, operation, picture, cached small-image
 * brush and production plans. A new instance built with the previous list carries over the state
 * of the entry with the same McId, so a rebuilt machine list keeps what was already fetched. The
 * context menu leads to the time chart, optional sensor data, pin editing and the picture viewer,
 * and the pin and picture actions call OnChange afterwards.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.McImages;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Mobile;
using GalleVio.ProductionPlans;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Media;
using ImageBrush = System.Windows.Media.ImageBrush;
using Brush = System.Windows.Media.Brush;

namespace EvlaTix.AndonPlugin {
	class AndonMachine: IDisposable {
		public MachineInfo Info { get; set; }
		/** GetPinState リクエストを受信した
		 */
		public bool PinRequested { get; set; }
		public PinState Pin { get; set; } = new PinState();
		public OperationType Operation { get; set; }
		public bool ImageRequested { get; private set; }
		Bitmap Image { get; set; }
		Brush SmallImageBrush { get; set; }
		public ProductionPlanList Plans { get; private set; } = new ProductionPlanList();
		public DateTime PlansDate { get; private set; }
		public AndonMachine(): this(new MachineInfo(), new List<AndonMachine>()) { }
		public AndonMachine(MachineInfo info): this(info, new List<AndonMachine>()) { }
		public AndonMachine(MachineInfo info, IList<AndonMachine> prevMcs) {
			Info = info;
			// Matching is by McId only; with no match every property keeps its default.
			var prev = prevMcs.FirstOrDefault(x => x.Info.McId == info.McId);
			if(prev != null) {
				PinRequested = prev.PinRequested;
				// Pin is the same object as the previous entry's, not a copy.
				Pin = prev.Pin;
				Operation = prev.Operation;
				ImageRequested = prev.ImageRequested;
				if(prev.Image != null) Image = new Bitmap(prev.Image); //画像は生成して保持してるので複製
				// The brush is cloned rather than shared, so each instance holds its own brush
				// object.
				if(prev.SmallImageBrush != null) SmallImageBrush = prev.SmallImageBrush.Clone();
				PlansDate = prev.PlansDate;
				Plans.CopyFrom(prev.Plans);
			}
		}
		/// <summary>
		/// Only the bitmap is released; the brush and plans are left as they are.
		/// </summary>
		public void Dispose() {
			Image?.Dispose();
			Image = null;
		}
		public bool IsSelected(Andon andon) => Info.McId == andon.SelectedMc.Info.McId;
		public void ShowMenu(IWin32Window owner, Andon andon) {
			var operations = new Operations();
			var date = DateTime.Now.Date;
			operations.Read(Info, List.New(date));
			var dayOps = operations.FirstPath.ValueOrDefault(date);
			var enable = Program.Viewer.GetEnOceanSensorDataEnable(dayOps);
			var menus = new List<ToolStripMenuItem>();
			menus.Add(new ToolStripMenuItem(ResStr(1), KMLib.Properties.Resources.TimeChart, (_, _) => ShowTimeChart(andon)));
			// The sensor-data entry depends on the viewer's check of today's operations; the other
			// three entries always appear.
			if(enable)
				menus.Add(new ToolStripMenuItem(ResStr(7), Properties.Resources.EnOceanSensorData, (_, _) => ShowEnOceanSensorData(date)));
			menus.Add(new ToolStripMenuItem(ResStr(2), KMLib.Properties.Resources.Pin, (_, _) => EditMcPinPosition(owner, andon)));
			menus.Add(new ToolStripMenuItem(ResStr(3), KMLib.Properties.Resources.Picture, (_, _) => ShowImage(owner, andon)));
			new KmContextMenu(menus).ShowDropDown();
		}
		void ShowTimeChart(Andon andon) {
			andon.ShowTimeChart(Info, default(DateTime), default(DateTime));	//初期値
		}
		void ShowEnOceanSensorData(DateTime date) {
			Program.Viewer.ShowEnOceanSensorData(Info, date);
		}
		void EditMcPinPosition(IWin32Window owner, Andon andon) {
			Program.Viewer.ShowMcPositionEditForm(owner, Info, andon.Form.MapZoom, andon.Form.MapType);
			andon.ResetPin();	//ピンを再取得させる為にリセットする
			andon.OnChange();
		}
		static string ResStr(int no) => ViewerPlugin.ResStr.Get("Andon", no);
		public Brush GetSmallImageBrush() {
			// Once built, the brush is reused until SetImage clears it.
			if(SmallImageBrush != null)
				return SmallImageBrush;
			return Skin.Dispose(dis => {
				Bitmap img = null;
				// Without a requested image, img stays null and a white brush is cached. With a
				// request but no bitmap yet, the machine type's small image is used; otherwise the
				// bitmap is scaled to the small-image size.
				if(ImageRequested) {
					if(Image == null)
						img = Info.MajorType.SmallImage();
					else
						img = dis.Add(Image.Zoom(MachineMajorTypeMixIn.SmallImageSize));
				}
				if(img == null) {
					SmallImageBrush = new SolidColorBrush(Colors.White);
					return SmallImageBrush;
				}
				var v = new ImageBrush(img.ToImageSource());
				SmallImageBrush = v;
				return SmallImageBrush;
			});
		}
		public void ShowImage(IWin32Window owner, Andon andon) {
			var form = new McImageViewForm {
				McInfo = Info,
				Image = Image,
			};
			form.ShowDialogAndDispose(owner);
			// This is a reference comparison, so SetImage runs only when the form ends up with a
			// different bitmap object.
			if(form.Image != Image)
				SetImage(form.Image);
			andon.OnChange();
		}
		public void SetImage(System.Drawing.Bitmap image) {
			ImageRequested = true;
			Image = image;
			// Clearing the cache makes the next GetSmallImageBrush build from the new image.
			SmallImageBrush = null;
		}
		public void SetPlans(ProductionPlanList plans) {
			plans.Validate();
			// PlansDate keeps the full current time of the update, not just the date.
			PlansDate = DateTime.Now;
			Plans = plans;
		}
		/// <summary>
		/// Sums only today's plans, recomputed on each read.
		/// </summary>
		public ProductionPlanItem PlanSum => Plans.GetSum(DateTime.Now.Date);
	}
}
