/*
 * Tree navigation helpers for WPF elements. Upward searches walk the logical parent chain or the
 * visual tree until an element of the wanted type turns up; downward helpers list logical or
 * visual children and recurse to gather controls by type or by a name prefix followed by a number.
 * GetImeOn finds the element's window handle on the UI thread and passes it to
 * UI.ControlMixIn.GetImeOn.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace Ralvero.Common.Wpf
{
    public static class FrameworkElementMixIn
    {
        /// <summary>
        /// Uses the visual tree, so it reaches the Window from inside templates too; it returns
        /// null for an element not shown in any window.
        /// </summary>
        public static Window ParentWindow(this FrameworkElement obj)
        {
            return obj.VisualParent<Window>();
        }
        /// <summary>
        /// Starts with obj itself, so an element already of type TParent returns itself; yields
        /// null when the Parent chain ends or reaches a parent that is not a FrameworkElement.
        /// </summary>
        public static TParent Parent<TParent>(this FrameworkElement obj) where TParent : FrameworkElement
        {
            FrameworkElement p = obj;
            while (true)
            {
                if (p == null) return null;
                if (p is TParent) return p as TParent;
                p = p.Parent as FrameworkElement;
            }
        }

        /// <summary>
        /// Same walk as Parent but through VisualTreeHelper.GetParent; a visual parent that is not
        /// a FrameworkElement also ends the search with null.
        /// </summary>
        public static TParent VisualParent<TParent>(this FrameworkElement obj) where TParent : FrameworkElement
        {
            FrameworkElement p = obj;
            while (true)
            {
                if (p == null) return null;
                if (p is TParent) return p as TParent;
                p = System.Windows.Media.VisualTreeHelper.GetParent(p) as FrameworkElement;
            }
        }

        public static T TagOrDefault<T>(this FrameworkElement ctl)
        {
            return TagOrDefault<T>(ctl, default(T));

        }

        public static T TagOrDefault<T>(this FrameworkElement ctl, T def)
        {
            // A null Tag, or a Tag of another type, yields def; e.g. Tag = 3 with T = string
            // returns def.
            if (ctl.Tag is T) return (T)ctl.Tag;
            return def;
        }


        public static SortedList<int, T> CreateControlList<T>(this FrameworkElement container, T target) where T : FrameworkElement
        {
            string name = target.Name;
            // Strips trailing digits from the target's name, e.g. "txtValue12" becomes "txtValue",
            // then gathers every control under container named with that prefix plus a number.
            for (int i = name.Length - 1; i >= 0; i--)
            {
                int k;
                if (int.TryParse(name.Right(1), out k) == false) break;
                name = name.Left(name.Length-1);
            }
            return CreateControlList<T>(container, name);
        }

        public static SortedList<int, T> CreateControlList<T>(this FrameworkElement container, string name) where T : FrameworkElement
        {
            var ret = new SortedList<int, T>();

            // この要素の子要素に見つかったものを入れていく
            foreach (var p in container.GetFrameworkElements())
            {
                var ctl = p as T;
                int k;
                // The rest of the name after the prefix must parse as an int, e.g. "txtValue3"
                // gives key 3 while "txtValueMin" is skipped.
                if (ctl != null && !ctl.Name.IsNullOrEmpty() && ctl.Name.StartsWith(name) && int.TryParse(ctl.Name.Mid(name.Length), out k))
                {
                    // SortedList.Add throws ArgumentException on a duplicate key, so two controls
                    // with the same number anywhere under container make this fail.
                    ret.Add(k, ctl);
                }
            }

            // この要素の子要素を再帰探索する
            foreach (var p in container.GetFrameworkElements())
            {
                // The recursion tests p's children, not p itself, so each element is tested once,
                // and every level merges into one list keyed by number.
                foreach (var p2 in CreateControlList<T>(p, name))
                {
                    ret.Add(p2.Key, p2.Value);
                }
            }

            return ret;
        }

        /// <summary>
        /// Unlike the named overload, this one by default does not look inside UserControls, though
        /// a UserControl that is itself a T is still added.
        /// </summary>
        public static List<T> CreateControlList<T>(this FrameworkElement container, bool ignoreUserControlChildren = true) where T : class
        {
            var ret = new List<T>();

            // この要素の子要素に見つかったものを入れていく
            foreach (var p in container.GetFrameworkElements())
            {
                if (p is T) ret.Add(p as T);
            }

            // この要素の子要素を再帰探索する
            foreach (var p in container.GetFrameworkElements())
            {
                if (!ignoreUserControlChildren || p is UserControl == false)
                {
                    ret.AddRange(CreateControlList<T>(p, ignoreUserControlChildren));
                }
            }

            return ret;
        }

        /// <summary>
        /// Keeps only logical children that are FrameworkElements, dropping strings and other
        /// content; null input gives an empty list, which ends the recursive searches above.
        /// </summary>
        public static IList<FrameworkElement> GetFrameworkElements(this FrameworkElement obj)
        {
            var ret = new List<FrameworkElement>();
            if (obj == null) return ret;
            foreach (var p in LogicalTreeHelper.GetChildren(obj))
            {
                var p2 = p as FrameworkElement;
                if (p2 != null) ret.Add(p2);
            }

            return ret;
        }

        public static IList<FrameworkElement> GetVisualChildren(this FrameworkElement obj)
        {
            var ret = new List<FrameworkElement>();
            if (obj == null) return ret;
            for (int i = 0; i < System.Windows.Media.VisualTreeHelper.GetChildrenCount(obj); i++)
            {
                var p2 = System.Windows.Media.VisualTreeHelper.GetChild(obj, i) as FrameworkElement;
                if (p2 != null) ret.Add(p2);
            }

            return ret;
        }
        /// <summary>
        /// Returns the first visual child that is a FrameworkElement, or null if none.
        /// </summary>
        public static FrameworkElement GetVisualChild(this FrameworkElement obj)
        {
            if (obj == null) return null;
            for (int i = 0; i < System.Windows.Media.VisualTreeHelper.GetChildrenCount(obj); i++)
            {
                var p2 = System.Windows.Media.VisualTreeHelper.GetChild(obj, i) as FrameworkElement;
                if (p2 != null) return p2;
            }
            return null;
        }

        public static TChild FindVisualChild<TChild>(this FrameworkElement obj) where TChild : FrameworkElement
        {
            return FindVisualChild<TChild>(obj, null);
        }
        /// <summary>
        /// Direct children are checked first, then each child's subtree in order, so a match one
        /// level down wins over any deeper one; a null name accepts any TChild.
        /// </summary>
        public static TChild FindVisualChild<TChild>(this FrameworkElement obj, string name) where TChild : FrameworkElement
        {
            foreach (var ctl in obj.GetVisualChildren())
            {
                if (ctl != null)
                {
                    var child = ctl as TChild;
                    if (child != null)
                    {
                        if (name == null || child.Name == name) return child;
                    }
                }
            }
            foreach (var ctl in obj.GetVisualChildren())
            {
                TChild childOfChild = FindVisualChild<TChild>(ctl, name);
                if (childOfChild != null) return childOfChild;
            }
            return null;
        }

        public static bool GetImeOn(this FrameworkElement obj)
        {
            // Runs on obj's dispatcher thread because reading the parent window touches UI
            // objects; the handle comes from ToWin32Window().Handle on that window.
            return DispatcherMixIn.InvokeAndCast(obj.Dispatcher, () =>
            {
                var privateHWnd = obj.ParentWindow().ToWin32Window().Handle;
                if (UI.ControlMixIn.GetImeOn(privateHWnd))
                    return true;
                return false;
            });
        }
    }
}
