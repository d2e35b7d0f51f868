/*
 * Pairs an image key with one character and converts the pair to and from a "key=char" string, so
 * a property grid or string-based setting can edit it as one value. The converter sends string
 * conversion through ToString and FromString; any input FromString cannot parse leaves the
 * defaults, which Valid reports as not usable.
 */
using Ralvero.Common.Data;
using System;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.UI;

namespace Ralvero.Common.IA
{
    [TypeConverter(typeof(IACharMatchTemplateConverter))]
    public class IACharMatchTemplate
    {
        public string ImgKey { get; set; }
        public char Character { get; set; }

        /// <summary>
        /// The default of an empty key and '0' fails the Valid check below.
        /// </summary>
        public IACharMatchTemplate()
            : this("", '0')
        {
        }

        public IACharMatchTemplate(string imgKey, char character)
        {
            ImgKey = imgKey;
            Character = character;
        }

        public override string ToString()
        {
            return "{0}={1}".FormatStr(ImgKey, Character);
        }

        /// <summary>
        /// Everything before the first '=' becomes the key, and the rest is rejoined so that
        /// "a=b=c" gives key "a" and Character 'b'. "a=" gives '0', and text without '=' resets
        /// both properties. The key itself can never contain '='.
        /// </summary>
        public void FromString(string str)
        {
            if (str.Contains('='))
            {
                var items = str.Split('=');
                ImgKey = items[0];
                var charStr = items.Skip(1).ToList().JoinStr("=");
                if (charStr.Length >= 1)
                    Character = charStr[0];
                else
                    Character = '0';
            }
            else
            {
                ImgKey = "";
                Character = '0';
            }
        }

        [Browsable(false)]
        public bool Valid
        {
            get
            {
                // A key that is only whitespace counts as invalid, whatever Character holds.
                return ImgKey.IsNullOrWhiteSpace().Not();
            }
        }
    }

    class IACharMatchTemplateConverter : ExpandableObjectConverter
    {
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            if (sourceType == typeof(string))
            {
                return true;
            }
            return base.CanConvertFrom(context, sourceType);
        }

        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
        {
            if (destinationType == typeof(string))
            {
                return true;
            }
            return base.CanConvertTo(context, destinationType);
        }

        /// <summary>
        /// Non-string input gives a default instance instead of deferring to the base converter.
        /// </summary>
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            var obj = new IACharMatchTemplate();

            var str = value as string;
            if (str != null)
                obj.FromString(str);

            return obj;
        }
        /// <summary>
        /// Any other destination type, or a value that is not a template, yields "" rather than the
        /// base conversion.
        /// </summary>
        public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destinationType)
        {
            if (destinationType == typeof(string))
            {
                if (value is IACharMatchTemplate)
                {
                    return value.ToString();
                }
            }
            return "";
        }
    }
}
