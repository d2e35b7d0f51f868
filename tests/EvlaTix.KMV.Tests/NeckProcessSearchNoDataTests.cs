using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.Forms;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The neck process search over a period without the part number's process ends shows its «no data» message</summary>
    public class NeckProcessSearchNoDataTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public NeckProcessSearchNoDataTests(ServerFixture fx)
        {
            Fx = fx;
        }

        /// <summary>The open forms of type T; read again when the progress window's thread changed the list meanwhile</summary>
        static List<T> Open<T>()
        {
            while (true)
                try { return Application.OpenForms.OfType<T>().ToList(); }
                catch (InvalidOperationException) { }
        }

        static string Texts(Control c) => c.Text + " " + string.Join(" ", c.Controls.Cast<Control>().Select(Texts));

        [Fact]
        public void A_period_without_the_part_numbers_processes_gives_the_no_data_message()
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            Program.MenuNeckProcessConfig.TargetPartsNo = "P-10";
            Program.MenuNeckProcessConfig.BeginDate = new DateTime(2020, 1, 1);
            Program.MenuNeckProcessConfig.EndDate = new DateTime(2020, 1, 31);
            string message = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var box = Application.OpenForms.OfType<Form>().FirstOrDefault(x => x is Ralvero.Common.UI.IMsgBoxForm && x.Visible);
                if (box == null) return;
                message = Texts(box);
                box.Close();
            };
            timer.Start();
            try
            {
                new MenuForm().GetMenuItems().Single(x => x.MenuId == NeckProcessSearchForm.GetMenuId()).Action();
                var form = Open<NeckProcessSearchForm>().Last();
                var wait = DateTime.Now.AddSeconds(20);
                while (!form.Enabled && DateTime.Now < wait) Application.DoEvents();
                ((Button)form.Controls.Find("btnRefleshGraph", true).Single()).PerformClick();
                var end = DateTime.Now.AddSeconds(20);
                while (message == null && DateTime.Now < end) Application.DoEvents();
            }
            finally
            {
                timer.Stop();
            }
            Assert.Contains(Program.ResStr.Get(nameof(NeckProcessSearchForm), 1), message);
            Open<NeckProcessSearchForm>().ForEach(x => x.Close());
        }
    }
}
