using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// Picks the part numbers to search for: the given list's part numbers (each once, with its part
    /// name), those searched now checked; OK takes 1 to SelectedCount of them (GetSearchPartsNums).
    /// </summary>
    public class PartsNumAddForm : KmDialogBase
    {
        readonly KmCheckedListBox list = new KmCheckedListBox { Dock = DockStyle.Fill, Name = "lstPartsNums" };

        /// <summary>How many part numbers may be chosen</summary>
        public int SelectedCount { get; set; } = int.MaxValue;
        List<PartsNums> partsNumsGiven = new List<PartsNums>();
        /// <summary>The period searched, shown in the title</summary>
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }

        public PartsNumAddForm()
        {
            Width = 420;
            Height = 520;
            pnlMain.Controls.Add(list);
            AddOkCancel(pnlMenu, () => list.SelectedItems<string>().Count >= 1 && list.SelectedItems<string>().Count <= SelectedCount);
        }

        public void Init(List<PartsNums> partsNums, List<string> searchPartsNums)
        {
            Text = $"{BeginDate:d} - {EndDate:d}";
            list.IsSingleSelect = SelectedCount == 1;
            partsNumsGiven = partsNums ?? new List<PartsNums>();
            var nums = partsNumsGiven.GroupBy(x => x.PartsNum).ToList();
            list.SetItems(nums.Select(x => x.Key), x => $"{x}  {nums.First(g => g.Key == x).First().PartsName}".TrimEnd());
            list.SelectItems(searchPartsNums ?? new List<string>());
        }

        public List<string> GetSearchPartsNums() => list.SelectedItems<string>();
        /// <summary>The given part numbers whose number is chosen</summary>
        public List<PartsNums> GetSearchPartsNumsObjs() => partsNumsGiven.Where(x => GetSearchPartsNums().Contains(x.PartsNum)).ToList();
    }
}
