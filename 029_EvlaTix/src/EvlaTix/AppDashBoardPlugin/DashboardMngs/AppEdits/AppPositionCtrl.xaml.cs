/*
 * A WPF tile for one dashboard app. It shows the app's name, icon and number, and shows or hides
 * the link and config buttons from the app type and its linked ids. It also turns mouse input into
 * move and resize gestures. A left press records the screen cursor position; moving more than 20
 * pixels from it starts a drag, during which the translate transform follows the cursor offset;
 * releasing resets the offset and raises DragEnd. SetItem must run before Draw, the hover handlers
 * or the config button, since they all read AppConfig.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AppDashBoardPlugin.WerBrowserFunc;
using EvlaTix.KMLib;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using MenuItem = EvlaTix.KMLib.MenuItem;
using MouseEventArgs = System.Windows.Input.MouseEventArgs;
using RoutedEventArgs = System.Windows.RoutedEventArgs;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits;

/// <summary>
///     アプリコントロールラベル
/// </summary>
public partial class AppPositionCtrl : UserControl {
	/// <summary>
	/// Backing field for IsSelected, whose setter also shows or hides the resize grid holding the
	/// corner thumbs.
	/// </summary>
	private bool _isSelected;

	public AppPositionCtrl() {
		this.InitializeComponent();

		// Each icon is inverted and turned into an image source; the using declaration disposes
		// each inverted bitmap when the constructor ends.
		using var closeImg = Properties.Resources.close.Invert();
		this.btnAppClose.Content = new Image { Source = closeImg.ToImageSource() };

		using var linkImg = Properties.Resources.link.Invert();
		this.btnAppLink.Content = new Image { Source = linkImg.ToImageSource() };

		using var configImg = Properties.Resources.config.Invert();
		this.btnAppConfig.Content = new Image { Source = configImg.ToImageSource() };

		// All four corner thumbs share one set of handlers, so only the sender forwarded with
		// SizeDragDelta tells a listener which corner is moving.
		this.SizeChangeThumbs.ForEach(x => {
			x.DragStarted += this.ThumbOnDragStarted;
			x.DragDelta += this.ThumbOnDragDelta;
			x.DragCompleted += this.ThumbOnDragCompleted;
		});
	}

	/// <summary>
	///     左クリック地点
	/// </summary>
	private System.Drawing.Point MouseLeftButtonDownPoint { get; set; }

	/// <summary>
	///     左クリックチェック
	/// </summary>
	private bool IsMouseLeftButtonDown { get; set; }

	/// <summary>
	///     ドラッグチェック
	/// </summary>
	public bool IsDragging { get; private set; }

	/// <summary>
	///     移動コントローラ
	/// </summary>
	public TranslateTransform TranslateTransform => this.tTransform;

	/// <summary>
	///     アプリ設定
	/// </summary>
	public DashboardAppChildConfig AppConfig { get; set; }

	/// <summary>
	///     アプリ番号
	/// </summary>
	public string AppId => this.AppConfig.AppId;

	/// <summary>
	///     サイズ変更用Thumbs
	/// </summary>
	public List<Thumb> SizeChangeThumbs =>
		new() { this.thumbLT, this.thumbRT, this.thumbLB, this.thumbRB };

	/// <summary>
	///     選択状態
	/// </summary>
	public bool IsSelected {
		get => this._isSelected;
		set {
			this._isSelected = value;
			this.gridResize.Visibility = this._isSelected ? Visibility.Visible : Visibility.Hidden;
		}
	}

	/// <summary>
	///     ドラッグ開始イベント
	/// </summary>
	public event EventHandler DragStart = (_, _) => { };

	/// <summary>
	///     ドラッグ終了イベント
	/// </summary>
	public event EventHandler DragEnd = (_, _) => { };

	/// <summary>
	///     サイズ変更ドラッグ移動イベント
	/// </summary>
	public event EventHandler<DragDeltaEventArgs>? SizeDragDelta = (_, _) => { };

	/// <summary>
	///     サイズ変更ドラッグ完了イベント
	/// </summary>
	public event EventHandler<DragCompletedEventArgs>? SizeDragComp = (_, _) => { };

	/// <summary>
	///     サイズ変更ドラッグ開始イベント
	/// </summary>
	public event EventHandler<DragStartedEventArgs>? SizeDragStart = (_, _) => { };

	/// <summary>
	///     アプリリンククリックイベント
	/// </summary>
	public event EventHandler AppLinkClick = (_, _) => { };

	/// <summary>
	///     アプリ削除クリックイベント
	/// </summary>
	public event EventHandler AppCloseClick = (_, _) => { };

	/// <summary>
	///     アプリクリックイベント
	/// </summary>
	public event EventHandler AppClicked = (_, _) => { };

	#region イベント

	private void ThumbOnDragCompleted(object sender, DragCompletedEventArgs e) {
		// Raised with this tile as sender, unlike the delta event.
		this.SizeDragComp?.Invoke(this, e);
	}

	private void ThumbOnDragDelta(object sender, DragDeltaEventArgs e) {
		// Forwards the thumb itself as sender, so the listener can work out which corner moved.
		this.SizeDragDelta?.Invoke(sender, e);
	}

	private void ThumbOnDragStarted(object sender, DragStartedEventArgs e) {
		this.SizeDragStart?.Invoke(this, e);
	}
	#endregion

	/// <summary>
	///     アイテムの設定
	/// </summary>
	public void SetItem(MenuItem menuItem, DashboardAppChildConfig appConfig) {
		this.lblAppName.Content = menuItem.Text.ReplaceCRLF();
		this.imgAppIcon.Source = menuItem.Icon.ToImageSource();
		this.AppConfig = appConfig;
		// Config button visibility is set only here, from the app type; Draw does not touch it.
		this.btnAppConfig.Visibility = this.AppConfig.AppType.IsConfigurable()
			? Visibility.Visible
			: Visibility.Hidden;
		this.Draw();
	}

	/// <summary>
	///     描画
	/// </summary>
	public void Draw() {
		// The link button is visible only when the type allows links and at least one linked id
		// exists; a link-enabled app with zero links stays hidden until hovered.
		this.lblNo.Content = this.AppConfig.ConfigNo;
		if (this.AppConfig.AppType.LinkEnabled()) {
			this.btnAppLink.Visibility = this.AppConfig.LinkAppIds.Count > 0
				? Visibility.Visible
				: Visibility.Hidden;
		} else {
			this.btnAppLink.Visibility = Visibility.Hidden;
		}
	}

	internal Point DragLocation((double Width, double Height) oneCellSize) {
		// Screen position of the tile's top-left corner moved by half a cell, the centre of its
		// first cell: a 100x60 cell with the corner at (300,200) gives (350,230).
		Point location = this.PointToScreen(new Point());
		location.Offset(oneCellSize.Width / 2, oneCellSize.Height / 2);
		return location;
	}

	#region マウスイベント

	/// <summary>
	///     左クリック上げるイベントのハンドライベント
	/// </summary>
	/// <param name="sender"></param>
	/// <param name="e"></param>
	private void OnMouseLeftButtonUp(object sender, MouseButtonEventArgs e) {
		// DragEnd fires only if the 20-pixel threshold was crossed, so a plain click raises
		// AppClicked but neither DragStart nor DragEnd.
		if (this.IsDragging) {
			this.DragEnd?.Invoke(this, EventArgs.Empty);
		}

		this.IsDragging = false;
		this.IsMouseLeftButtonDown = false;
		// With IsDragging now false this zeroes the offset, and SetBackColor restores full
		// opacity.
		this.RefreshTranslateTransform();
		this.SetBackColor();
	}

	/// <summary>
	///     移動中のイベントのハンドライベント
	/// </summary>
	/// <param name="sender"></param>
	/// <param name="e"></param>
	private void OnMouseMove(object sender, MouseEventArgs e) {
		// The state before this move is kept so that DragStart fires once, on the move that first
		// crosses the threshold.
		bool isDragging = this.IsDragging;
		if (this.IsMouseLeftButtonDown.Not()) {
			return;
		}

		// Once set, IsDragging stays true until the button is released, even if the cursor comes
		// back within 20 pixels.
		if (System.Windows.Forms.Cursor.Position.GetDistance(this.MouseLeftButtonDownPoint) > 20) {
			this.IsDragging = true;
		}

		this.RefreshTranslateTransform();
		if (isDragging.Not() && this.IsDragging) {
			this.DragStart?.Invoke(this, EventArgs.Empty);
			this.SetBackColor();
		}
	}

	/// <summary>
	///     背景色の設定
	/// </summary>
	private void SetBackColor() {
		// While dragging, both backgrounds drop to a quarter of their opacity.
		this.gridOuter.Background.Opacity = this.IsDragging ? .25 : 1;
		this.pnlInner.Background.Opacity = this.IsDragging ? .25 : 1;
	}

	/// <summary>
	///     左クリックのハンドライベント
	/// </summary>
	/// <param name="sender"></param>
	/// <param name="e"></param>
	private void OnMouseLeftButtonDown(object sender, MouseButtonEventArgs e) {
		Program.AddLog($"OnMouseLeftButtonDown {sender}");
		this.IsMouseLeftButtonDown = true;
		// Uses WinForms screen cursor coordinates, the same source OnMouseMove and
		// RefreshTranslateTransform read, so the distance and the offset share one coordinate
		// space.
		this.MouseLeftButtonDownPoint = System.Windows.Forms.Cursor.Position;
		this.AppClicked?.Invoke(this, e);
	}

	/// <summary>
	///     ドラッグ中のマウス位置を更新
	/// </summary>
	private void RefreshTranslateTransform() {
		if (this.IsDragging) {
			// The transform takes the cursor's offset from the press point as computed by GetDif,
			// moving the tile with the pointer.
			System.Drawing.Point dif =
				System.Windows.Forms.Cursor.Position.GetDif(this.MouseLeftButtonDownPoint);
			this.TranslateTransform.X = dif.X;
			this.TranslateTransform.Y = dif.Y;
		} else {
			this.TranslateTransform.X = 0;
			this.TranslateTransform.Y = 0;
		}
	}

	#endregion

	#region リンクイベント

	private void btnAppLink_Click(object sender, RoutedEventArgs e) {
		this.AppLinkClick?.Invoke(this, EventArgs.Empty);
	}

	private void btnAppClose_Click(object sender, RoutedEventArgs e) {
		this.AppCloseClick?.Invoke(this, EventArgs.Empty);
	}

	private void UserControl_MouseEnter(object sender, MouseEventArgs e) {
		// Apps with links keep the button shown by Draw, so hovering changes nothing for them;
		// only link-enabled apps without links show it on enter.
		if (this.AppConfig.LinkAppIds.Count > 0) {
			return;
		}

		if (this.AppConfig.AppType.LinkEnabled()) {
			this.btnAppLink.Visibility = Visibility.Visible;
		}
	}

	private void UserControl_MouseLeave(object sender, MouseEventArgs e) {
		// Mirrors the enter handler, hiding the button again only for link-enabled apps without
		// links.
		if (this.AppConfig.LinkAppIds.Count > 0) {
			return;
		}

		if (this.AppConfig.AppType.LinkEnabled()) {
			this.btnAppLink.Visibility = Visibility.Hidden;
		}
	}
	#endregion

	private void btnAppConfig_Click(object sender, RoutedEventArgs e) {
		// The button is already hidden for non-configurable types, but the type is checked again
		// here.
		if (this.AppConfig.AppType.IsConfigurable().Not()) {
			return;
		}

		var f = new WebBrowserConfigForm { Url = this.AppConfig.UrlForWebBrowser };
		// Any result other than OK leaves the stored URL unchanged; on OK the new URL is written
		// into AppConfig and no event is raised.
		if (f.ShowDialogAndDispose().IsNotOk()) {
			return;
		}

		this.AppConfig.UrlForWebBrowser = f.Url;
	}
}
