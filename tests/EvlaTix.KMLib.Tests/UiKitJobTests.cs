using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class UiKitJobTests
    {
        private static IEnumerable<Control> AllControls(Control parent) =>
            parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(AllControls(c)));

        /// <summary>Shows the form modally; once it is up, act picks in it (as the user would)</summary>
        private static DialogResult ShowAndAct(Form form, Action<Form> act)
        {
            var ticks = 0;
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    // Not up after 5 s: close it, so the test fails instead of hanging.
                    if (++ticks > 50) { timer.Stop(); form.Close(); return; }
                    if (!form.Visible) return;
                    timer.Stop();
                    act(form);
                };
                timer.Start();
                return form.ShowDialog();
            }
        }

        private static void ClickButton(Form form, MsgBoxButtons which) =>
            AllControls(form).OfType<Button>().First(b => b.Tag is MsgBoxButtons t && t == which).PerformClick();

        [Fact]
        public void KmSelectFormReturnsThePickedItemAndNullOnCancel()
        {
            var ran = "";
            var items = new List<KmSelectFormItem<Action>>
            {
                new KmSelectFormItem<Action>("Time chart", () => ran = "chart"),
                new KmSelectFormItem<Action>("Andon", () => ran = "andon"),
            };

            var form = new KmSelectForm<Action>();
            form.SetItems(items);
            var result = ShowAndAct(form, f =>
            {
                AllControls(f).OfType<ListBox>().First().SelectedIndex = 1;
                ClickButton(f, MsgBoxButtons.OK);
            });
            form.Dispose();
            Assert.Equal(DialogResult.OK, result);
            // The value stays readable after the form is disposed, as the callers read it.
            form.SelectedValue?.Invoke();
            Assert.Equal("andon", ran);

            var cancelled = new KmSelectForm<Action>();
            cancelled.SetItems(items);
            result = ShowAndAct(cancelled, f =>
            {
                AllControls(f).OfType<ListBox>().First().SelectedIndex = 0;
                ClickButton(f, MsgBoxButtons.Cancel);
            });
            cancelled.Dispose();
            Assert.Equal(DialogResult.Cancel, result);
            Assert.Null(cancelled.SelectedValue);
        }

        [Fact]
        public void KmDataGridViewSortsEmptyLastAndBreaksTiesBySubSortColumn()
        {
            using (var form = new Form())
            using (var dgv = new KmDataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false })
            {
                form.Controls.Add(dgv);
                var colGroup = dgv.Columns[dgv.Columns.Add("group", "Group")];
                var colName = dgv.Columns[dgv.Columns.Add("name", "Name")];
                dgv.Rows.Add(2, "x");
                dgv.Rows.Add(null, "y");
                dgv.Rows.Add(1, "b");
                dgv.Rows.Add(1, "a");
                dgv.SortOption.ValueEmptyIsLast = true;
                dgv.SortOption.SubSortColumns.Add(colName);
                form.Show();

                string Order() => string.Join(",", dgv.Rows.Cast<DataGridViewRow>().Select(r => r.Cells[colName.Index].Value));

                dgv.Sort(colGroup, System.ComponentModel.ListSortDirection.Ascending);
                Assert.Equal("a,b,x,y", Order());
                // Descending: the empty group still comes last.
                dgv.Sort(colGroup, System.ComponentModel.ListSortDirection.Descending);
                Assert.Equal("y", Order().Split(',').Last());
                Assert.Equal("x", Order().Split(',').First());
            }
        }

        private class TestScreen : MdiChildFormBase
        {
            public override string MenuId => "Test";
            public Panel Config => pnlConfig;
            public Panel Main => pnlMain;
        }

        [Fact]
        public void MdiChildFormsConfigListFillsTheRoomBetweenTheTitleAndTheToolRow()
        {
            using (var screen = new TestScreen { ConfigTitle = "Condition", Width = 800, Height = 500 })
            {
                var list = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
                screen.Config.Controls.Add(list);
                screen.Show();
                var title = screen.Config.Controls.Find("lblConfigTitle", false).Single();
                var tool = screen.Config.Controls.Find("pnlConfigTool", false).Single();
                Assert.Equal(title.Bottom, list.Top);
                Assert.Equal(tool.Top, list.Bottom);
                screen.Close();
            }
        }

        [Fact]
        public void MdiChildFormShowsAndHidesItsConfigPanelAndKeepsItsWidth()
        {
            var values = new AppValuesConfig();
            using (var screen = new TestScreen { ConfigTitle = "Condition", Width = 800, Height = 500, AppValuesFunc = () => values })
            {
                screen.Show();
                Assert.True(screen.Config.Visible);
                Assert.True(screen.Main.Left >= screen.Config.Right);

                screen.ConfigPanelVisible = false;
                Assert.False(screen.Config.Visible);
                Assert.Equal(0, screen.Main.Left);

                screen.ConfigPanelVisible = true;
                screen.ConfigPanelWidth = 320;
                Assert.True(screen.Config.Visible);
                Assert.True(screen.Main.Left >= 320);
                screen.Close();
            }
            // The next time the screen opens, the config panel has the width it had.
            using (var screen = new TestScreen { AppValuesFunc = () => values })
            {
                screen.Show();
                Assert.Equal(320, screen.ConfigPanelWidth);
                screen.Close();
            }
        }
    }
}
