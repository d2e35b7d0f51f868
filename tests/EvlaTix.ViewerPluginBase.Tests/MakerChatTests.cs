using System;
using System.IO;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.MakerChatPlugin;
using GalleVio;
using GalleVio.Chats;
using GalleVio.ServiceArgses;
using Moq;
using Ralvero.Common;
using Ralvero.Valvario.KMC;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The maker chat (part 038) against the stand-in server started here on 127.0.0.1</summary>
    [Collection("Viewer")]
    public class MakerChatTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        WebService Service => Server.Service;
        string DataDir => Server.DataDir;

        public MakerChatTests()
        {
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Service);
            viewer.Setup(x => x.ServerInfo).Returns(() => Service.ServerInfo);
            KMVL.Program.Viewer = viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Server.Dispose();
        }

        [Fact]
        public void The_plugin_loads_though_its_message_list_is_wpf_and_its_menu_item_is_named_for_the_users_side()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.MakerChatPlugin.dll"), Path.Combine(dir, "EvlaTix.MakerChatPlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");

            var item = Assert.Single(Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins)).GetMenuItems());
            Assert.Equal(ViewerPlugin.MenuId, item.MenuId);
            // admin's company is no machine maker (settings.ini's MachineMakers)
            Assert.Equal("Chat with makers", item.Text);
            mng.Term();
        }

        /// <summary>
        /// The chat form holds the message list in an ElementHost, which Mono cannot load, so ChatSeq (which makes the
        /// form) does not run here: its calls to the server are made as ChatSeq.AddMessage and RefreshMessages make them.
        /// </summary>
        [Fact]
        public void A_message_moving_its_thread_on_with_an_attachment_is_stored_and_a_change_the_rules_refuse_is_refused()
        {
            var threads = Service.GetChatThreads();
            // thread-3 is between visitor and operator
            Assert.Equal(new[] { "thread-1", "thread-2" }, threads.Select(x => x.Id));
            var thread = threads[0];
            Assert.Equal("MC-1 Vertical center", thread.McInfo.Name);
            // admin is the partner: they may send the quotation or approve or cancel, not order
            Assert.Equal(new[] { (int)ChatThreadState.Estimated, (int)ChatThreadState.Cancel, (int)ChatThreadState.Approval },
                Enum.GetValues(typeof(ChatThreadState)).Cast<ChatThreadState>().Distinct().Where(x => thread.CanChangeState(x, Service.OperationUserName)).Select(x => (int)x).ToArray());

            var args = new AddChatMessageArgs { ThreadId = thread.Id, Text = "Quotation attached", State = ChatThreadState.Estimated, CreaterName = "Admin" };
            args.Attachments.Add(("quote.txt", new byte[] { 1, 2, 3 }));
            Service.AddChatMessage(args);

            Assert.Equal(ChatThreadState.Estimated, Service.GetChatThreads().Single(x => x.Id == thread.Id).State);
            var result = Service.GetChatMessages(thread.Id);
            Assert.True(result.IsAddable);
            var message = result.Messageses.Last();
            Assert.Equal(("Quotation attached", "admin", "quote.txt"), (message.Text, message.CreaterId, message.GetAttachments().Single().Name));
            Assert.Equal(new byte[] { 1, 2, 3 }, File.ReadAllBytes(Path.Combine(DataDir, "chat_attachments", message.GetAttachments().Single().Id)));
            Assert.Equal("The spindle of MC-1 makes a noise.\nPlease send a quotation for its repair.", result.Messageses.First().Text);

            // ordering is the creator's
            Assert.ThrowsAny<Exception>(() => Service.AddChatMessage(new AddChatMessageArgs { ThreadId = thread.Id, Text = "Order", State = ChatThreadState.Ordered }));
        }
    }
}
