using System.Windows.Controls;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms
{
    /// <summary>One thermometer of the andon: its number and name, WBGT, level, temperature and humidity, in its level's colour</summary>
    public partial class InfoView : UserControl
    {
        internal AndonSeq Seq { get; set; }

        public InfoView()
        {
            InitializeComponent();
        }

        internal void Draw(int num, (string Name, WbgtInfo Wbgt) info)
        {
            var level = info.Wbgt.Level;
            Panel.Background = level.BackColor().ToSolidColorBrush();
            TextElement_SetForeground(level.ForeColor().ToSolidColorBrush());
            NameText.Text = num > 0 ? $"{num}. {info.Name}" : info.Name;
            WbgtText.Text = $"{WbgtTrendType.Wbgt.Name()} {info.Wbgt.WbgtAndUnitStr}";
            LevelText.Text = level.Name();
            TempHumiText.Text = $"{WbgtTrendType.Temperature.Name()} {info.Wbgt.TempAndUnitStr}  {WbgtTrendType.Humidity.Name()} {info.Wbgt.HumiAndUnitStr}";
        }

        /// <summary>Marks the view as the selected one</summary>
        internal bool Selected
        {
            set => Panel.BorderThickness = new System.Windows.Thickness(value ? 3 : 0);
        }

        private void TextElement_SetForeground(System.Windows.Media.Brush brush)
            => System.Windows.Documents.TextElement.SetForeground(Panel, brush);
    }
}
