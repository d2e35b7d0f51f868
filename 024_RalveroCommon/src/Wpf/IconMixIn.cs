/*
 * Defines three attached WPF properties, Icon, IconMargin and IconSize, with static getters and
 * setters, so any element can carry a Material Design icon kind and its layout values. Each is
 * registered with the Inherits option, so a value set on a parent flows down to child elements
 * unless a child sets its own. ContextMenuMixIn uses them to copy a button's icon onto a label and
 * to set that label's margin and size.
 */
using MaterialDesignThemes.Wpf;
using System.Windows;
using System.Windows.Controls;

namespace Ralvero.Common.Wpf
{
    public static class IconMixIn
    {
        #region Icon

        /// <summary>Icon Property</summary>
        public static readonly DependencyProperty IconProperty = DependencyProperty.RegisterAttached(
            "Icon",
            typeof(PackIconKind),
            typeof(IconMixIn),
            new FrameworkPropertyMetadata(default(PackIconKind), FrameworkPropertyMetadataOptions.Inherits));

        /// <summary>Icon Setter</summary>
        /// <remarks>Icon</remarks>
        public static void SetIcon(DependencyObject element, PackIconKind kind)
        {
            // The kind is stored on the element itself and is inherited by its children.
            element.SetValue(IconProperty, kind);
        }

        /// <summary>Icon Getter</summary>
        /// <remarks>Icon</remarks>
        public static PackIconKind GetIcon(DependencyObject element)
        {
            // Unset elements return the registered default, the default PackIconKind; the null
            // check falls back to the same value.
            object res = element.GetValue(IconProperty);
            if (res == null) { return default; }
            return (PackIconKind)res;
        }
        #endregion

        #region IconMargin

        /// <summary>IconMargin</summary>
        public static readonly DependencyProperty IconMarginProperty = DependencyProperty.RegisterAttached(
            "IconMargin",
            typeof(Thickness),
            typeof(IconMixIn),
            new FrameworkPropertyMetadata(new Thickness(2, 0, 2, 0), FrameworkPropertyMetadataOptions.Inherits));

        /// <summary>IconMargin Setter</summary>
        /// <remarks>IconMargin</remarks>
        public static void SetIconMargin(DependencyObject element, Thickness margin)
        {
            element.SetValue(IconMarginProperty, margin);
        }

        /// <summary>IconMargin Getter</summary>
        /// <remarks>IconMargin</remarks>
        public static Thickness GetIconMargin(DependencyObject element)
        {
            object res = element.GetValue(IconMarginProperty);
            if (res == null)
            {
                // The null fallback is a zero Thickness, not the registered margin of 2 on each
                // side.
                return default;
            }

            return (Thickness)res;
        }

        /// <summary>IconSize Property</summary>
        public static readonly DependencyProperty IconSizeProperty = DependencyProperty.RegisterAttached(
            "IconSize",
            typeof(double),
            typeof(IconMixIn),
            new FrameworkPropertyMetadata((double)24, FrameworkPropertyMetadataOptions.Inherits));

        /// <summary>IconSize Getter</summary>
        public static double GetIconSize(DependencyObject element)
        {
            object res = element.GetValue(IconSizeProperty);
            // The null fallback of 24 matches the registered default.
            if (res == null) { return 24; }
            return (double)res;
        }

        /// <summary>IconSize Setter</summary>
        public static void SetIconSize(DependencyObject element, double size)
        {
            element.SetValue(IconSizeProperty, size);
        }

        #endregion
    }
}
