/*
 * Base for WPF views shown as tab content: it follows the nearest TabControl among its visual
 * ancestors, raises the bubbling GotSelection routed event when that control selects this view,
 * and lets subclasses remove themselves through Close. The SelectionChanged subscription moves
 * whenever the visual parent changes and is dropped once the view is no longer under a TabControl.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;

namespace Ralvero.Common.Wpf
{
    /// <summary>
    /// タブに表示される
    /// </summary>
    public class TabViewBase : UserControl
    {
        /// <summary>
        /// TabControl whose SelectionChanged this view is subscribed to; null while the view is not
        /// inside one.
        /// </summary>
        private TabControl Tab { get; set; }


        /// <summary>
        /// タブに表示する文字列
        /// </summary>
        [System.ComponentModel.Bindable(false)]
        public string Title
        {
            get { return (string)GetValue(TitleProperty); }
            set { SetValue(TitleProperty, value); }
        }

        /// <summary>
        /// このビューを閉じます
        /// </summary>
        protected void Close()
        {
            // Does nothing when the view is not hosted in a TabControl.
            var window = this.VisualParent<TabControl>();
            if (window == null)
                return;

            window.RemoveItem(this);
        }

        protected override void OnVisualParentChanged(DependencyObject oldParent)
        {
            // Unsubscribing before looking up the ancestor again keeps a reparented view from
            // being notified by its previous TabControl, or twice by the same one.
            if (Tab != null)
                Tab.SelectionChanged -= new System.Windows.Controls.SelectionChangedEventHandler(Tab_SelectionChanged);

            base.OnVisualParentChanged(oldParent);

            Tab = this.VisualParent<TabControl>();
            if (Tab == null)
                return;

            Tab.SelectionChanged += new System.Windows.Controls.SelectionChangedEventHandler(Tab_SelectionChanged);
        }

        void Tab_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            var window = this.VisualParent<TabControl>();
            if (window == null)
            {
                // The view has left the tab, so the stale subscription on the remembered Tab is
                // dropped.
                Tab.SelectionChanged -= new System.Windows.Controls.SelectionChangedEventHandler(Tab_SelectionChanged);
                Tab = null;
                return;
            }

            // Ignore selection changes bubbled up from controls inside the tab content.
            if (!ReferenceEquals(e.OriginalSource, sender))
                return;

            if (window.SelectedContent == null)
                return;

            // Only the view that is the selected content raises GotSelection; the event bubbles,
            // so ancestors can handle it too.
            if (window.SelectedContent.Equals(this))
            {
                RaiseEvent(new RoutedEventArgs(TabViewBase.GotSelectionEvent));
            }

        }


        public static RoutedEvent GotSelectionEvent =
            EventManager.RegisterRoutedEvent("GotSelection", RoutingStrategy.Bubble, typeof(RoutedEventHandler),
            typeof(TabViewBase));
        public event RoutedEventHandler GotSelection
        {
            add { AddHandler(GotSelectionEvent, value); }
            remove { RemoveHandler(GotSelectionEvent, value); }
        }



        /// <summary>
        /// Title is an empty string until it is set.
        /// </summary>
        private static readonly DependencyProperty TitleProperty =
            DependencyProperty.Register("Title", typeof(string), typeof(TabViewBase),
            new PropertyMetadata(""));
    }
}
