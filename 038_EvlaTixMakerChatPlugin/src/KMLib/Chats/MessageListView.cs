using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Chats
{
    /// <summary>
    /// The messages of a chat thread (WPF, hosted in the chat form's ElementHost): each message as a balloon with
    /// its writer, date, text and attachment names, the thread creator's on the left and the partner's on the right.
    /// </summary>
    public class MessageListView : UserControl
    {
        readonly StackPanel _panel = new StackPanel();
        readonly ScrollViewer _scroll;

        public MessageListView()
        {
            _scroll = new ScrollViewer { Content = _panel, VerticalScrollBarVisibility = ScrollBarVisibility.Auto };
            Content = _scroll;
        }

        public void Draw(IEnumerable<ChatMessage> messages, ChatThread thread)
        {
            _panel.Children.Clear();
            foreach (var message in messages)
            {
                var mine = thread.IsCreater(message.CreaterId);
                var text = new StackPanel();
                text.Children.Add(new TextBlock { Text = $"{message.CreaterName} ({message.CreaterCompany})  {message.CreateDate.LocalDateTime:yyyy/MM/dd HH:mm}", Foreground = Brushes.Gray });
                text.Children.Add(new TextBlock { Text = message.Text, TextWrapping = TextWrapping.Wrap });
                foreach (var (name, _) in message.GetAttachments())
                    text.Children.Add(new TextBlock { Text = "📎 " + name, Foreground = Brushes.RoyalBlue });
                _panel.Children.Add(new Border
                {
                    Child = text,
                    Background = mine ? Brushes.WhiteSmoke : Brushes.LightCyan,
                    CornerRadius = new CornerRadius(6),
                    Padding = new Thickness(8),
                    Margin = new Thickness(mine ? 4 : 60, 4, mine ? 60 : 4, 4),
                    HorizontalAlignment = mine ? HorizontalAlignment.Left : HorizontalAlignment.Right,
                });
            }
            _scroll.ScrollToEnd();
        }
    }
}
