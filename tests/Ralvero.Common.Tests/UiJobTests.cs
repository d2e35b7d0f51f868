using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace Ralvero.Common.Tests
{
    public class UiJobTests
    {
        [Fact]
        public void NumericBoxAcceptsInRangeRefusesTextAndClamps()
        {
            using (var box = new NumericBox { Minimum = 0, Maximum = 100 })
            {
                box.Text = "42";
                Assert.Equal(42m, box.Value);

                box.Text = "abc";
                Assert.Equal(42m, box.Value);
                Assert.Equal("42", box.Text);

                box.Text = "150";
                Assert.Equal(100m, box.Value);
                box.Text = "-5";
                Assert.Equal(0m, box.Value);

                // A box that takes text keeps it, and reports that it holds no number.
                box.CanInputText = true;
                box.Text = "auto";
                Assert.Equal("auto", box.Text);
                Assert.False(box.ValueValid);
                Assert.Equal(-1, box.GetValue(-1));
            }
        }

        [Fact]
        public void MsgBoxReturnsTheButtonClicked()
        {
            MsgBoxButtons? clicked = null;
            var ticks = 0;
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    var form = Application.OpenForms.OfType<Form>().FirstOrDefault(f => f is IMsgBoxForm);
                    // No No button after 5 s: close the box, so the test fails instead of hanging.
                    if (++ticks > 50) form?.Close();
                    var no = form == null ? null : AllControls(form).OfType<Button>().FirstOrDefault(b => b.Tag is MsgBoxButtons t && t == MsgBoxButtons.No);
                    if (no == null) return;
                    timer.Stop();
                    no.PerformClick();
                };
                timer.Start();
                clicked = MsgBox.Show("Save the changes?", "Test", MsgBoxButtons.YesNoCancel);
            }
            Assert.Equal(MsgBoxButtons.No, clicked);
            Assert.True(clicked.Value.IsNotOk());
        }

        private static System.Collections.Generic.IEnumerable<Control> AllControls(Control parent) =>
            parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(AllControls(c)));

        [Fact]
        public void DataGridViewToExcelWritesCellsThatReadBack()
        {
            var file = new FileInfo(Path.Combine(Path.GetTempPath(), "ui-grid-" + Guid.NewGuid().ToString("N") + ".xlsx"));
            try
            {
                using (var dgv = new DataGridViewEx { AllowUserToAddRows = false })
                {
                    dgv.Columns.Add("name", "Name");
                    dgv.Columns.Add("count", "Count");
                    dgv.Rows.Add("Lathe", 12);
                    dgv.Rows.Add("Mill", 7);
                    new DataGridViewToExcel().Write(dgv, file);
                }

                using (var package = new ExcelPackage(file))
                {
                    var sheet = package.Workbook.Worksheets[1];
                    Assert.Equal("Name", sheet.Cells[1, 1].Text);
                    Assert.Equal("Count", sheet.Cells[1, 2].Text);
                    Assert.Equal("Lathe", sheet.Cells[2, 1].Text);
                    Assert.Equal("12", sheet.Cells[2, 2].Text);
                    Assert.Equal("Mill", sheet.Cells[3, 1].Text);
                    Assert.Equal("7", sheet.Cells[3, 2].Text);
                }
            }
            finally
            {
                file.Refresh();
                if (file.Exists) file.Delete();
            }
        }

        [Fact]
        public void NavigationFrameNavigatesForwardAndBack()
        {
            using (var frame = new NavigationFrame())
            {
                var first = new UserControl { Name = "first" };
                var second = new UserControl { Name = "second" };
                var navigated = 0;
                frame.Navigated += (s, e) => navigated++;

                frame.Navigate(first);
                frame.Navigate(second);
                Assert.Same(second, frame.CurrentPage);
                Assert.False(first.Visible);

                Assert.True(frame.GoBack());
                Assert.Same(first, frame.CurrentPage);
                Assert.True(first.Visible);
                Assert.True(second.IsDisposed);
                Assert.False(frame.CanGoBack);
                Assert.Equal(3, navigated);

                // A Navigating handler that cancels keeps the current page.
                frame.Navigating += (s, e) => e.Cancel = true;
                Assert.False(frame.Navigate(new UserControl()));
                Assert.Same(first, frame.CurrentPage);
            }
        }

        [Fact]
        public void ToastWithoutAMessageLoopStaysForItsTime()
        {
            // A console program (FileAssociation) runs no message loop: the toast shows for its time, then closes.
            var watch = System.Diagnostics.Stopwatch.StartNew();
            var thread = new System.Threading.Thread(() => Toast.Show(null, "Extension registration complete.", 800, false));
            thread.SetApartmentState(System.Threading.ApartmentState.STA);
            thread.Start();
            Assert.True(thread.Join(10000), "the toast closes");
            Assert.True(watch.ElapsedMilliseconds >= 800, "shown for " + watch.ElapsedMilliseconds + " ms");
            Assert.True(Toast.Last.IsDisposed);
        }
    }
}
