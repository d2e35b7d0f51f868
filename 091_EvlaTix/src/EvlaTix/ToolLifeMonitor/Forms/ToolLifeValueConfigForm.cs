/*
 * Lets the user edit two thresholds for each of four life value types in a two-row grid, with one
 * column per type. On Load, EditedConfig is rebuilt from ConfigSource with each GraphThreshold
 * passed through Clone, and the grid reads and writes only EditedConfig. The editor component's
 * ConfigToCtl, CtlToConfig and Validate handlers move values between EditedConfig and the cells
 * and check each threshold. A validated cell triggers an editor update. ConfigSource must be set
 * before the form loads and must hold an entry for every column's type.
 */
using System.Linq;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ToolLifeMonitor.Forms
{
	public partial class ToolLifeValueConfigForm : KmDialogBase
	{
		#region Data members
		
		/// <summary>
		/// These ranges are passed to SetValue when the cells are filled. Minute values reuse
		/// CountRange, so both are held to 0–9999.
		/// </summary>
		private static readonly Range<double> PercentRange = new Range<double>( 0, 100, 1 );
		private static readonly Range<double> CountRange = new Range<double>( 0, 9999, 1 );
		private static readonly Range<double> CutForceRange = new Range<double>( 0, 9999999, 1 );
		
		#endregion

        #region Constructors

        public ToolLifeValueConfigForm()
		{
			InitializeComponent();
			// In design mode the constructor stops after the designer layout, so resource text and
			// column tags are left unset.
			if ( Program.IsDesignMode ) return;
			
			Gui.Init( this );
			this.ChangeFont();
			this.RefreshTabIndex();

			btnCancel.Text = ResStr( 1 );
			Text = ResStr( 6 );
			clmPercent.HeaderText = ResStr( 7 );
			clmCount.HeaderText = ResStr( 8 );
			clmMinute.HeaderText = ResStr( 9 );
			clmCutForce.HeaderText = ResStr( 10 );
			
			// These tags tie each column to its key in EditedConfig, and ConfigToCtl and
			// CtlToConfig read them back with TagOrDefault.
			clmPercent.Tag = LifeValueType.Percent;
			clmCount.Tag = LifeValueType.CountValue;
			clmMinute.Tag = LifeValueType.MinuteValue;
			clmCutForce.Tag = LifeValueType.CutForce;
		}
        #endregion

        #region Properties

		internal Dictionary<LifeValueType, GraphThreshold> ConfigSource { get; set; }
		
		internal Dictionary<LifeValueType, GraphThreshold> EditedConfig { get; set; }
		
		/// <summary>
		/// Builds a new list on each get. Its order differs from the grid's, which does no harm
		/// because each entry is found by its own Index.
		/// </summary>
		List< DataGridViewColumn > ClmList 
		{
			get { 
				return new List<DataGridViewColumn>() {
					clmPercent, clmMinute, clmCount, clmCutForce
				 }; 
			}
		}
        #endregion

        #region Events

        void btnCancel_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
		}
		
		void btnOk_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.OK;
		}

		void ctrl_Change(object sender, EventArgs e)
		{
			editor.Update();
		}
		
        void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
		{
			editor.Update();
		}

        void editor_ConfigToCtl(object sender, EventArgs e)
		{
			foreach ( DataGridViewColumn item in ClmList ) {
				var clm = dgv.Columns[ item.Index ];
				var type = item.TagOrDefault< LifeValueType >();
				var range = GetInputRange( type );
				var config = EditedConfig[ type ];
				// Row 0 holds PreChangeThreshold and row 1 holds ChangeThreshold, matching the
				// labels set in InitDgv. For example, the count column gets both values limited to
				// 0–9999.
				clm.Cell( 0 ).AsNumeric().SetValue< double >( config.PreChangeThreshold, range );
				clm.Cell( 1 ).AsNumeric().SetValue< double >( config.ChangeThreshold, range );
			}
		}

        Range<double> GetInputRange(LifeValueType type)
		{
			switch ( type ) {
				case LifeValueType.Percent:
					return PercentRange;
				case LifeValueType.CountValue:
				case LifeValueType.MinuteValue:
					return CountRange;
				case LifeValueType.CutForce:
					return CutForceRange;
				default:
					// Any type other than the four column tags throws here.
					throw new ArgumentOutOfRangeException( "type", type, null );
			}
		}
		
        void editor_CtlToConfig(object sender, EventArgs e)
		{
			foreach ( DataGridViewColumn item in ClmList ) {
				var clm = dgv.Columns[ item.Index ];
				var type = item.TagOrDefault< LifeValueType >();
				var config = EditedConfig[ type ];
				config.PreChangeThreshold = clm.Cell( 0 ).GetValue( 0 );
				config.ChangeThreshold = clm.Cell( 1 ).GetValue( 0 );
			}
		}

        void editor_Validate(object sender, EventArgs e)
		{
			// Validates every entry in EditedConfig, including any whose type has no column.
			EditedConfig.ForEach( ( x, config ) => {
				config.Validate();
			} );
		}
        #endregion

        #region Private Methods
        
        void InitDgv()
		{
			// Exactly two rows are needed because ConfigToCtl and CtlToConfig address cells 0 and
			// 1.
			dgv.RowCount = 2;
			dgv[ clmHeader, 0 ].Value = ResStr( 5 );
			dgv[ clmHeader, 1 ].Value = ResStr( 3 );
			dgv.ResizeAutoHeight();
		}
		
		static string ResStr( int no ) => ViewerPlugin.ResStr.Get( "ToolLifeValueConfigForm", no );
		
		void ToolLifeValueConfigForm_Load(object sender, EventArgs e)
		{
			//複製
			EditedConfig = ConfigSource.ToDictionary( x => x.Key, x => ( GraphThreshold )x.Value.Clone() );

			// The rows must exist before the editor update, since the ConfigToCtl handler writes
			// into cells 0 and 1.
			InitDgv();
			editor.Update( false );
		}
		#endregion
    }
}
