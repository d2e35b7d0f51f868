namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Properties {
    /// <summary>
    ///   کلاس ریسورس ساخته شده به گونه‌ای که به مدیریت ریسورس دسترسی داشته باشد، و غیره.
    /// این کلاس مستقیما از طریق ابزاری مانند ResGen یا Visual Studio به دست می‌آید.
    /// برای افزودن و یا گرداندن یک عضو، فایل .ResX خود را ویرایش و سپس ResGen را
    /// دوباره اجرا نمایید و یا پروژه Visual Studio خود را مجدد بسازید.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }
        
        /// <summary>
        ///   حافظه نهان مدیر منبع بازگشتی به وسیله این کلاس.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("EvlaTix.McMaintenanceHistoryPlanPlugin.Properties.Resour" +
                            "ces", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   برای چشم پوشی از ویژگی CurrentUICulture Thread برای تمام
        ///   جستجوهای منبع با استفاده از این کلاس منبع بسته، را باطل می‌کند.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        /// <summary>
        ///   یک Bitmap محلی جستجو می کند.
        /// </summary>
        internal static System.Drawing.Bitmap ArrowBottom14B {
            get {
                object obj = ResourceManager.GetObject("ArrowBottom14B", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   یک Bitmap محلی جستجو می کند.
        /// </summary>
        internal static System.Drawing.Bitmap Excel20 {
            get {
                object obj = ResourceManager.GetObject("Excel20", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   یک Bitmap محلی جستجو می کند.
        /// </summary>
        internal static System.Drawing.Bitmap McMaintenanceHistoryPlan {
            get {
                object obj = ResourceManager.GetObject("McMaintenanceHistoryPlan", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   یک Bitmap محلی جستجو می کند.
        /// </summary>
        internal static System.Drawing.Bitmap Select20 {
            get {
                object obj = ResourceManager.GetObject("Select20", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
    }
}
