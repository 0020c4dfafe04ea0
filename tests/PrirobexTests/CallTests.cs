/*
 * Tests the api/Call routes against the shared host. They cover the notify-event and zone-sequence
 * lookups, raising a call for a machine, and the NFC acknowledge, close and escalate actions on a
 * mobile app message. Each test seeds its own rows with the fixture and checks both the JSON
 * answer and the rows written. Because the database is shared, lookups are matched by the seeded
 * IDs rather than by list position, except where a test first empties a table.
 */
using System.Net;
using System.Net.Http.Json;
using System.Text.Json;
using Xunit;

namespace PrirobexTests
{
    /// <summary>api/Call: the lookup lists, raising a call, and acknowledging, closing or escalating it by NFC.</summary>
    [Collection("Api")]
    public class CallTests
    {
        /// <summary>
        /// This is the collection-wide fixture, so rows persist across tests.
        /// </summary>
        private readonly ApiFixture _api;

        public CallTests(ApiFixture api)
        {
            _api = api;
        }

        /// <summary>
        /// Asserts a 200 answer before parsing. A failing route therefore fails here, not at a
        /// later property lookup.
        /// </summary>
        private async Task<JsonElement> Json(HttpResponseMessage response)
        {
            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            return await response.Content.ReadFromJsonAsync<JsonElement>();
        }

        /// <summary>A message sent to a fresh device, as the service writes it; answers (message, device).</summary>
        private (int Message, int Device) SeedMobileAppMessage()
        {
            // The device needs no app token, because only the NFC routes use it.
            var device = _api.Insert("INSERT INTO ServiceDevices (DeviceName) VALUES ('nfc-phone')");
            // The message starts with Status 1, which the NFC tests OR their own bit onto.
            var message = _api.Insert("INSERT INTO MobileAppMessages (ServiceDevice_ID, Message, TimeSent, [Status]) VALUES (@d, 'Call at 12', GETDATE(), 1)", ("@d", device));
            return (message, device);
        }

        [Fact]
        public async Task GetNotifyEvents_ListsTheEvents_And404WhenThereAreNone()
        {
            // Empties the table so the first request sees no events. This relies on the collection
            // running its test classes one at a time.
            _api.Scalar("DELETE FROM NotifyEvents");
            var none = await _api.Client.GetAsync("/api/Call/GetNotifyEvents");
            // The event is inserted only after the empty-table request.
            var id = _api.Insert("INSERT INTO NotifyEvents (NotName) VALUES ('Jackpot')");

            var list = await Json(await _api.Client.GetAsync("/api/Call/GetNotifyEvents"));

            Assert.Equal(HttpStatusCode.NotFound, none.StatusCode);
            // An empty list answers 404 with this message, not an empty array.
            Assert.Equal("Records Not Found.", (await none.Content.ReadFromJsonAsync<JsonElement>()).GetProperty("message").GetString());
            // After the delete there is exactly one event: the one inserted here.
            var item = Assert.Single(list.EnumerateArray());
            // Response properties are camelCase versions of the column-style names.
            Assert.Equal(id, item.GetProperty("notifyEvent_ID").GetInt32());
            Assert.Equal("Jackpot", item.GetProperty("notifyName").GetString());
        }

        [Fact]
        public async Task GetSequenceNames_ListsEachZoneSequenceWithItsZone()
        {
            var zone = _api.Insert("INSERT INTO Zones (ZoneName, Venue_ID, ShortName, ZoneType) VALUES ('Floor A', 1, 'A', 0)");
            var sequence = _api.Insert("INSERT INTO ZoneSequences (Zone_ID, SequenceName, StartNumber, EndNumber) VALUES (@z, 'Bank 1', 100, 199)", ("@z", zone));

            var list = await Json(await _api.Client.GetAsync("/api/Call/GetSequenceNames"));

            // Other tests also add sequences, so the item is picked by its ID rather than its
            // position.
            var item = list.EnumerateArray().Single(x => x.GetProperty("zoneSequence_ID").GetInt32() == sequence);
            Assert.Equal(zone, item.GetProperty("zone_ID").GetInt32());
            Assert.Equal("Floor A", item.GetProperty("zoneName").GetString());
            Assert.Equal("Bank 1", item.GetProperty("sequenceName").GetString());
            Assert.Equal(100, item.GetProperty("startNumber").GetInt32());
            Assert.Equal(199, item.GetProperty("endNumber").GetInt32());
        }

