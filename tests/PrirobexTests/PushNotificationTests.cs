/*
 * Tests the two push routes. SendNotification looks up a device's token and sound, then sends one
 * alert. PushMobileStatus sends a data-only heartbeat to each device in a posted roster.
 * Assertions read the messages recorded by the default FirebaseMessaging instance, picking them by
 * token. They also read the route's daily log file in the app's base directory.
 */
using System.Net;
using System.Net.Http.Json;
using System.Text.Json;
using FirebaseAdmin.Messaging;
using Xunit;

namespace PrirobexTests
{
    /// <summary>
    /// The push routes the message service posts to: SendNotification (one alert to a device, its token and
    /// sound from sp_GetAppDeviceToken) and PushMobileStatus (the heartbeat roster). Firebase is the stand-in,
    /// which records what would be sent.
    /// </summary>
    [Collection("Api")]
    public class PushNotificationTests
    {
        /// <summary>
        /// Shared fixture, so the recorded messages and log file accumulate across tests.
        /// </summary>
        private readonly ApiFixture _api;

        public PushNotificationTests(ApiFixture api)
        {
            _api = api;
        }

        /// <summary>
        /// The recorded list belongs to a static instance that lasts the whole process. That is why
        /// each assertion selects by a token used by only one test.
        /// </summary>
        private static IReadOnlyCollection<Message> Sent => FirebaseMessaging.DefaultInstance.SentMessages;

        /// <summary>
        /// The log file name carries today's date as MM-dd-yyyy.
        /// </summary>
        private static string TodaysLog() =>
            File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "PushSendLog_" + DateTime.Now.ToString("MM-dd-yyyy") + ".txt"));

        /// <summary>
        /// This is the request body with the property names the route binds. Header and message can
        /// be overridden to provoke the validation answers.
        /// </summary>
        private static object Alert(int device, string header = "Jackpot", string message = "Machine 12 - 500") => new
        {
            serviceDeviceID = device, rgb = "-65536", header, message, mobileAppmessage_Id = 77, appEventType = 1,
            FRImageID = "0", ImageRequiredtoCloseCall = false, ImageAvailable = false,
        };

        [Fact]
        public async Task SendNotification_PushesTheAlertToTheDevicesTokenOnItsSoundChannel()
        {
            // The token is unique to this test, so the recorded message can be found by it alone.
            var device = _api.Insert("INSERT INTO ServiceDevices (DeviceName, AppDeviceToken, AppDeviceType) VALUES ('push-phone', 'token-send-1', 1)");
            // The sound file name is stored per device alongside its app data.
            _api.Insert("INSERT INTO ServiceDAppDatas (ServiceDevice_ID, SoundFileName) VALUES (@d, 'notifyand3')", ("@d", device));

            var response = await _api.Client.PostAsJsonAsync("/api/PushNotification/SendNotification", Alert(device));

            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            var sent = Assert.Single(Sent, m => m.Token == "token-send-1");
            Assert.Equal("Jackpot", sent.Notification.Title);
            Assert.Equal("Machine 12 - 500", sent.Notification.Body);
            // The device's sound file name becomes the Android notification channel ID.
            Assert.Equal("notifyand3", sent.Android.Notification.ChannelId);
            // Data payload values are strings, so the integer ID 77 arrives as "77".
            Assert.Equal("77", sent.Data["mobileAppmessage_Id"]);
            Assert.Equal("-65536", sent.Data["rgb"]);
            // The log holds the request serialized with PascalCase names.
            Assert.Contains($"\"ServiceDeviceID\":{device},", TodaysLog());
        }

        [Fact]
        public async Task SendNotification_RejectsWhatTheDiagnosticsName()
        {
            var noToken = _api.Insert("INSERT INTO ServiceDevices (DeviceName) VALUES ('never-registered')");

            // An empty JSON object fails the first check, on the title.
            var probe = await _api.Client.PostAsync("/api/PushNotification/SendNotification", new StringContent("{}", System.Text.Encoding.UTF8, "application/json"));
            // A title with an empty message fails the message check.
            var noMessage = await _api.Client.PostAsJsonAsync("/api/PushNotification/SendNotification", Alert(noToken, message: ""));
            // Title and message are both valid, but the device has no token, so the token lookup
            // fails.
            var unregistered = await _api.Client.PostAsJsonAsync("/api/PushNotification/SendNotification", Alert(noToken));

            Assert.Equal(HttpStatusCode.NotFound, probe.StatusCode);
            Assert.Contains("message title is required", await probe.Content.ReadAsStringAsync());
            Assert.Equal(HttpStatusCode.NotFound, noMessage.StatusCode);
            Assert.Contains("message is required", await noMessage.Content.ReadAsStringAsync());
            Assert.Equal(HttpStatusCode.NotFound, unregistered.StatusCode);
            Assert.Contains("device token is not found", await unregistered.Content.ReadAsStringAsync());
        }

        [Fact]
        public async Task PushMobileStatus_SendsTheHeartbeatToEveryDeviceOfTheRoster()
        {
            // The roster names each device and its token directly; these devices are not seeded in
            // the database.
            var roster = "[ {\"serviceDeviceID\": 41,\"appDeviceToken\": \"token-hb-41\"},{\"serviceDeviceID\": 42,\"appDeviceToken\": \"token-hb-42\"} ]";

            var response = await _api.Client.PostAsync("/api/PushNotification/PushMobileStatus", new StringContent(roster, System.Text.Encoding.UTF8, "application/json"));

            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            var beat = Assert.Single(Sent, m => m.Token == "token-hb-42");
            // A heartbeat carries data only, with no Notification part.
            Assert.Null(beat.Notification);
            Assert.Equal("heartbeat", beat.Data["type"]);
            // The device ID arrives as a string in the data payload.
            Assert.Equal("42", beat.Data["serviceDeviceID"]);
            Assert.Single(Sent, m => m.Token == "token-hb-41");
        }

        [Fact]
        public async Task PushMobileStatus_WhenFirebaseRefusesEveryTry_Answers500AndLogsFailedAfterRetries()
        {
            // An empty token makes every send attempt fail, which drives the route through its
            // retries.
            var roster = "[ {\"serviceDeviceID\": 43,\"appDeviceToken\": \"\"} ]";

            var response = await _api.Client.PostAsync("/api/PushNotification/PushMobileStatus", new StringContent(roster, System.Text.Encoding.UTF8, "application/json"));

            // When retries run out, the route answers 500, not 200.
            Assert.Equal(HttpStatusCode.InternalServerError, response.StatusCode);
            Assert.Contains("failed after retries", await response.Content.ReadAsStringAsync());
            var log = TodaysLog();
            Assert.Contains("\"ServiceDeviceID\":43,", log);
            // Each failed attempt is logged with "retrying" before the final failure.
            Assert.Contains("retrying", log);
        }
    }
}
