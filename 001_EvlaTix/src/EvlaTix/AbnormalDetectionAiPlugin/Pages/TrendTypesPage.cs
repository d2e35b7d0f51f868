/*
 * Selection page where the user ticks which data items to use. It shows one grid row per valid
 * trend (process source) or per CSV column (CSV source). Each row has a check column followed by
 * sample values. The Flow property maps between the grid and the config in both directions: config
 * to grid sets ticks and row tint, and grid to config rebuilds the selection lists. GoForward
 * validates the selection for the active source type before navigating on.
 */
using Ralvero.Common.Data;
using GalleVio.Ai;
using System;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Work;
using Ralvero.Common.UI;


namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	/// <summary>
	/// ステップ1対象データ(処理ファイル)
	/// </summary>
	internal partial class TrendTypesPage : LearningPageBase
	{
		public TrendTypesPage()
		{
			InitializeComponent();

			Gui.Init(this);

			label2.Text = ResStr( 1 );
		}

		public override bool CanUsePrevButton { get { return true; } }

		public override bool CanUseNextButton { get { return true; } }

		public override void GoForward()
		{
			// Runs first, as on any cell click, so validation and NavigateNext act on the current
			// grid state.
			OnCtlChange( true );

			if ( SrcDataTypeMixIn.IsProcess( Config.SrcDataType ) )
			{
				Config.ValidateTrendInfos();
			}

			if ( SrcDataTypeMixIn.IsCsv( Config.SrcDataType ) )
			{
				Config.ValidateColIndexes();
			}

			NavigateNext();
		}

		protected override EditorFlow<LearningSeq> Flow
		{
			get
			{
				var r = new EditorFlow<LearningSeq>( Seq );

				// Ticks each row whose trend is already in Config.TrendInfos (process) or whose
				// row index is in CsvColIndexes (CSV). It then tints checked rows with the accent
				// colour blended at 0.8 toward the back colour; unchecked rows get Color.Empty.
				r.AddConfigToCtl( () =>
				{
					if ( SrcDataTypeMixIn.IsProcess( Config.SrcDataType ) )
					{
						foreach ( var row in dgv.Rows.ToList() )
						{
							var ti = row.TagOrDefault<CutResultTrendInfo>();
							var check = Config.TrendInfos.Contains( ti );
							row.Cell( colCheck ).Value = check;
						}
					}

					if ( SrcDataTypeMixIn.IsCsv( Config.SrcDataType ) )
					{
						foreach ( var row in dgv.Rows.ToList() )
						{
							var check = Config.CsvColIndexes.Contains( row.Index );
							row.Cell( colCheck ).Value = check;
						}
					}

					foreach ( var row in dgv.Rows.ToList() )
					{
						row.DefaultCellStyle.SetBackColors( row.Cell( colCheck ).Value.Equals( true ) ? Gui.AccentColor.Blend( Gui.BackColor, 0.8 ) : Color.Empty );
					}
				} );

				// Clears the list for the active source type and refills it in grid row order, so
				// unticked rows drop out.
				r.AddCtlToConfig( () =>
				{
					if ( SrcDataTypeMixIn.IsProcess( Config.SrcDataType ) )
					{
						Config.TrendInfos.Clear();

						foreach ( var row in dgv.Rows.ToList() )
						{
							var ti = row.TagOrDefault<CutResultTrendInfo>();
							if ( row.Cell( colCheck ).Value.Equals( true ) )
							{
								Config.TrendInfos.Add( ti );
							}
						}
					}
					if ( SrcDataTypeMixIn.IsCsv( Config.SrcDataType ) )
					{
						Config.CsvColIndexes.Clear();
						foreach ( var row in dgv.Rows.ToList() )
						{
							if ( row.Cell( colCheck ).Value.Equals( true ) )
							{
								// For CSV, a row index is the CSV column index, because rows are
								// built from ColNames in order.
								Config.CsvColIndexes.Add( row.Index );
							}
						}
					}
				} );

				return r;
			}
		}



		protected override void OnNavigatingInner()
		{
			// Column 0 is colCheck, which leaves 499 read-only value columns. Grid column i shows
			// sample i-1, so column 1 holds sample 0.
			dgv.ColumnCount = 500;
			foreach ( var col in dgv.Columns.ToList().Skip( 1 ) )
			{
				col.Width = 100;
				col.ReadOnly = true;
			}

			if ( SrcDataTypeMixIn.IsProcess( Config.SrcDataType ) )
			{
				var trendInfos = Result.GetValidTrendInfos();

				dgv.RowCount = trendInfos.Count;

				foreach ( var row in dgv.Rows.ToList() )
				{
					var ti = trendInfos[ row.Index ];

					row.Tag = ti;

					row.Cell( colCheck ).AsCheckEx().Text = ti.NameWithUnit;

					var trend = Result.FirstCutResult.TargetPathResult.GetTrend( ti );

					foreach ( var col in dgv.Columns.ToList().Skip( 1 ) )
					{
						// Trends shorter than the grid yield NaN for the extra columns.
						var v = trend.ValueOrDefault( col.Index - 1, float.NaN );
						row.Cell( col ).Value = v.ToString( "", "" );
					}
				}
			}

			if ( SrcDataTypeMixIn.IsCsv( Config.SrcDataType ) )
			{
				var colNames = Seq.Result.ColNames;

				dgv.RowCount = colNames.Count;

				foreach ( var row in dgv.Rows.ToList() )
				{
					row.Cell( colCheck ).AsCheckEx().Text = colNames[ row.Index ];

					foreach ( var col in dgv.Columns.ToList().Skip( 1 ) )
					{
						// An empty or unparsable CSV field becomes NaN.
						var v = Result.FirstCsv.Get( col.Index - 1, row.Index, "" ).ToFloat( float.NaN );
						row.Cell( col ).Value = v.ToString( "", "" );
					}
				}
			}

			Config.RefreshTrendInfos( Result );

			foreach ( var row in dgv.Rows.ToList() )
			{
				row.Cell( colCheck ).AsCheckEx().AllSelectMenuUse = true;
			}

			// Shows the first item's name, or nothing when there are no items.
			lblName.Text = Result.Items.FirstOrDefault()?.Name ?? "";
		}

		private void dgv_CellClick( object sender, DataGridViewCellEventArgs e )
		{
			OnCtlChange( true );
		}

		/// <summary>
		/// Looks up localized text by number under the "TrendTypesPage" key; the constructor uses
		/// entry 1 for the prompt label.
		/// </summary>
		private static string ResStr( int no )
		{
			return ViewerPlugin.ResStr.Get( "TrendTypesPage", no );
		}
	}
}
