using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits;

/// <summary>
///     ダッシュボードグリッドページコントロール
/// </summary>
public partial class AppGridPagesCtrl : UserControl {
	/// <summary>
	/// In design mode the constructor returns before the page slots are built, so Pages stays
	/// empty. At run time there are always exactly five slots.
	/// </summary>
	public AppGridPagesCtrl() {
		this.InitializeComponent();
		if (Program.IsDesignMode) {
			return;
		}

		Gui.Init(this);
		this.Pages = 5.Times(_ => new AppGridPage()).ToList();
	}

	/// <summary>
	///     設定
	/// </summary>
	public DashboardAppConfig Config => this.Seq?.EditedConfig ?? new DashboardAppConfig();

	/// <summary>
	///     シーケンス
	/// </summary>
	private DashboardMngSeq Seq { get; set; }

	/// <summary>
	///     ページ
	/// </summary>
	private List<AppGridPage> Pages { get; } = [];

	/// <summary>
	///     コントロール変更イベント
	/// </summary>
	public event EventHandler<EventArgs<bool>> CtrlChange = (_, _) => { };

	/// <summary>
	///     初期化
	/// </summary>
	/// <param name="seq"></param>
	public void Init(DashboardMngSeq seq) {
		this.Seq = seq;
	}

	#region イベント

	/// <summary>
	///     ロード
	/// </summary>
	/// <param name="sender">イベント処理側</param>
	/// <param name="e">イベント引数</param>
	private void AppGridPagesCtrl_Load(object sender, EventArgs e) {
		// 子コントロールをエディタの場所から移動させる
		this.Controls.AddRange(this.Pages.Select(x => x.ParentHost).ToArray());
	}
	#endregion

	/// <summary>
	///     アプリを更新した際の接続
	/// </summary>
	public void RefreshAppItems() {
		this.Pages.ForEach(Refresh);
	}

	/// <summary>
	///     ページのリセット
	/// </summary>
	public void ResetPages() {
		this.Pages.ForEach(x => {
			if (x.IsEmpty.Not()) {
				this.Close(x);
			}
		});
		// Every occupied slot is closed first, then one page is opened per configured tab. More
		// than five tabs makes AddPage throw.
		this.Config.TabPages.ForEach(this.AddPage);
	}

	/// <summary>
	///     ページの追加
	/// </summary>
	public void AddPage(DashboardTabConfig tabConfig) {
		// Uses the first free slot and throws when all five are occupied.
		var empPage = this.Pages.FirstOrDefault(x => x.IsEmpty);
		if (empPage is null) {
			Program.ThrowException("Full page.");
		}

		this.Open(empPage, tabConfig);
	}

	/// <summary>
	///     ページを閉じる
	/// </summary>
	public void ClosePage(int index) {
		AppGridPage? target = this.Pages.ValueOrDefault(index);
		if (target is null || target.IsEmpty) {
			Program.ThrowException("Target cant close");
		}

		this.Close(target);
		// Moves the closed slot to the end so open pages stay packed at the front in tab order.
		// For example, closing index 1 of [A,B,C,-,-] gives [A,C,-,-,B], where B is now empty.
		this.Pages.RemoveAt(index);
		this.Pages.Add(target);
	}

	/// <summary>
	///     選択ページを選ぶ
	/// </summary>
	public void SelectPage(int index) {
		AppGridPage? target = this.Pages.ValueOrDefault(index);
		// The page is drawn before it is shown, and every other slot is hidden.
		this.Draw(target);
		this.SetVisible(target, true);
		this.Pages.ForEach((i, p) => {
			if (i.Eqs(index).Not()) {
				this.SetVisible(p, false);
			}
		});
	}

	#region パージトリガ

	/// <summary>
	///     ページを開く
	/// </summary>
	/// <param name="p">ページ</param>
	/// <param name="config">設定</param>
	private void Open(AppGridPage p, DashboardTabConfig config) {
		p.ChildGrid = new AppGridCtrl(this.Seq, config.TabId);
		// The grid's changes are forwarded to this control's listeners. Close removes this link
		// again.
		p.ChildGrid.CtrlChange += this.ForwardCtrlChange;
		p.ParentHost.Child = p.ChildGrid;
	}

	/// <summary>
	///     ページを閉じる
	/// </summary>
	/// <param name="p"></param>
	private void Close(AppGridPage p) {
		// Clearing ChildGrid last is what makes the slot count as empty. The page must be occupied
		// beforehand, because ChildGrid is dereferenced here.
		this.SetVisible(p, false);
		p.ParentHost.Child = null;
		p.ChildGrid!.CtrlChange -= this.ForwardCtrlChange;
		p.ChildGrid = null;
	}

	/// <summary>
	///     子グリッドの変更を転送
	/// </summary>
	/// <param name="sender">イベント処理側</param>
	/// <param name="e">イベント引数</param>
	private void ForwardCtrlChange(object? sender, EventArgs<bool> e) {
		this.CtrlChange?.Invoke(sender, e);
	}

	#endregion

	/// <summary>
	///     ビジブリティ変更
	/// </summary>
	/// <param name="p"></param>
	/// <param name="visible"></param>
	private void SetVisible(AppGridPage p, bool visible) {
		p.ParentHost.Visible = visible;
	}

	/// <summary>
	///     描画
	/// </summary>
	/// <param name="p"></param>
	private void Draw(AppGridPage p) {
		p.ChildGrid?.DrawPositions();
	}

	/// <summary>
	///     更新
	/// </summary>
	/// <param name="p"></param>
	private void Refresh(AppGridPage p) {
		p.ChildGrid?.RefreshAppItems();
	}

	#region クラス

	/// <summary>
	///     グリッドページクラス
	/// </summary>
	private class AppGridPage {
		/// <summary>
		///     ホストコントロール
		/// </summary>
		internal ElementHostEx ParentHost { get; } = new() { Dock = DockStyle.Fill };

		/// <summary>
		///     子コントロール
		/// </summary>
		internal AppGridCtrl? ChildGrid { get; set; }

		/// <summary>
		///     空きチェック
		/// </summary>
		internal bool IsEmpty => this.ChildGrid is null;
	}
	#endregion
}
