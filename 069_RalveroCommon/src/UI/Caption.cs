/*
 * Draws a caption strip made of a text label, a filler panel and a one-pixel underline panel,
 * which RefreshCtl shows, docks and colors according to Style. All of these inputs call that one
 * method: the Style, CaptionBackColor and Text setters, and the Resize, Load, FontChanged,
 * VisibleChanged and ForeColorChanged events. RefreshCtl rebuilds the whole look from the current
 * state each time, so the order of changes does not matter.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// 标题显示条。常用于显示窗体中，另一窗体的标题，或 <see cref="GroupControl.GroupControl"/>  用于显示 分组的标题
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public partial class Caption : UserControl
    {
        #region Config

        private CaptionStyle _Style;
        /// <summary>
        /// 如何显示 标题。
        /// </summary>
        public CaptionStyle Style
        {
            get { return _Style; }
            set
            {
                if (_Style == value)
                {
                    return;
                }
                _Style = value;
                RefreshCtl();
            }
        }

        /// <summary>
        /// Color.Empty means no custom color, and RefreshCtl then falls back to the system caption
        /// color in Bar style.
        /// </summary>
        private Color _CaptionBackColor = Color.Empty;

        /// <summary>
        /// 如果不使用默认的背景色，则使用自己特殊的背景色，选择它。
        /// </summary>
        public Color CaptionBackColor
        {
            get { return _CaptionBackColor; }
            set
            {
                if (_CaptionBackColor == value) return;
                _CaptionBackColor = value;
                RefreshCtl();
            }
        }


        #endregion

        /// <summary>
        /// 实例化一个  Caption
        /// </summary>
        public Caption()
        {
            InitializeComponent();
            // Double buffering reduces flicker while RefreshCtl resizes and recolors the child
            // controls on every resize.
            this.DoubleBuffered = true;
            //默认的标题格式
            RefreshCtl();
        }

        #region Event

        [Bindable(false)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                if (base.Text == value)
                {
                    return;
                }
                base.Text = value;
                RefreshCtl();
            }
        }

        private void RefreshCtl()
        {
            // The filler panel, and a label docked Left at its preferred width, appear only for
            // the default CaptionStyle value; other styles hide the panel and let the label fill
            // the width.
            pnlItem.Visible = Style.EqualsAny(default(CaptionStyle));

            lblText.Text = Text;
            lblText.Width = lblText.PreferredWidth;
            lblText.Dock = Style.EqualsAny(default(CaptionStyle)) ? DockStyle.Left : DockStyle.Fill;

            // For the label background, Bar style uses CaptionBackColor when one is set and
            // SystemColors.ActiveCaption otherwise; every other style uses Color.Empty.
            if (CaptionBackColor != Color.Empty && Style.EqualsAny(CaptionStyle.Bar))
            {
                lblText.BackColor = CaptionBackColor;
            }
            else
            {
                lblText.BackColor = Style.EqualsAny(CaptionStyle.Bar) ? SystemColors.ActiveCaption : Color.Empty;
            }
            // A ForeColor still equal to SystemColors.ControlText counts as not customized, so Bar
            // style gets ActiveCaptionText and other styles get the blue RGB(0, 70, 213); any
            // other ForeColor is copied to the label.
            if (ForeColor == SystemColors.ControlText)
            {
                lblText.ForeColor = Style.EqualsAny(CaptionStyle.Bar) ? SystemColors.ActiveCaptionText : Color.FromArgb(0, 70, 213);
            }
            else
            {
                lblText.ForeColor = ForeColor;
            }

            // The bottom-docked underline panel shows only in UnderLine style.
            pnlUnderLine.Visible = Style.EqualsAny(CaptionStyle.UnderLine);

        }



        private void Caption_Resize(object sender, System.EventArgs e)
        {
            RefreshCtl();
        }

        private void Caption_Load(object sender, System.EventArgs e)
        {
            RefreshCtl();
        }

        private void Caption_FontChanged(object sender, System.EventArgs e)
        {
            RefreshCtl();
        }

        private void Caption_VisibleChanged(object sender, System.EventArgs e)
        {
            RefreshCtl();
        }

        private void Caption_ForeColorChanged(object sender, System.EventArgs e)
        {
            RefreshCtl();
        }

        #endregion
    }
}
