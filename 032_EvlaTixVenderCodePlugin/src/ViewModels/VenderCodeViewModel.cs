using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.VenderCodePlugin.ViewModels
{
    /// <summary>
    /// This class contains all application data and operations.
    /// </summary>
    internal class VenderCodeViewModel : BindableBase
    {
        List<VenderCodeInfo> _initialVenderCodeInfos;



        /// <summary>
        /// Current VenderCodeManager instance in this view.
        /// </summary>
        public VenderCodeMng VenderCodeMng { get; } = new VenderCodeMng();



        /// <summary>
        /// Initialize.
        /// </summary>
        public void Init()
        {
            var accessibleMcs = new List<MachineInfo>();

            // A failure to load machines is reported by Skin and the list stays empty, so loading
            // still goes on.
            Skin.ExceptionMsg(() =>
            {
                accessibleMcs = Program.Viewer.GetMachineInfos(false).ToList();
            });

            var venderCodeInfos = Program.Viewer.Service.GetVenderCodeInfos();
            VenderCodeMng.Clear();
            // Rows hold clones, so edits never touch the loaded list that IsChanged and Undo
            // compare against.
            VenderCodeMng.AddRange(venderCodeInfos.Select(x => new VenderCodeInfoSetting(x.Clone())));
            VenderCodeMng.Sort(nameof(VenderCodeInfo.VenderCode));
            VenderCodeMng.AccessibleMcs = accessibleMcs;
            VenderCodeMng.Validate();
            // Kept in the same sorted order as the rows, as clones so edits never touch it.
            _initialVenderCodeInfos = Enumerable.Range(0, VenderCodeMng.Count)
                .Select(i => VenderCodeMng[i].Value.Clone()).ToList();
        }



        /// <summary>
        /// Get first validated message.
        /// </summary>
        /// <returns>True with message if not validated. Otherwise false with null.</returns>
        public (bool IsError, string Message) GetValidatedMessage()
        {
            return VenderCodeMng.Validate();
        }


        /// <summary>
        /// Sort values by column name.
        /// </summary>
        /// <param name="propertyName">Column name.</param>
        public void Sort(string propertyName)
        {
            VenderCodeMng.Sort(propertyName);
        }


        /// <summary>
        /// Update all data in server.
        /// </summary>
        public void Update()
        {
            Program.Viewer.Service.UpdateVenderCodeInfos(VenderCodeMng.Values);
        }


        /// <summary>
        /// Add a new available vendor code.
        /// </summary>
        public void Add()
        {
            // New rows carry the logged-in user's id; every other field starts empty.
            var newItem = new VenderCodeInfo { UserId = Program.Viewer.LoginId, };
            VenderCodeMng.Add(new VenderCodeInfoSetting(newItem));
            // Only the duplicate check runs after adding or removing; a full check runs on load
            // and import.
            VenderCodeMng.ValidateOverlappedVenderCodes();
        }


        /// <summary>
        /// Remove a vendor code.
        /// </summary>
        /// <param name="item"></param>
        public void Remove(VenderCodeInfoSetting item)
        {
            VenderCodeMng.Remove(item);
            VenderCodeMng.ValidateOverlappedVenderCodes();
        }


        /// <summary>
        /// This method restore all status data to last time's one.
        /// </summary>
        public void Undo()
        {
            VenderCodeMng.Clear();
            // Clones again so Undo can be repeated and the baseline stays unedited.
            VenderCodeMng.AddRange(_initialVenderCodeInfos.Select(x => new VenderCodeInfoSetting(x.Clone())));
            VenderCodeMng.ValidateOverlappedVenderCodes();
        }


        /// <summary>
        /// Return true if data was changed or not saved. Otherwise, return false.
        /// </summary>
        /// <returns></returns>
        public bool IsChanged()
        {
            // Compares position by position, so a resort of the rows alone counts as a change.
            if (VenderCodeMng.Count != _initialVenderCodeInfos.Count)
            {
                return true;
            }
            else
            {
                for (int i = 0; i < VenderCodeMng.Count; i++)
                {
                    var item = VenderCodeMng[i].Value;
                    var initialItem = _initialVenderCodeInfos[i];
                    if (item.Equals(initialItem).Not())
                        return true;
                }

                return false;
            }
        }


        /// <summary>
        /// Set property value with "Select Form".
        /// </summary>
        /// <param name="owner"></param>
        /// <param name="item"></param>
        /// <param name="type"></param>
        public void SetValueWithSelectForm(
            IWin32Window owner, VenderCodeInfoSetting item, McLocationCategoryType type)
        {
            var selectableItems = VenderCodeMng.GetSelectableItems(item, type);
            var (isOk, value) = GetValueWithSelectForm(
                owner, selectableItems, x => x, item[type]);
            if (isOk)
                item[type] = value;
        }


        public void SetValueWithSelectForm(
            IWin32Window owner, VenderCodeInfoSetting item, string propertyName)
        {
            // Only the category column is edited through this overload; the others go through the
            // category type one.
            if (propertyName == nameof(VenderCodeInfo.McLocationCategoryType))
            {
                var items = new McLocationCategoryType[]
                {
                    McLocationCategoryType.Country,
                    McLocationCategoryType.Company
                };
                var (isOk, value) = GetValueWithSelectForm(
                    owner, items, x => x.Name(), item.McLocationCategoryType);
                if (isOk)
                    item.McLocationCategoryType = value;
            }
            else
            {
                // Raised for any other column name.
                throw new NotSupportedException();
            }
        }

        private (bool IsOk, T Value) GetValueWithSelectForm<T>(
            IWin32Window owner,
            IList<T> itemList, Func<T, string> nameConverter, T initialSelected)
        {
            // An empty list shows no form and counts as cancelled.
            if (itemList.Any())
            {
				var form = new KmSelectForm<T>
				{
					TopMost = true
				};
				form.SetItems(itemList, nameConverter);
                form.SelectedValue = initialSelected;
                var ret = form.ShowDialogAndDispose(owner);

                // Read after dispose; this depends on KmSelectForm keeping SelectedValue once
                // closed. Picking the same value again counts as no change, so the row is not
                // marked edited.
                var value = form.SelectedValue;
                if (ret.IsOk() &&
                    value.Equals(initialSelected).Not())
                {
                    return (true, value);
                }
            }

            return (false, default);
        }


        /// <summary>
        /// Save all data to excel.
        /// </summary>
        /// <param name="owner"></param>
        internal void WriteToExcel(IWin32Window owner)
        {
            var fi = VenderCodeExcel.SelectWriteFile(owner);
            if (fi == null)
                return;

            // Progress is shown while writing; a confirming toast follows when it is done.
            Skin.Progress(ResStr(1), () =>
            {
                VenderCodeExcel.Write(fi, VenderCodeMng.Values);
            });
            Toast.Show(ResStr(2));
        }


        /// <summary>
        /// Read data from excel.
        /// </summary>
        /// <param name="owner"></param>
        /// <returns>True if excel is selected. Otherwise return false.</returns>
        internal bool ReadFromExcel(IWin32Window owner)
        {
            var fi = VenderCodeExcel.SelectReadFile(owner);
            if (fi == null)
                return false;

            try
            {
                // Read before clearing, so a file that fails to read leaves the current rows in
                // place.
                var venderCodeInfos = VenderCodeExcel.Read(fi);
                VenderCodeMng.Clear();
                // Imported rows are not cloned and carry no user id set here; the server baseline
                // stays as it was, so IsChanged and Undo still refer to the server data.
                VenderCodeMng.AddRange(venderCodeInfos.Select(x => new VenderCodeInfoSetting(x)));
                VenderCodeMng.Validate();
                return true;
            }
            catch (System.IO.IOException)
            {
                // An IO failure, such as the file being open elsewhere, becomes a message the user
                // can read; other exceptions pass through as they are.
                throw new Exception(ResStr(3));
            }
        }


        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(VenderCodeViewModel), no);
    }
}
