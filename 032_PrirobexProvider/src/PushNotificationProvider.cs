using FirebaseAdmin.Messaging;
using Prirobex.Core.Interface;

namespace Prirobex.Provider
{
    /// <summary>
    /// Sends one message through Firebase Cloud Messaging (the app Startup creates): a notification
    /// when it has a title or body, data alone for the heartbeat, at high priority on the channel named.
    /// </summary>
    public class PushNotificationProvider : INotificationSend
    {
        public Task<string> SendAsync(string deviceToken, string title, string body, IReadOnlyDictionary<string, string> data, string channelId)
        {
            var message = new Message
            {
                Token = deviceToken,
                Data = data,
                Notification = title == null && body == null ? null : new Notification { Title = title, Body = body },
                Android = new AndroidConfig
                {
                    Priority = Priority.High,
                    Notification = string.IsNullOrEmpty(channelId) ? null : new AndroidNotification { ChannelId = channelId },
                },
            };
            return FirebaseMessaging.DefaultInstance.SendAsync(message);
        }
    }
}