        [Fact]
        public async Task CreateCall_RaisesACurrentMessageForTheMachine()
        {
            var zone = _api.Insert("INSERT INTO Zones (ZoneName, Venue_ID, ShortName, ZoneType) VALUES ('Floor B', 1, 'B', 0)");
            var sequence = _api.Insert("INSERT INTO ZoneSequences (Zone_ID, SequenceName, StartNumber, EndNumber) VALUES (@z, 'Bank 2', 1, 9)", ("@z", zone));
            var ev = _api.Insert("INSERT INTO NotifyEvents (NotName) VALUES ('Service')");

            // Machine 4711 is not seeded anywhere, so the machine ID is accepted as given.
            var ok = await Json(await _api.Client.PostAsJsonAsync("/api/Call/CreateCall", new { Machine_ID = 4711, ZoneSequence_ID = sequence, NotifyEvent_ID = ev }));
            // An unknown event still answers 200, because Json asserts OK. The failure is carried
            // in serror instead.
            var unknown = await Json(await _api.Client.PostAsJsonAsync("/api/Call/CreateCall", new { Machine_ID = 4712, ZoneSequence_ID = sequence, NotifyEvent_ID = 999999 }));

            Assert.Equal("", ok.GetProperty("serror").GetString());
            // The request names a sequence, but the row is found by zone. The zone is resolved
            // from the sequence.
            Assert.Equal(1, Convert.ToInt32(_api.Scalar("SELECT COUNT(*) FROM CurrentMessages WHERE Machine_ID = 4711 AND NotifyEvent_ID = @e AND Zone_ID = @z", ("@e", ev), ("@z", zone))));
            Assert.Equal("Notify event not found", unknown.GetProperty("serror").GetString());
            // The rejected call wrote no row for machine 4712.
            Assert.Equal(0, Convert.ToInt32(_api.Scalar("SELECT COUNT(*) FROM CurrentMessages WHERE Machine_ID = 4712")));
        }

        [Fact]
        public async Task NFCAcknowledge_MarksTheMessageAndAnswersTheReturnValue()
        {
            var m = SeedMobileAppMessage();

            var ok = await Json(await _api.Client.PostAsJsonAsync("/api/Call/NFCAcknowledge", new { MobileAppMessage_ID = m.Message, ServiceDevice_ID = m.Device, NFCMachineId = "TAG-7" }));
            // The message belongs to the seeded device, so offering another device ID finds
            // nothing.
            var otherDevice = await Json(await _api.Client.PostAsJsonAsync("/api/Call/NFCAcknowledge", new { MobileAppMessage_ID = m.Message, ServiceDevice_ID = m.Device + 1000, NFCMachineId = "TAG-7" }));

            Assert.Equal(1, ok.GetProperty("acknowledgeResponse").GetInt32());
            Assert.Equal("", ok.GetProperty("serror").GetString());
            // Acknowledging ORs flag 64 onto the seeded 1, giving 65, and stores the tag ID sent.
            Assert.Equal(1 | 64, Convert.ToInt32(_api.Scalar("SELECT [Status] FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message))));
            Assert.Equal("TAG-7", _api.Scalar("SELECT NFCMachineId FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message)));
            // On failure the response is 0 and serror carries the reason.
            Assert.Equal(0, otherDevice.GetProperty("acknowledgeResponse").GetInt32());
            Assert.Equal("Message not found", otherDevice.GetProperty("serror").GetString());
        }

        [Fact]
        public async Task NFCCloseWithOutFurtherAction_ClosesTheMessageWithTheContactType()
        {
            var m = SeedMobileAppMessage();

            var body = await Json(await _api.Client.PostAsJsonAsync("/api/Call/NFCCloseWithOutFurtherAction",
                new { ContactType = 2, MobileAppMessage_ID = m.Message, NFCMachineId = "TAG-8", ServiceDevice_ID = m.Device }));

            Assert.Equal(1, body.GetProperty("closeCallResponse").GetInt32());
            // Closing without action ORs 512 onto 1, giving 513.
            Assert.Equal(1 | 512, Convert.ToInt32(_api.Scalar("SELECT [Status] FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message))));
            // The request's ContactType is stored in the ContactTypeChoice column.
            Assert.Equal(2, Convert.ToInt32(_api.Scalar("SELECT ContactTypeChoice FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message))));
        }

        [Fact]
        public async Task NFCCloseAndComment_ClosesTheMessageAndKeepsTheComment()
        {
            var m = SeedMobileAppMessage();

            var body = await Json(await _api.Client.PostAsJsonAsync("/api/Call/NFCCloseAndComment",
                new { ContactType = 3, MobileAppMessage_ID = m.Message, NFCMachineId = "TAG-9", ServiceDevice_ID = m.Device, Comment = "Guest helped" }));

            Assert.Equal(1, body.GetProperty("closeCallResponse").GetInt32());
            // Closing with a comment ORs 256 onto 1, giving 257, so it differs from a plain close.
            Assert.Equal(1 | 256, Convert.ToInt32(_api.Scalar("SELECT [Status] FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message))));
            Assert.Equal("Guest helped", _api.Scalar("SELECT ClosingComment FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message)));
        }

        [Fact]
        public async Task NFCEscalate_EscalatesTheMessage()
        {
            var m = SeedMobileAppMessage();

            var body = await Json(await _api.Client.PostAsJsonAsync("/api/Call/NFCEscalate",
                new { ContactType = 1, MobileAppMessage_ID = m.Message, NFCMachineId = "TAG-10", ServiceDevice_ID = m.Device }));

            // Escalation reports through the same closeCallResponse field as the close routes.
            Assert.Equal(1, body.GetProperty("closeCallResponse").GetInt32());
            // Escalating ORs 128 onto 1, giving 129.
            Assert.Equal(1 | 128, Convert.ToInt32(_api.Scalar("SELECT [Status] FROM MobileAppMessages WHERE MobileAppMessage_ID = @m", ("@m", m.Message))));
        }
    }
}
