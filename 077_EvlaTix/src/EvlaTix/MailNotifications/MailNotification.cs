/*
 * Each call to Show creates a new SettingForm and adds it as a child form of the viewer.
 */
namespace EvlaTix.MailNotifications
{
    public class MailNotification
    {
        public static void Show()
        {
            ViewerPluginBase.Program.Viewer.AddChildForm(new SettingForm());
        }
    }
}
