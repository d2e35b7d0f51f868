using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.ManageSpareParts;
using EvlaTix.ManageSpareParts.Forms;
using GalleVio;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The consumables and spare parts (part 049) against the stand-in server: the parts of expendable_parts.tsv owned by
    /// the owners of Sample Works' machines (sp-001 and sp-002 admin's, sp-003 operator's), stocked in and out by admin.
    /// </summary>
    [Collection("Viewer")]
    public class ManageSparePartsTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Opened = new List<Form>();

        public ManageSparePartsTests()
        {
            var (mcs, mcIds) = Server.Service.GetAllMcInfosAndFullAccessMcIds();
            Server.Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            Server.Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Opened.Add);
            ManageSpareParts.ViewerPlugin.Config.SelectedMcIds.Clear();
        }

        public void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            Server.Dispose();
        }

        /// <summary>The sequence the menu item opens, searched</summary>
        ManageSparePartsSeq Searched()
        {
            var seq = new ManageSparePartsSeq();
            seq.ShowForm();
            seq.Search();
            return seq;
        }

        /// <summary>Runs act while a timer answers the stock dialog (count typed, OK) and the messages (their first button)</summary>
        static List<string> Answering(Action act, int count, bool stops = false)
        {
            var texts = new List<string>();
            using (var timer = new System.Windows.Forms.Timer { Interval = 200 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal).ToList())
                    {
                        if (form is IMsgBoxForm box)
                        {
                            texts.Add(string.Join("|", All(form).OfType<Label>().Select(x => x.Text).Where(x => x != "")));
                            box.ClickFirstButton();
                        }
                        else if (form is StoringOrRetrievingForm && !texts.Contains("typed"))
                        {
                            texts.Add("typed");
                            All(form).OfType<NumericBox>().Single().Text = count.ToString();
                            var ok = (Button)form.Controls.Find("btnOk", true).Single();
                            // a check that stops is clicked in the tick: its message is taken as the viewer's handler would
                            // and the dialog, left open, is cancelled; else after it, so that the timer answers the confirmation
                            if (!stops) form.BeginInvoke((Action)ok.PerformClick);
                            else try { ok.PerformClick(); } catch (Exception ex) { texts.Add(ex.Message); form.Close(); }
                        }
                    }
                };
                timer.Start();
                act();
            }
            return texts;
        }

        static IEnumerable<Control> All(Control parent) => parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));

        [Fact]
        public void The_menu_item_opens_the_screen_with_the_parts_of_the_machines_owners()
        {
            var item = new ManageSpareParts.ViewerPlugin().GetMenuItems().Single();
            item.Action();
            Assert.Equal("ManageSparePartsForm", Opened.Single().GetType().Name);
            var seq = Searched();
            Assert.Equal(new[] { "sp-001", "sp-002", "sp-003" }, seq.SearchedInfos.Keys.OrderBy(x => x));
            var rows = seq.TableRows.ToDictionary(x => x.Id);
            Assert.Equal("MC-1 Vertical center,MC-2 Horizontal center", rows["sp-001"].TargetMcNames);
            // operator's part can be looked at, not stocked in by admin
            Assert.Equal(16, rows["sp-003"].StoringImg.Width);
        }

        [Fact]
        public void Stock_in_and_out_is_saved_and_read_back()
        {
            var seq = Searched();
            Answering(() => Assert.True(seq.DoStoringOrRetrieving("sp-001", true)), 3);
            Answering(() => Assert.True(seq.DoStoringOrRetrieving("sp-001", false)), 5);
            Assert.Equal(10, Searched().SearchedInfos["sp-001"].Stock);
        }

        [Fact]
        public void Retrieving_more_than_the_stock_gives_its_message_and_books_nothing()
        {
            var seq = Searched();
            var texts = Answering(() => Assert.False(seq.DoStoringOrRetrieving("sp-001", false)), 20, true);
            Assert.Contains("20 pieces cannot be retrieved: enter a number within 1 to 12.", texts);
            Assert.Equal(12, Searched().SearchedInfos["sp-001"].Stock);
        }

        [Fact]
        public void The_spec_PDF_is_downloaded_and_opened()
        {
            var seq = Searched();
            new EditablePartsSpecPdfSeq().Open(seq.SearchedInfos["sp-001"], () => { });
            var file = Path.Combine(Server.DataDir, "ManageSpareParts", "spindle_belt.pdf");
            for (var i = 0; i < 100 && !(File.Exists(file) && new FileInfo(file).Length > 0); i++) { Application.DoEvents(); Thread.Sleep(100); }
            Assert.Equal(File.ReadAllBytes(Path.Combine(Server.DataDir, "expendable_spec_spec-001.pdf")), File.ReadAllBytes(file));
        }
    }
}
