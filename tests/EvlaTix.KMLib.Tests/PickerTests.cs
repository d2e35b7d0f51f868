using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class PickerTests
    {
        private static IEnumerable<Control> AllControls(Control parent) =>
            parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(AllControls(c)));

        private static IEnumerable<TreeNode> Nodes(TreeNodeCollection nodes) =>
            nodes.Cast<TreeNode>().SelectMany(n => new[] { n }.Concat(Nodes(n.Nodes)));

        /// <summary>Once a picker of type TForm is up, act works in it as the user would</summary>
        private static T WhilePickerUp<TForm, T>(Action<TForm> act, Func<T> pick) where TForm : Form
        {
            var ticks = 0;
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    var form = Application.OpenForms.OfType<TForm>().FirstOrDefault(x => x.Visible);
                    if (form == null) { if (++ticks > 50) timer.Stop(); return; }
                    timer.Stop();
                    act(form);
                };
                timer.Start();
                return pick();
            }
        }

        private static void Click(Form form, string text) => AllControls(form).OfType<Button>().First(b => b.Text == text).PerformClick();

        [Fact]
        public void The_machine_picker_returns_the_preselected_and_the_newly_checked_machines_and_nothing_on_cancel()
        {
            var mcs = new List<MachineInfo>
            {
                new MachineInfo { McId = "mc-1", Name = "MC-1", Company = "ACME", Factory = "F1" },
                new MachineInfo { McId = "mc-2", Name = "MC-2", Company = "ACME", Factory = "F1" },
                new MachineInfo { McId = "mc-3", Name = "MC-3", Company = "ACME", Factory = "F2" },
            };
            var picked = WhilePickerUp<McSelectForm, List<MachineInfo>>(form =>
            {
                var tree = AllControls(form).OfType<TreeView>().Single();
                Nodes(tree.Nodes).Single(n => n.Text == "MC-3").Checked = true;
                Click(form, "OK");
            }, () => mcs.SelectItems(null, new List<MachineInfo> { mcs[0] }));
            Assert.Equal(new[] { "mc-1", "mc-3" }, picked.Select(x => x.McId));

            var none = WhilePickerUp<McSelectForm, MachineInfo>(form => Click(form, "Cancel"), () => mcs.SelectItem(null, mcs[1]));
            Assert.Null(none);
        }

        [Fact]
        public void The_list_editor_returns_the_typed_values_read_as_numbers_without_repeats()
        {
            var picked = WhilePickerUp<ItemsInputForm, List<int>>(form =>
            {
                form.TextBox.Text = "12\r\n3\r\n12\r\n";
                Click(form, "OK");
            }, () => AnyClass.SelectItems(null, "Tool no.", new List<int> { 5 }));
            Assert.Equal(new[] { 3, 12 }, picked);
        }
    }
}
