using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// The viewer's pop-up menu: a column of large buttons, one per entry, shown as a drop-down
    /// (at the cursor, or under a button with ShowLower). Clicking an entry closes the menu and
    /// runs the entry. The entries come from KmSelectFormItem actions, from a ContextMenuStrip's
    /// or a list of menu items, or from existing buttons (which keep their own Click).
    /// </summary>
    public class KmContextMenu : Form
    {
        private const int ItemHeight = 40;
        private readonly List<KmButton> _buttons = new List<KmButton>();

        private KmContextMenu()
        {
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            BackColor = Gui.BackColor;
            Width = 250;
            Padding = new Padding(1);
        }

        public KmContextMenu(IEnumerable<KmSelectFormItem<Action>> items) : this()
        {
            foreach (var item in items) AddItem(item.Name, item.Image, true, item.Value);
        }

        public KmContextMenu(ContextMenuStrip menu) : this(menu.Items.OfType<ToolStripMenuItem>().Where(x => x.Available))
        {
        }

        public KmContextMenu(IEnumerable<ToolStripMenuItem> items) : this()
        {
            foreach (var item in items) AddItem(item.Text, item.Image, item.Enabled, item.PerformClick);
        }

        /// <summary>Entries that click the given buttons; with copyEnabled an entry is enabled only while its button is</summary>
        public KmContextMenu(IEnumerable<KmButton> buttons, bool copyEnabled) : this()
        {
            // The buttons may be hidden (the menu stands in for them), so their Click is raised directly.
            foreach (var button in buttons)
                AddItem(button.Text, button.Image, !copyEnabled || button.Enabled, button.RaiseClick);
        }

        /// <summary>The entries' buttons, top to bottom</summary>
        public IReadOnlyList<KmButton> Buttons => _buttons;

        private void AddItem(string text, Image image, bool enabled, Action action)
        {
            var button = new KmButton
            {
                Text = text,
                Image = image,
                Enabled = enabled,
                Dock = DockStyle.Top,
                Height = ItemHeight,
                TextAlign = ContentAlignment.MiddleLeft,
                ImageAlign = ContentAlignment.MiddleLeft,
                TextImageRelation = TextImageRelation.ImageBeforeText,
                FlatStyle = FlatStyle.Flat,
            };
            button.FlatAppearance.BorderSize = 0;
            button.Click += (s, e) =>
            {
                Close();
                action?.Invoke();
            };
            _buttons.Add(button);
            Controls.Add(button);
            button.BringToFront();
            Height = _buttons.Count * ItemHeight + Padding.Vertical;
            Gui.Init(button);
        }

        public void SetMenuWidth(int width) => Width = width;

        /// <summary>Shows the menu at the cursor</summary>
        public void ShowDropDown() => FormMixIn.ShowDropDown(this);

        /// <summary>Shows the menu at the cursor (atCursor) or in the middle of the active window</summary>
        public void ShowDropDown(bool atCursor)
        {
            var owner = Form.ActiveForm;
            if (atCursor || owner == null)
            {
                ShowDropDown();
                return;
            }
            FormMixIn.ShowDropDown(this, owner, (owner.ClientSize.Width - Width) / 2, (owner.ClientSize.Height - Height) / 2);
        }

        /// <summary>Shows the menu under the control (a menu button)</summary>
        public void ShowLower(Control control) => this.ShowDropDownLower(control);
    }
}
