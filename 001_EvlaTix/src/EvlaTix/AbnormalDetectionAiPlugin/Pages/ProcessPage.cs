/*
 * Lets the user pick which process runs, each with a start, an end and a span, the learning
 * sequence will use. The Flow property links SearchConfig and the grid in both directions.
 * Config-to-control reloads the runs and checks the rows that match the saved keys or dates.
 * Control-to-config saves the date keys of the checked rows. A delayed action keeps the "checked /
 * total" label up to date. GoForward stores the page's edits, validates the chosen runs, refreshes
 * the result and moves to the next page.
 */
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
  internal partial class ProcessPage : LearningPageBase
  {
    /// <summary>
    /// Merges bursts of redraw requests into one DrawCount call, made 0.5 s after a request and
    /// posted to the UI thread with BeginInvoke.
    /// </summary>
    private DelayAction CountDrawAction { get; }

    public ProcessPage()
      : base()
    {
      InitializeComponent();

      Gui.Init(this);

      colBegin.HeaderText = ResStr(1);
      colEnd.HeaderText = ResStr(2);
      colSpan.HeaderText = ResStr(3);

      label3.Text = ResStr(4);
      btnProcess.Text = ResStr(5);
      label1.Text = ResStr(6);
      label2.Text = ResStr(7);

      blnCanDividByHour.FalseText = ResStr(12);
      blnCanDividByHour.TrueText = ResStr(13);
      label4.Text = ResStr(14);

      // Callers use ?. because this is set last, after InitializeComponent has already wired the
      // grid events.
      CountDrawAction = new DelayAction(0.5.Sec(), () => BeginInvoke(new Action(DrawCount)));
    }

    public override bool CanUsePrevButton => true;

    public override bool CanUseNextButton => true;

    public override void GoForward()
    {
      OnCtlChange(true);

      // Validation and the result refresh run before navigating, so the next page sees the updated
      // sequence.
      SearchConfig.ValidateProcess();
      Seq.RefreshResult(false);
      NavigateNext();
    }

    protected override void OnNavigatingInner()
    {
    }

    protected override EditorFlow<LearningSeq> Flow
    {
      get
      {
        var flow = new EditorFlow<LearningSeq>(Seq);

        flow.Add(() =>
        {
          lblProcess.Text = SearchConfig.ProcessText();
          btnProcess.Enabled = !Config.IsTestOnly && !Config.IsMachineDiagnosis;
        }
        );
        flow.AddConfigToCtl(() =>
        {
          Seq.RefreshProcessEnds(true, false);

          var keys = new HashSet<string>(SearchConfig.ProcessEndDateKeys);
          var (beginDates, endDates) = SearchConfig.ProcessEndDateKeysToDates();

          // Rows are built in the reverse of Seq.ProcessEnds order, and control-to-config later
          // reads each row's ProcessEnd back through its tag.
          dgvProcess.RefreshRows(
            Seq.ProcessEnds.AsEnumerable().Reverse().ToList(),
            (row, processEnd) =>
            {
              row.Cell(colBegin).Value = processEnd.StartDate.ToYYMMDD_HHMMSS();
              // A default EndDate or Span shows as an empty cell, not as a default date.
              row.Cell(colEnd).Value = StructMixIn.IsDefault(processEnd.EndDate) ? "" : processEnd.EndDate.ToYYMMDD_HHMMSS();
              row.Cell(colSpan).Value = StructMixIn.IsDefault(processEnd.Span) ? "" : processEnd.Span.ToHHMMSS();
              // A row is checked on a date key match, or when its start or end matches with
              // milliseconds dropped, so 10:00:00.500 matches 10:00:00.
              row.Cell(colUse).Value = keys.Contains(processEnd.DateKey) ||
                beginDates.Contains(processEnd.StartDate.WithoutMsec()) ||
                endDates.Contains(processEnd.EndDate.WithoutMsec());
              row.Cell(colUse).AsCheckEx().AllSelectMenuUse = true;
            }
          );

          CountDrawAction?.BeginInvoke();
        }
        );
        flow.AddCtlToConfig(() =>
        {
          var processEndsSelected = dgvProcess.Rows.ToList().Where(x => x.Cell(colUse).Value.Equals(true)).ToList(x => x.TagOrDefault<ProcessEnd>());
          SearchConfig.ProcessEndDateKeys = processEndsSelected.ToList(x => x.DateKey);
        }
        );
        flow.Add(() =>
        {
          // The hour-split option shows only when the selected machine's major type passes
          // IsEnOcean.
          pnlCanDividByHour.Visible = Seq.SelectedMc.MajorType.IsEnOcean();
        });
        flow.Add(blnCanDividByHour, x => x.SearchConfig.CanDividByHour);

        return flow;
      }
    }
    private void DrawCount()
    {
      // GetValue(false) counts a cell with no value as unchecked.
      int count = dgvProcess.Rows.ToList().Count(x => x.Cell(colUse).GetValue(false));
      lblCount.Text = string.Format("{0} / {1}", count, Seq.ProcessEnds.Count);
    }
    private void btnProcess_Click(object sender, EventArgs e)
    {
      if (!SearchConfig.SelectProcessInfo(this, Seq))
      {
        // A cancelled or failed selection leaves the runs and config as they were.
        return;
      }

      Seq.RefreshProcessEnds(true, true);

      OnCtlChange(false);
    }

    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProcessPage), no);

    private void ctl_CtlChange(object sender, EventArgs e)
    {
      // Events raised before Seq is set, such as those during designer setup, are ignored.
      if (Seq == null)
      {
        return;
      }

      OnCtlChange(true);
    }

    private void dgvProcess_CellValueChanged(object sender, DataGridViewCellEventArgs e)
    {
      if (Seq == null)
      {
        return;
      }

      CountDrawAction?.BeginInvoke();
    }
  }
}
