/*
 * A user control for entering hob cutting conditions: numeric boxes for module, rough and finish
 * targets, work dimensions and tool dimensions, plus a combo of cutter temperature presets. Init
 * must run first, with ViewOnlyMode already set, because it stores Seq and Config, sets each box's
 * range and clears it, then fills the combo. ConfigToCtl copies values from RowCondition into
 * Config and the boxes. CtlToConfig writes the boxes back into Config. Box edits and combo commits
 * are reported through the base class change handlers.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using GalleVio.SqlServerModel;

namespace EvlaTix.CalcCutConditionOnHob.Controls
{
	public partial class ConditionValueCtrl : ConfigCtlBase
	{
		/// <summary>
		/// Source row read by ConfigToCtl; starts as an empty instance rather than null.
		/// </summary>
		public LatestHobCuttingCondition RowCondition { get; set; } = new LatestHobCuttingCondition();
		public ConditionValueCtrl()
		{
			InitializeComponent();

			// Replaces the designer label texts with resource strings 1 to 20, looked up under
			// this control's name.
			lblLeadAngle.Text = ResStr( 1 );
			lblHobThreads.Text = ResStr( 2 );
			lblCutterNum.Text = ResStr( 3 );
			lblHobOuter.Text = ResStr( 4 );
			caption3.Text = ResStr( 5 );
			lblFinishAllowance.Text = ResStr( 6 );
			lblSecToothWidth.Text = ResStr( 7 );
			lblCuttingDepth.Text = ResStr( 8 );
			lblToothWidth.Text = ResStr( 9 );
			lblToothNum.Text = ResStr( 10 );
			lblWorkOuter.Text = ResStr( 11 );
			caption2.Text = ResStr( 12 );
			lblF_TargetTemp.Text = ResStr( 13 );
			label6.Text = ResStr( 14 );
			lblR_TargetTemp.Text = ResStr( 15 );
			lblR_ap.Text = ResStr( 16 );
			label3.Text = ResStr( 17 );
			lblModuleM.Text = ResStr( 18 );
			label1.Text = ResStr( 19 );
			caption1.Text = ResStr( 20 );
		}
		public CalcHobConditionSeq Seq { get; set; }
		internal CalcHobConditionConfig Config { get; set; }
		public bool ViewOnlyMode { get; set; }

		/// <summary>
		/// Builds a new dictionary on every read, so the loops below rebuild it once per key they
		/// index. Its keys are the value types that ConfigToCtl and CtlToConfig walk.
		/// </summary>
		Dictionary<ConfigValueType, NumericBox> NumericBoxes => new Dictionary<ConfigValueType, NumericBox>
		{
			{ ConfigValueType.Module,numModuleM },
			{ ConfigValueType.R_Ap,numR_ap },
			{ ConfigValueType.R_TargetTemp,numR_TargetTemp },
			{ ConfigValueType.F_TargetTemp,numF_TargetTemp },
			{ ConfigValueType.WorkOuter,numWorkOuter },
			{ ConfigValueType.WorkToothNum,numToothNum },
			{ ConfigValueType.CutterNum,numCutterNum },
			{ ConfigValueType.HobThreads,numHobThreads },
			{ ConfigValueType.ToothWidth,numToothWidth },
			{ ConfigValueType.CuttingDepth,numCuttingDepth },
			{ ConfigValueType.SecToothWidth,numSecToothWidth },
			{ ConfigValueType.FinishAllowance,numFinishAllowance },
			{ ConfigValueType.HobOuter,numHobOuter },
			{ ConfigValueType.LeadAngle,numLeadAngle }
		};
		/// <summary>
		/// Same keys as NumericBoxes, mapped to the labels that SetRequiredErrColor recolours.
		/// </summary>
		Dictionary<ConfigValueType, Label> TypeLblList => new Dictionary<ConfigValueType, Label>
		{
			{ ConfigValueType.Module,lblModuleM },
			{ ConfigValueType.R_Ap,lblR_ap },
			{ ConfigValueType.R_TargetTemp,lblR_TargetTemp },
			{ ConfigValueType.F_TargetTemp,lblF_TargetTemp },
			{ ConfigValueType.WorkOuter,lblWorkOuter },
			{ ConfigValueType.WorkToothNum,lblToothNum },
			{ ConfigValueType.CutterNum,lblCutterNum },
			{ ConfigValueType.HobThreads,lblHobThreads },
			{ ConfigValueType.ToothWidth,lblToothWidth },
			{ ConfigValueType.CuttingDepth,lblCuttingDepth },
			{ ConfigValueType.SecToothWidth,lblSecToothWidth },
			{ ConfigValueType.FinishAllowance,lblFinishAllowance },
			{ ConfigValueType.HobOuter,lblHobOuter },
			{ ConfigValueType.LeadAngle,lblLeadAngle }
		};
		/// <summary>
		/// Boxes are made read-only here only if ViewOnlyMode is already true when this runs.
		/// </summary>
		internal void Init( CalcHobConditionSeq seq, CalcHobConditionConfig config )
		{
			Seq = seq;
			Config = config;
			NumericBoxes.ForEach( ( type, numBox ) =>
			{
				numBox.CanInputText = true;
				numBox.SetRange<double>( type.GetValueRange() );
				numBox.Text = "";
				if( ViewOnlyMode ) numBox.ReadOnly = true;
			} );
			SetTempInfoForCombo();
		}

		void SetTempInfoForCombo()
		{
			var list = Seq.CutterTempInfos.OrderBy( x => x.No ).ToList();
			cboTargetTemp.Items.Set( list, x => x.GetName() );
			// When editing and at least one preset exists, the lowest-numbered preset is selected
			// and its rough and finishing temperatures go into Config, just as a combo commit
			// would do. In view-only mode nothing is selected and Config is left unchanged.
			if( list.Count > 0 && ViewOnlyMode.Not() )
			{
				var first = list.First();
				cboTargetTemp.SelectItem( first );
				Config.TargetTempInfoNo = first.No;
				Config.R_TargetTemp = first.RoughTemp;
				Config.F_TargetTemp = first.FinishingTemp;
			}
			cboTargetTemp.Enabled = !ViewOnlyMode;
		}

		public override void CtlToConfig()
		{
			if( ViewOnlyMode ) return;
			// The combo is read only when presets exist.
			if( Seq.CutterTempInfos.Any() ) Config.TargetTempInfoNo = cboTargetTemp.SelectedItem<TargetCutterTempInfo>().No;
			foreach( var type in NumericBoxes.Keys.ToList() )
			{
				var numBox = NumericBoxes[type];
				// A box without a valid value is stored as -1.
				ConfigValueTypeMixin.SetValue( Config, type, numBox.ValueValid ? numBox.Value.ToDbl() : -1 );
			}
		}
		public override void ConfigToCtl()
		{
			if( Seq.CutterTempInfos.Any() ) cboTargetTemp.SelectItem( Seq.CutterTempInfos.FirstOrDefault( x => x.No == Config.TargetTempInfoNo ) );
			foreach( var type in NumericBoxes.Keys.ToList() )
			{
				var numBox = NumericBoxes[type];
				// The value from RowCondition overwrites Config. The box then shows it only if
				// ValueIsValid accepts it, and is left empty otherwise.
				var dbl = ConfigValueTypeMixin.GetValue( RowCondition, type, Seq );
				ConfigValueTypeMixin.SetValue( Config, type, dbl );
				numBox.Text = CalcHobConditionConfig.ValueIsValid( ConfigValueTypeMixin.GetValue( Config, type ) ) ? ConfigValueTypeMixin.GetValue( Config, type ).ToString() : "";
				// When editing, a box is locked exactly when the row supplied a valid value, so
				// only missing values can be typed. View-only boxes stay read-only from Init.
				if( ViewOnlyMode.Not() ) numBox.ReadOnly = CalcHobConditionConfig.ValueIsValid( dbl );
				SetNumBoxColor( numBox );
			}
		}

		void SetNumBoxColor( NumericBox numBox )
		{
			if( numBox.ReadOnly )
				numBox.BackColor = Color.LightGray;
			else
				numBox.BackColor = Color.White;
		}

		public override void ValidateConfig()
		{
			
		}
		public void ctrlChange( object s, EventArgs e )
		{
			base.ctl_Change( s, e );
		}
		/// <summary>
		/// Types in errTypeList get OrangeRed labels and every other label is reset to
		/// Gui.TextColor, so an empty list clears all highlights.
		/// </summary>
		internal void SetRequiredErrColor( List<ConfigValueType> errTypeList )
		{
			foreach( var type in TypeLblList.Keys.ToList() )
			{
				var lbl = TypeLblList[type];
				var value = Gui.TextColor;
				if( errTypeList.Contains( type ) ) value = Color.OrangeRed;
				lbl.ForeColor = value;
			}
		}
		void cboTargetTemp_SelectionChangeCommitted( object sender, EventArgs e )
		{
			var update = cboTargetTemp.SelectedItem<TargetCutterTempInfo>();
			Config.TargetTempInfoNo = update.No;
			Config.R_TargetTemp = update.RoughTemp;
			Config.F_TargetTemp = update.FinishingTemp;
			// Config already holds the preset values before the base change notification fires.
			OnCtlChange( false );
		}

		static string ResStr( int no ) => ViewerPlugin.ResStr.Get( nameof( ConditionValueCtrl ), no );
	}
}
