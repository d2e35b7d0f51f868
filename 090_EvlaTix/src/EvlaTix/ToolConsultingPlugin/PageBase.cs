/*
 * Base page for the consulting workflow's navigation pages. On navigation it stores the sequence,
 * runs the subclass hook, pushes Info into the controls through the Editor and then draws. The
 * Editor is wired to three callbacks: ConfigToCtl, CtlToConfig and ValidateConfig. Subclasses
 * override the Inner hooks and call OnCtlChange when a control edit should reach the config.
 * Hosting in a SinglePageForm disables both navigation buttons and marks the page as a large area.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;
using System.Windows.Forms;

namespace EvlaTix.ToolConsultingPlugin
{
    class PageBase : KmNavigationPage
    {
        protected ConsultingSeq Seq { get; private set; }

        Editor Editor { get; }

        bool UseInvalidColor { get; set; }

        public PageBase()
        {
            Size = new System.Drawing.Size(1200, 1000);
            AutoScaleMode = AutoScaleMode.None;
            Editor = new Editor(ConfigToCtl, CtlToConfig, ValidateConfig);

            Load += (_, _) =>
            {
                // After loading, each Order-style KmButton gets its fill color as background in
                // dark mode, and the system control color otherwise.
                ControlMixIn.CreateControlList<KmButton>(this, true)
                .ForEach(x => 
                {
                    if (x.Style != ButtonStyle.Order) return;
                    x.BackColor = Gui.DarkMode ? x.FillColor : System.Drawing.SystemColors.Control;
                });
            };
        }

        /// <summary>
        /// The subclass's Inner value only applies outside a SinglePageForm; inside one, the button
        /// is always unusable.
        /// </summary>
        public sealed override bool CanUsePrevButton => CanUsePrevButtonInner
            && (ParentForm is Guis.SinglePageForm) is false;

        public sealed override bool CanUseNextButton => CanUseNextButtonInner 
            && (ParentForm is Guis.SinglePageForm) is false;

        public virtual bool CanUsePrevButtonInner => true;

        public virtual bool CanUseNextButtonInner => true;

        public override bool IsLargeArea => ParentForm is Guis.SinglePageForm;

        public void ValidateAll()
        {
            // Invalid coloring stays off until the first ValidateAll, so SetColor shows only
            // differences before then; nothing here turns it off again.
            UseInvalidColor = true;
            ValidateAllInner();
        }

        protected virtual void ValidateAllInner()
        {
        }

        void ValidateConfig()
        {
            // Seq is null before the first OnNavigating, so validation is skipped until then.
            Seq?.Validate();
        }

        public void OnNavigating(ConsultingSeq seq)
        {
            // Seq must be set before the hook and Editor.Update, because Info and Flow both read
            // Seq.Info.
            Seq = seq;
            OnNavigatingInner();
            Editor.Update(false);
            Draw();
        }

        public ToolConsultingInfo Info => Seq.Info;

        /// <summary>
        /// Each access builds a new flow over the current Info, so ConfigToCtl and CtlToConfig
        /// never share one instance.
        /// </summary>
        protected virtual EditorFlow<ToolConsultingInfo> Flow => new EditorFlow<ToolConsultingInfo>(Info);

        protected virtual void ConfigToCtl()
        {
            Flow.ConfigToCtl();
        }

        protected virtual void CtlToConfig()
        {
            Flow.CtlToConfig();
        }

        public virtual bool CanUseStep => true;

        public int StepNo
        {
            get
            {
                // For example, Evaluated gives step 4; any state not listed gives 1.
                switch (Info.State)
                {
                    case ToolConsultingState.Consigned: return 7;
                    case ToolConsultingState.Turnback: return 6;
                    case ToolConsultingState.Completed: return 5;
                    case ToolConsultingState.Evaluated: return 4;
                    case ToolConsultingState.Processing: return 3;
                    case ToolConsultingState.Consulted: return 2;
                    default: return 1;
                }
            }
        }

        public virtual bool CanUseSubStep => false;

        public virtual int SubStepNo => 1;

        protected virtual void OnCtlChange(bool doCtlToConfig = true)
        {
            Editor.Update(doCtlToConfig);
        }

        protected virtual void OnNavigatingInner()
        {
        }

        public virtual bool InfoLabelVisible => false;

        public virtual bool ChatVisible => false;

        public virtual ToolConsultingCurrentInfo CurrentInfo => null;

        public virtual bool StartPageButtonVisible => false;

        protected void SetSelectButton(Button btn, string text, bool enabled = true)
        {
            btn.Enabled = enabled;
            // The resource text replaces blank text only when the button is enabled; a disabled
            // button keeps the text it was given, even if blank.
            btn.Text = text.IsNullOrWhiteSpace() & enabled ? ResStr(1) : text;
        }

        protected void SetColor(Control ctl, bool isDiff, bool valid)
        {
            var color = System.Drawing.Color.Empty;
            if (isDiff) color = ViewerPlugin.DiffColor;
            // Invalid overrides diff: isDiff true and valid false, after ValidateAll, gives
            // InvalidColor. With neither, Color.Empty resets the control to its default
            // background.
            if (UseInvalidColor && valid.Not()) color = ViewerPlugin.InvalidColor;

            ctl.BackColor = color;
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(PageBase), no);
        }
    }
}
