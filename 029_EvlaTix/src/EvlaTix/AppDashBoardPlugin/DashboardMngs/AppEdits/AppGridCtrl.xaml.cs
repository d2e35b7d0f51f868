/*
 * A WPF editor for one dashboard tab that places the tab's apps on a Canvas as tiles sized in
 * whole grid cells and lets the user drag or resize them. RefreshAppItems rebuilds the tiles from
 * the edited config. The drag and resize handlers turn pixel positions into a cell rectangle,
 * bounds-check it and pass it to CalcAndUpdatePosition, which stores it only if it overlaps no
 * other app. Draw then re-places every tile from the config, so a rejected edit snaps back. Every
 * pixel-to-cell conversion depends on the canvas's current ActualWidth and ActualHeight.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Wpf;
using Ralvero.Common.UI;
using KM = EvlaTix.KMLib.Controls;
using EvlaTix.AppDashBoardPlugin.Properties;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits {
  // インスタンスのサイズの管理
  // グリッドのマス単位でアプリの位置とサイズを管理する

  public partial class AppGridCtrl : UserControl {
    //	親ウィンドウのデータにアクセス
    private DashboardMngSeq Seq { get; set; }

    //	ここで設定する列数と行数がアプリの配置数に影響する
    private int GridColumnCount => DashboardAppConfig.GridColumnCount;
    /// <summary>
    /// OneCellSize truncates canvas size divided by these counts, for example a 1000 px canvas with
    /// 6 columns gives 166 px cells and leaves 4 px unused. Before layout, ActualWidth is 0, so
    /// every cell is 0 px.
    /// </summary>
    private int GridRowCount => DashboardAppConfig.GridRowCount;

    //	座標計算に使用する、１マスの大きさ
    private (int width, int height) OneCellSize => (
      (int)(AppCanvas.ActualWidth / GridColumnCount),
      (int)(AppCanvas.ActualHeight / GridRowCount));

    //	親ウィンドウのデータにアクセス
    public DashboardAppConfig Config => Seq?.EditedConfig ?? new DashboardAppConfig();

    //	自分が編集するタブページ
    public string TabId { get; }
    /// <summary>
    /// If no tab page matches TabId, an empty list is used, so Apps is empty and the tab shows no
    /// tiles.
    /// </summary>
    private List<string> AppIds => Config.TabPages.FirstOrDefault(x => x.TabId == TabId)?.AppIds ?? new List<string>();
    /// <summary>
    /// Rebuilt from Config on every access, so removals and position changes are seen at once.
    /// </summary>
    private Dictionary<string, DashboardAppChildConfig> Apps => Config.Apps.Where(x => AppIds.Contains(x.Key)).ToDictionary();

    //	配置されているアプリのリスト
    private List<AppPositionCtrl> PositionCtrlList { get; } = new List<AppPositionCtrl>();

    //	配置が変化したことを親に伝えるイベント
    public event EventHandler<Ralvero.Common.EventArgs<bool>> CtrlChange = delegate { };

    #region コンストラクタ

    public AppGridCtrl(DashboardMngSeq seq, string tabId) {
      InitializeComponent();

      //	初期化
      Seq = seq;
      TabId = tabId;

      // Grid rows and columns match the cell counts so the cross images can be placed by cell
      // index.
      AppGrid.ColumnDefinitions.Resize(GridColumnCount, () => new ColumnDefinition());
      AppGrid.RowDefinitions.Resize(GridRowCount, () => new RowDefinition());
    }

    private void UserControl_Loaded(object sender, RoutedEventArgs e) {
    }

    //	アプリ一覧を新しくしてスクリーンを更新するためのメソッド
    public void RefreshAppItems() {
      //	アプリコントローラーとキャンパスのリストを削除
      PositionCtrlList.Clear();
      // AppGrid is re-added as the canvas's last child after the tiles, so the cross overlay draws
      // above tiles that share ZIndex 0.
      AppCanvas.Children.Clear();
      AppGrid.Children.Clear();

      //	位置合わせ用のクロス画像
      SetCrossImg();
      
      //	アプリ一覧から
      foreach (var (id, app) in Apps) {
        //	メニューから登録画面からアプリを特定する
        var menu = ViewerPlugin.GetMenuItem(app.AppType);
        // Apps whose type has no menu item get no tile, but they stay in Apps and still block
        // other tiles in CalcAndUpdatePosition.
        if(menu != null){
          //	アプリコントローラーを作成して
          var appCtrl = new AppPositionCtrl();
          //	属性を変更
          var rect = app.AppPosition;
          appCtrl.HorizontalAlignment = HorizontalAlignment.Stretch;
          appCtrl.VerticalAlignment = VerticalAlignment.Stretch;

          //	イベント登録
          appCtrl.DragStart += AppItem_DragStart;
          appCtrl.DragEnd += AppItem_DragEnd;
          appCtrl.AppCloseClick += AppItem_AppCloseClick;
          appCtrl.AppLinkClick += AppItem_AppLinkClick;
          appCtrl.AppClicked += AppItem_Clicked;
          appCtrl.SizeDragDelta += AppItem_SizeDragDelta;
          appCtrl.SizeDragComp += AppItem_SizeDragComp;
          appCtrl.SizeDragStart += AppItem_SizeDragStart;

          //	設定の位置とサイズに従って配置する
          appCtrl.Width = OneCellSize.width * rect.Width;
          // Pixels are cells times cell size. For example, rect (2,1,3,2) with 100×80 px cells
          // gives left 200, top 80 and a size of 300×160.
          appCtrl.Height = OneCellSize.height * rect.Height;
          Canvas.SetLeft(appCtrl, rect.X * OneCellSize.width);
          Canvas.SetTop(appCtrl, rect.Y * OneCellSize.height);

          //	リストに登録
          PositionCtrlList.Add(appCtrl);

          //	追加
          AppCanvas.Children.Add(appCtrl);

          //	アプリ情報を変更
          appCtrl.SetItem(menu, app);
          appCtrl.IsSelected = false;
        }
      }

      //	グリッドを反映
      AppCanvas.Children.Add(AppGrid);
    }

    //	サイズ変更開始
    private void AppItem_SizeDragStart(object sender, DragStartedEventArgs e) {
      SetVisibleDesktopCross(true);
      // ZIndex 1 lifts the tile above the others and the grid while resizing. The finally block in
      // AppItem_SizeDragComp resets it.
      Panel.SetZIndex((AppPositionCtrl)sender, 1);
    }

    //	サイズ操作修了
    private void AppItem_SizeDragComp(object sender, DragCompletedEventArgs e) {
      // The finally block hides the crosses, resets ZIndex and calls Draw even when a bounds check
      // returns early. Draw puts a rejected tile back at its stored rectangle.
      try {
      var ctrl = sender as AppPositionCtrl;

      //	localId を決定
      var localId = ctrl.AppId;

      //	現在の座標を検出
      var topMargen = Canvas.GetTop(ctrl);
      // Each edge snaps to the nearer cell line, and an exact half stays put. With 100 px cells,
      // left 250 gives floor 2 with remainder 50, so 2. Left 251 gives 3.
      var leftMargen = Canvas.GetLeft(ctrl);

      //	マスの半分を超えていれば次のマスに寄せる
      //	左基点を決定
      var tempLeftPosition = (int)Math.Floor(leftMargen / OneCellSize.width);
      //		小数部分を算出
      var decimalSectionX = (leftMargen % OneCellSize.width) <= OneCellSize.width * 0.5;
      //		決定
      var leftPosition = tempLeftPosition + (decimalSectionX ? 0 : 1);

      //	上基点を決定
      var tempTopPosition = (int)Math.Floor(topMargen / OneCellSize.height);
      //		小数部分を算出
      var decimalSectionY = (topMargen % OneCellSize.height) <= OneCellSize.height * 0.5;
      //		決定
      var topPosition = tempTopPosition + (decimalSectionY ? 0 : 1);

      //	サイズを算出
      var rowSpan = (int)Math.Round(ctrl.Width / OneCellSize.width);
      // rowSpan is the width in cells and columnSpan the height, both rounded. For example, 260 px
      // over 100 px cells gives 3.
      var columnSpan = (int)Math.Round(ctrl.Height / OneCellSize.height);

      //	決定した基点から、指定された分だけ領域貼る
      if (!leftPosition.IsBetween(0, GridColumnCount - 1)) return;
      if (!topPosition.IsBetween(0, GridRowCount - 1)) return;
      // The origin must lie inside the grid, and origin plus span must not pass the far edge. With
      // 6 columns, left 4 plus width 3 gives 7, so the resize is rejected.
      if (!(leftPosition + rowSpan).IsBetween(1, GridColumnCount)) return;
      if (!(topPosition + columnSpan).IsBetween(1, GridRowCount)) return;

        //	アプリ一覧設定を再計算して返す
      CalcAndUpdatePosition(new System.Drawing.Point(leftPosition, topPosition), new System.Drawing.Size(rowSpan, columnSpan), localId);
      // Raised once the bounds checks pass, whether or not the overlap check kept the new
      // rectangle.
      CtrlChange(this, new Ralvero.Common.EventArgs<bool>(false));

      } finally {
        SetVisibleDesktopCross(false);
        Panel.SetZIndex((AppPositionCtrl)sender, 0);
        Draw();
      }
    }

    //	サイズ操作中
    private void AppItem_SizeDragDelta(object sender, DragDeltaEventArgs e) {
      //	アプリがなければ処理しない
      if (SelectedAppItem == null) return;

      // The sender is the thumb, not a tile. The tile changed is SelectedAppItem, set by
      // AppItem_Clicked. The thumb's alignment tells which edge moves, and a corner thumb hits
      // both switches.
      var thumb = sender as Thumb;
      //	つまみの配置から操作方向を判定する
      var vpos = thumb.VerticalAlignment;
      var hpos = thumb.HorizontalAlignment;
      // For the top edge, the top moves by the change and the height shrinks by the same amount.
      // For example, top 100, height 200 and change +30 give top 130 and height 170. The change is
      // refused if the height would fall below one cell.
      switch (vpos) {
        //	左上と上、右上
        case VerticalAlignment.Top: {
          //	上部移動量を取得
          var change = e.VerticalChange;

          //	アプリコントローラーの top を取得
          var newTop = Canvas.GetTop(SelectedAppItem);

          //	現在の大きさ+変分量が 1 マスより小さくなるなら何もしない
          if (SelectedAppItem.ActualHeight - change < OneCellSize.height) break;

          //	このままだと Canvas からはみ出るので、変形を現在位置 - 画面下部に制限する
          Canvas.SetTop(SelectedAppItem, (newTop + change).ToBetween(0, AppCanvas.ActualHeight));

          //	表示を制限した値から計算する
          if (!(newTop + change).IsBetween(0, AppCanvas.ActualHeight)) break;

          //	アプリコントローラーの大きさを変更
          SelectedAppItem.Height = Math.Max(SelectedAppItem.ActualHeight - change, OneCellSize.height);

          break;
        }
        //	左下と下、右下
        case VerticalAlignment.Bottom: {
          //	下部移動量を取得
          var change = e.VerticalChange;
          //	アプリコントローラーの大きさを変更
          SelectedAppItem.Height = Math.Max(SelectedAppItem.ActualHeight + change, OneCellSize.height);

          // The bottom edge only changes height, never below one cell. Overflow past the canvas is
          // caught later by the bounds checks in AppItem_SizeDragComp.
          break;
        }
      }

      // The left and right edges mirror the top and bottom cases, using widths and Canvas left.
      switch (hpos) {
        //	左上と左、左下
        case HorizontalAlignment.Left: {
          //	左右の移動量を取得
          var change = e.HorizontalChange;

          //	アプリコントローラーの left を取得
          var newLeft = Canvas.GetLeft(SelectedAppItem);

          //	現在の大きさ+変分量が 1 マスより小さくなるなら何もしない
          if (SelectedAppItem.ActualWidth - change < OneCellSize.width) break;

          //	このままだと Canvas からはみ出るので、変形を現在位置 - 画面右部に制限する
          Canvas.SetLeft(SelectedAppItem, (newLeft + change).ToBetween(0, AppCanvas.ActualWidth));

          //	表示を制限した値から計算する
          if (!(newLeft + change).IsBetween(0, AppCanvas.ActualWidth)) break;

          //	アプリコントローラーの大きさを変更
          SelectedAppItem.Width = Math.Max(SelectedAppItem.ActualWidth - change, OneCellSize.width);

          break;
        }
        //	右上と右と右下
        case HorizontalAlignment.Right: {
          //	左右の移動量を取得
          var change = e.HorizontalChange;
          //	アプリコントローラーの大きさを変更
          SelectedAppItem.Width = Math.Max(SelectedAppItem.ActualWidth + change, OneCellSize.width);

          break;
        }
      }

      //	ここでイベントの実行を止める
      e.Handled = true;
    }

    //	クリックしたアプリコントローラーを選択して最前面に表示する
    private void AppItem_Clicked(object sender, EventArgs e) {
      // The clicked tile gets ZIndex 2 and all others 0, so it sits above both the grid overlay
      // and any tile being dragged.
      SelectedAppItem = sender as AppPositionCtrl;

      //	表示変更
      PositionCtrlList.ForEach(x => Panel.SetZIndex(x, 0));
      Panel.SetZIndex(SelectedAppItem, 2);
      Draw();
    }

    //	今現在選択しているアプリコントローラー
    public AppPositionCtrl SelectedAppItem { get; set; }

    private void AppItem_AppLinkClick(object sender, EventArgs e) {
      // After the link is edited, every tile redraws its content. Positions are not touched.
      Seq.EditAppLink(SelectedAppItem.AppId);
      PositionCtrlList.ForEach(x => {
        x.Draw();
      });
    }

    //	Close ボタンを押したら指定アプリ情報を削除して画面更新する
    private void AppItem_AppCloseClick(object sender, EventArgs e) {
      AppPositionCtrl appCtrl = sender as AppPositionCtrl;
      if(appCtrl == null) return;

      // The app is removed from the shared config by its own id. RefreshAppItems then rebuilds
      // every tile, so the closed one disappears.
      Config.Apps.Remove(appCtrl.AppConfig.AppId);
      Config.Validate();
      RefreshAppItems();
    }

    //	位置調整完了
    private void AppItem_DragEnd(object sender, EventArgs e) {
      //	dragLocation を回収して 
      var ctrl = sender as AppPositionCtrl;

      //	id を決定
      var localId = ctrl.AppId;

      var (width, height) = OneCellSize;
      //	現在のアプリの読み取り位置を調整
      var dragLocation = ctrl.DragLocation((width, height));
      // DragLocation returns a screen point for the given cell size, and PointFromScreen turns it
      // into canvas coordinates.
      var distPoint = AppCanvas.PointFromScreen(new Point(dragLocation.X, dragLocation.Y));
      SetVisibleDesktopCross(false);

      var app = Config.Apps[localId];

      //	Translate 位置を決定
      var moveX = (distPoint.X / (AppCanvas.ActualWidth / GridColumnCount)).ToInt();
      // The cell index uses the unrounded cell size here, not OneCellSize's truncated integers.
      var moveY = (distPoint.Y / (AppCanvas.ActualHeight / GridRowCount)).ToInt();

      // The same bounds rule is applied using the app's stored size. If it fails, the tile is
      // redrawn at its old rectangle.
      if (!moveX.IsBetween(0, GridColumnCount - 1) || !moveY.IsBetween(0, GridRowCount - 1)
        || !(moveX + app.AppPosition.Width).IsBetween(1, GridColumnCount)
        || !(moveY + app.AppPosition.Height).IsBetween(1, GridRowCount)) {
        Panel.SetZIndex((AppPositionCtrl)sender, 0);
        Draw();
        return;
      }

      // Only the origin changes, and the size stays the stored one.
      var newLocation = new System.Drawing.Point(moveX, moveY);
      //	現在選択中のアプリがドロップされた時点でのサイズ
      CalcAndUpdatePosition(newLocation, app.AppPosition.Size, localId);
      Panel.SetZIndex((AppPositionCtrl)sender, 0);
      Draw();
      CtrlChange(this, new Ralvero.Common.EventArgs<bool>(false));
    }

    //	変更の座標が他アプリを巻き込まないかチェック
    private void CalcAndUpdatePosition(System.Drawing.Point newLocation, System.Drawing.Size newSize, string id) {
      // The new rectangle is written only if HitAppPosition reports no hit for each other app on
      // this tab. Otherwise the old rectangle stays and the next Draw snaps the tile back. Apps on
      // other tabs are not checked.
      var app = Config.Apps[id];

      //	変更後の領域
      var newRect = new System.Drawing.Rectangle(newLocation, newSize);

      //	自身を除いたすべてのアプリコントローラーを走査
      if (Apps.Where(x => x.Key != id).All(x => !x.Value.HitAppPosition(newRect))) {
        //	どのアプリとも衝突しないのでここで決定
        app.AppPosition = new System.Drawing.Rectangle(newLocation, newSize);
      }
    }

    //	再描画
    private void Draw() {
      // The grid is sized to the canvas so the cross images line up with cell boundaries.
      AppGrid.Width = AppCanvas.ActualWidth;
      AppGrid.Height = AppCanvas.ActualHeight;

      // Every tile is re-placed from its stored rectangle and deselected, then only
      // SelectedAppItem is marked selected.
      foreach (var (id,app) in Apps) {
        var ctrl = PositionCtrlList.FirstOrDefault(x => x.AppId == id);
        if (ctrl != null) {
          var rect = app.AppPosition;
          ctrl.Width = OneCellSize.width * rect.Width;
          ctrl.Height = OneCellSize.height * rect.Height;
          Canvas.SetLeft(ctrl, rect.X * OneCellSize.width);
          Canvas.SetTop(ctrl, rect.Y * OneCellSize.height);
          ctrl.IsSelected = false;
        }
      }

      if (SelectedAppItem != null) {
        SelectedAppItem.IsSelected = true;
      }
    }

    //	再描画
    public void DrawPositions() {
      // Refreshes each tile's content only, not its placement.
      PositionCtrlList.ForEach(x => x.Draw());
    }

    //	ドラッグ開始
    private void AppItem_DragStart(object sender, EventArgs e) {
      //	子要素のクロスを可視化
      SetVisibleDesktopCross(true);
      Panel.SetZIndex((AppPositionCtrl)sender, 1);
    }

    #endregion

    #region 画像表示メソッド

    //	クロス画像貼り付け処理
    private void SetCrossImg() {
      //	整数点がドロップのポイントなので１引く
      //	同じ列に重ねて表示して交点に表示する
      foreach(var i in Ralvero.Common.Data.IntMixIn.Times(GridColumnCount - 1)) {
        // Each cross spans 2×2 cells starting at (i,j), so it centres on their shared interior
        // corner. A 6×4 grid gives 5×3 = 15 crosses, with none on the outer edges.
        foreach(var j in Ralvero.Common.Data.IntMixIn.Times(GridRowCount - 1)) {
          var img = new Image();
          img.Source = Properties.Resources.DragPoint.ToImageSource();
          img.Opacity = 0.2;
          img.Stretch = Stretch.None;
          Grid.SetColumn(img, i);
          Grid.SetRow(img, j);
          Grid.SetColumnSpan(img, 2);
          Grid.SetRowSpan(img, 2);
          AppGrid.Children.Add(img);
        }
      }

      // The crosses stay hidden until a drag or resize starts.
      SetVisibleDesktopCross(false);
    }

    //	デスクトップ内のクロスの表示を切り替える
    private void SetVisibleDesktopCross(bool visible) {
      // OfType<Image> limits the toggle to the cross images, which are the only grid children.
      foreach (var img in AppGrid.Children.OfType<Image>()) {
        img.SetVisible(visible);
      }
    }
    #endregion

    private void UserControl_SizeChanged(object sender, SizeChangedEventArgs e) {
      // Cell size comes from the canvas's actual size, so every resize re-places all tiles.
      Draw();
    }
  }
}
