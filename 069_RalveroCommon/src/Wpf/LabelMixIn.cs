/*
 * Declares an inheritable attached Image property with its accessors, and a helper that sets a
 * Label's text literally.
 */
using System;
using System.Windows;
using System.Windows.Media;
using System.Windows.Controls;

namespace Ralvero.Common.Wpf
{
    public static class LabelMixIn
    {
        public static readonly DependencyProperty ImageProperty = DependencyProperty.RegisterAttached(
            "Image", typeof(ImageSource), typeof(LabelMixIn), new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.Inherits));

        public static void SetImage(DependencyObject element, ImageSource image) { element.SetValue(ImageProperty, image); }
        public static ImageSource GetImage(DependencyObject element) { return element.GetValue(ImageProperty) as ImageSource; }

        public static void SetText(this Label label, string text)
        {
            // A WPF Label reads a single underscore as an access-key marker, so each one is
            // doubled to show it as written: "a_b" becomes "a__b"; null shows as an empty string.
            label.Content = text == null ? "" : text.Replace("_", "__");
        }
    }
}
