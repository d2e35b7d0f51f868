/*
 * Shows a single flag as an icon beside a caption. Value picks between TrueIcon and FalseIcon.
 * Each property setter returns early when the value is unchanged and otherwise invalidates the
 * control, so the icon swap happens in OnPaint rather than in the setter. OnPaint maps the chosen
 * enum member to a resource image through GetIcon, hands it to the left-docked picture box, and
 * sets that box to the image width so the label fills the rest.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Properties;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// 显示一个标志量状态的控件，如指示灯、对错标记等
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public partial class BoolView : UserControl
    {
        #region Variables

        private bool _Value;
        private BoolViewIcon _TrueIcon;
        private BoolViewIcon _FalseIcon;

        #endregion

        #region Property

        /// <summary>
        /// 显示状态的值
        /// </summary>
        public bool Value
        {
            get { return _Value; }
            set
            {
                // Skipping an equal value avoids a repaint, which would fetch and replace the icon
                // image again.
                if (value == _Value)
                {
                    return;
                }
                _Value = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 当值为 true 时显示 的 图标
        /// </summary>
        public BoolViewIcon TrueIcon
        {
            get { return _TrueIcon; }
            set
            {
                if (value == _TrueIcon)
                {
                    return;
                }
                _TrueIcon = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 当值为 false 时显示 的 图标
        /// </summary>
        public BoolViewIcon FalseIcon
        {
            get { return _FalseIcon; }
            set
            {
                if (value == _FalseIcon)
                {
                    return;
                }
                _FalseIcon = value;
                this.Invalidate();
            }
        }

        /// <summary>
        /// 描述
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get
            {
                // The caption is kept in the inner label, so the control's own Text is never
                // stored; reading and writing both go straight to lblName.
                return lblName.Text;
            }
            set
            {
                lblName.Text = value;
            }
        }

        #endregion

        /// <summary>
        /// 实例化一个 BoolView
        /// </summary>
        public BoolView()
        {
            InitializeComponent();

            #region Initialize

            // The fields are set directly rather than through the properties, so no Invalidate is
            // issued here; with Value false, the first paint shows the gray LED.
            _Value = false;
            _TrueIcon = BoolViewIcon.GreenLed;
            _FalseIcon = BoolViewIcon.GrayLed;

            #endregion
        }

        #region Overrides

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // Example: with Value false and the default icons, this calls GetIcon(GrayLed), which
            // returns Resources.Led_Gray.
            var icon = GetIcon(_Value ? this.TrueIcon : this.FalseIcon);
            // The using block captures the image currently on the picture box and disposes it
            // after the new one is assigned, so the replaced image is released on each paint.
            using (picIcon.BackgroundImage)
                picIcon.BackgroundImage = icon;
            picIcon.Width = icon.Width;
        }

        /// <summary>
        /// Maps each of the five LED members to its resource image; any other value falls through
        /// to null.
        /// </summary>
        private Image GetIcon(BoolViewIcon icon)
        {
            switch (icon)
            {
                case BoolViewIcon.GrayLed:
                    return Resources.Led_Gray;
                case BoolViewIcon.GreenLed:
                    return Resources.Led_Green;
                case BoolViewIcon.RedLed:
                    return Resources.Led_Red;
                case BoolViewIcon.BlueLed:
                    return Resources.Led_Blue;
                case BoolViewIcon.YellowLed:
                    return Resources.Led_Yellow;
            }
            return null;
        }

        #endregion
    }
}
