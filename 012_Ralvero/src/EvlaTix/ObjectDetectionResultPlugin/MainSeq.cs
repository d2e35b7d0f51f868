/*
 * Drives one object-detection result window. The constructor validates the given configuration, or
 * the plugin-wide ViewerPlugin.Config, copies it into Config and builds the count colours.
 * ShowForm loads the Ore_input machines and attaches the form. Update reads the detection file for
 * Config.McId and Config.DateOnly into ObjectStatusList and ObjectConfig, then redraws. On close,
 * Config is copied back into ViewerPlugin.Config, so the next menu-opened window starts from it.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ObjectDetections;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.ObjectDetectionResultPlugin
{
	class MainSeq
	{
		MainForm Form { get; }

		public TimeSpan BeginTime { get; set; }

		public Config Config { get; } = new Config();

		public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

		public ObjectDetectionStatusList ObjectStatusList { get; private set; } = new ObjectDetectionStatusList();
		public ObjectDetectionConfig ObjectConfig { get; private set; } = new ObjectDetectionConfig();

		/// <summary>
		/// Index 0 is gray for a zero count, and indexes 1 to 10 take colours 1 to 10 of an 11-step
		/// turbo map, so the list holds 11 entries.
		/// </summary>
		public List<Color> CountColors { get; } = new List<Color>();

		/// <summary>
		/// Snapshot of Config taken at the last Update; ShowMenu checks this, not any newer
		/// unapplied edits.
		/// </summary>
		public Config UpdatedConfig { get; } =new Config();

		public int GraphZoomRate { get; set; } = 1;

		public MainSeq(Config config = null)
		{
			Form = new MainForm(this);

			config ??= ViewerPlugin.Config;

			config.Validate();

			Config.CopyFrom( config );

			CountColors.Add( Color.Gray );

			var cList = ColorMixIn.GetColorMapTurbo(0, 11);
			foreach( var i in IntMixIn.To(1, 10 ))
			{
				CountColors.Add( cList.GetColor( i ) );
			}
		}

		public void ShowForm()
		{
			Skin.Progress(ResStr(1),
				() =>
				{
					Mcs = Program.Viewer.GetMachineInfos(false).ToList();
					Mcs = Mcs.Where(x => x.MajorType == MachineMajorType.Ore_input).ToList();
				});

			Form.FormClosed += Form_FormClosed;
			Program.Viewer.AddChildForm( Form );
		}

		private void Form_FormClosed(object sender, FormClosedEventArgs e)
		{
			Form.FormClosed -= Form_FormClosed;

			ViewerPlugin.Config.CopyFrom( Config );
		}

		/// <summary>
		/// Null when no machine in Mcs matches Config.McId, including before ShowForm has loaded
		/// Mcs; assigning null stores an empty id.
		/// </summary>
		public MachineInfo SelectedMc
		{
			get => Mcs.FirstOrDefault(x => x.McId == Config.McId);
			set => Config.McId = value?.McId ?? "";
		}

		public void Update()
		{
			ObjectStatusList.Clear();

			UpdatedConfig.CopyFrom(Config);

			var remotePath = RemoteFiles.ObjectDetection(this.Config.McId, Config.DateOnly);

			BoolMixIn.IfFalseThenException(
				App.Cache.RefreshFiles(new() { remotePath }));

			var file = new System.IO.FileInfo(App.Cache.GetLocalPath(remotePath));

			if( file.Exists )
			{
				using var objFile = new ObjectDetectionFile();
				ObjectStatusList = objFile.ReadAllStatus(file, Config.DateOnly);
				ObjectConfig = objFile.ReadLastConfig( file, Config.DateOnly );
			}

			Form.Draw();
		}

		public void WriteShortcut()
		{
			BoolMixIn.IfFalseThenException(
				ShareFileMngLib.OutputShareConfig(Config ) );
		}

		public bool HasData =>
			ObjectStatusList.IsNotEmpty();

		/// <summary>
		/// Counts outside 0..CountColors.LastIndex() are limited to that range first, so 15 gets
		/// the last colour and -1 gets gray.
		/// </summary>
		public Color GetCountColor(int count)
		{
			count = count.ToBetween(0, CountColors.LastIndex());
			return CountColors[ count ];
		}

		/// <summary>
		/// Keeps the visible span of Day(1) / GraphZoomRate inside one day: with zoom 4, BeginTime
		/// may reach three quarters of Day(1), and with zoom 1 it is forced to zero.
		/// </summary>
		public void Validate()
		{
			BeginTime = BeginTime.ToBetween(
						IntMixIn.Day(0),
						IntMixIn.Day(1) - IntMixIn.Day( 1 ).Divide( GraphZoomRate ));
		}

		public void ShowBigGraph(int areaNo, int objectNo)
		{
			Form?.ShowBigGraph(areaNo, objectNo);
		}

		public void ShowMenu(DateTime date)
		{
			if (UpdatedConfig.GraphType != Config.Key.ObjectCountGraph) return;

			var statuse = ObjectStatusList.FindByBinarySearch(date);
			if (statuse == null) return;

			var menuItems = new KmSelectFormItem<Action>[]
			{
				new KmSelectFormItem<Action>( ResStr( 2 ) , () => ShowImageView( statuse ) ),
			};

			var menu = new KmContextMenu(menuItems);
			menu.SetMenuWidth( 300 );
			menu.ShowDropDown(false);
		}

		private void ShowImageView(ObjectDetectionStatus statuse)
		{
			var seq = new ImageViews.ImageViewSeq(
				SelectedMc,
				statuse,
				ObjectConfig );

			seq.Show();
		}

		private static string ResStr( int no ) => ViewerPlugin.ResStr.Get( nameof( MainSeq ), no );
	}
}
