using System;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace Ralvero.Valvario.KMC.Tests
{
    public partial class WebServiceTests
    {
        /// <summary>
        /// The viewer calls the server from its window's thread, which waits for each answer without running its
        /// messages: login, the administrator level set and reset after the stand-in has closed the idle
        /// connection (after 15 s), and the logout all come back.
        /// </summary>
        [Fact]
        public void The_window_threads_calls_come_back_also_after_the_server_closed_the_idle_connection()
        {
            Exception error = null;
            var thread = new Thread(() =>
            {
                try
                {
                    using (var form = new Form())
                    {
                        form.CreateControl();
                        SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());
                        using (var ws = LoginAsAdmin())
                        {
                            ws.SetAccessLevel(new GalleVio.AccessLevelSetInfo { Level = 3, AdminPassword = "admin123" });
                            Thread.Sleep(TimeSpan.FromSeconds(16));
                            ws.SetAccessLevel(new GalleVio.AccessLevelSetInfo { Level = 2 });
                        }
                    }
                }
                catch (Exception ex)
                {
                    error = ex;
                }
            });
            thread.SetApartmentState(ApartmentState.STA);
            thread.IsBackground = true;
            thread.Start();
            Assert.True(thread.Join(TimeSpan.FromSeconds(60)), "a server call of the window's thread did not come back");
            Assert.Null(error);
        }
    }
}
