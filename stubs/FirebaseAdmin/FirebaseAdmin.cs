// Stand-in for the Firebase Admin SDK, which no registry here serves. This machine has no network,
// so nothing goes to Firebase Cloud Messaging: FirebaseMessaging records each message it is given
// and answers with a message id of its own, the way Firebase answers a send it accepted.
// Only the members that the push provider (032_PrirobexProvider) calls.
using System.Collections.Concurrent;
using Google.Apis.Auth.OAuth2;

namespace FirebaseAdmin
{
    public sealed class AppOptions
    {
        public GoogleCredential Credential { get; set; }
        public string ProjectId { get; set; }
    }

    public sealed class FirebaseApp
    {
        private static readonly object _lock = new object();

        private FirebaseApp(AppOptions options)
        {
            Options = options;
        }

        public AppOptions Options { get; }

        public static FirebaseApp DefaultInstance { get; private set; }

        /// <summary>Creates the default app; a second default app is refused, as the real SDK refuses it.</summary>
        public static FirebaseApp Create(AppOptions options)
        {
            lock (_lock)
            {
                if (DefaultInstance != null)
                    throw new ArgumentException("The default FirebaseApp already exists.");
                if (options?.Credential == null)
                    throw new ArgumentNullException(nameof(options), "A credential is required.");
                DefaultInstance = new FirebaseApp(options);
                return DefaultInstance;
            }
        }
    }

    public class FirebaseException : Exception
    {
        public FirebaseException(string message) : base(message)
        {
        }
    }
}

namespace FirebaseAdmin.Messaging
{
    public sealed class Notification
    {
        public string Title { get; set; }
        public string Body { get; set; }
    }

    public sealed class AndroidNotification
    {
        public string ChannelId { get; set; }
        public string Sound { get; set; }
    }

    public enum Priority
    {
        Normal,
        High,
    }

    public sealed class AndroidConfig
    {
        public Priority? Priority { get; set; }
        public AndroidNotification Notification { get; set; }
    }

    public sealed class Message
    {
        public string Token { get; set; }
        public Notification Notification { get; set; }
        public IReadOnlyDictionary<string, string> Data { get; set; }
        public AndroidConfig Android { get; set; }
    }

    public sealed class FirebaseMessagingException : FirebaseException
    {
        public FirebaseMessagingException(string message) : base(message)
        {
        }
    }

    public sealed class FirebaseMessaging
    {
        private static FirebaseMessaging _default;
        private readonly ConcurrentQueue<Message> _sent = new ConcurrentQueue<Message>();
        private int _count;

        private FirebaseMessaging(FirebaseApp app)
        {
            App = app;
        }

        public FirebaseApp App { get; }

        /// <summary>The messaging of the default app; null while no default app exists.</summary>
        public static FirebaseMessaging DefaultInstance
        {
            get
            {
                var app = FirebaseApp.DefaultInstance;
                if (app == null) return null;
                if (_default == null || _default.App != app) _default = new FirebaseMessaging(app);
                return _default;
            }
        }

        /// <summary>The messages accepted so far, oldest first.</summary>
        public IReadOnlyCollection<Message> SentMessages => _sent.ToArray();

        public Task<string> SendAsync(Message message, CancellationToken cancellationToken = default)
        {
            if (message == null) throw new ArgumentNullException(nameof(message));
            if (string.IsNullOrEmpty(message.Token))
                throw new FirebaseMessagingException("Exactly one of token, topic or condition is required.");
            _sent.Enqueue(message);
            var n = Interlocked.Increment(ref _count);
            var project = App.Options.ProjectId ?? "local";
            return Task.FromResult($"projects/{project}/messages/{n}");
        }
    }
}
