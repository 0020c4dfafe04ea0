/*
 * Tests the api/Account routes end to end against the shared API host and its database. Each test
 * seeds its own user, device, notify group and event through the fixture, and calls the route over
 * HTTP. It then reads the resulting rows back with SQL. Unique user names keep the seeded rows
 * apart from those of other tests that share the database.
 */
using System.Net;
using System.Net.Http.Json;
using System.Text.Json;
using Xunit;

namespace PrirobexTests
{
    /// <summary>POST and PUT api/Account: a mobile user signs in on a device with zones and notify groups, and out.</summary>
    [Collection("Api")]
    public class AccountTests
    {
        /// <summary>
        /// The fixture is shared by the whole "Api" collection, so data written here stays visible
        /// to the other test classes.
        /// </summary>
        private readonly ApiFixture _api;

        public AccountTests(ApiFixture api)
        {
            _api = api;
        }

        /// <summary>
        /// Seeds four rows and returns their identity keys: an attendant user, a device with an app
        /// token, a notify group, and one event that belongs to that group.
        /// </summary>
        private (int User, int Device, int Group, int Event) SeedUserDeviceAndGroup(string userName)
        {
            var user = _api.Insert("INSERT INTO NMUsers (NMUserName, IsAttendant) VALUES (@n, 1)", ("@n", userName));
            var device = _api.Insert("INSERT INTO ServiceDevices (DeviceName, AppDeviceToken, AppDeviceType) VALUES (@n, 'tok-a', 1)", ("@n", userName + "-phone"));
            var group = _api.Insert("INSERT INTO NotifyGroups (GroupName) VALUES (@n)", ("@n", userName + "-group"));
            var ev = _api.Insert("INSERT INTO NotifyEvents (NotName, NotifyGroup_ID) VALUES (@n, @g)", ("@n", userName + "-event"), ("@g", group));
            return (user, device, group, ev);
        }

        [Fact]
        public async Task Login_SignsTheUserOntoTheDeviceWithZonesAndNotifyGroups()
        {
            var s = SeedUserDeviceAndGroup("Anna");

            // NotifyGroups is sent as a string of group IDs, and Zones as a comma-separated list.
            var response = await _api.Client.PostAsJsonAsync("/api/Account",
                new { ServiceDeviceID = s.Device, NotifyGroups = s.Group.ToString(), Zones = "1,2", User_ID = s.User });

            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            var body = await response.Content.ReadFromJsonAsync<JsonElement>();
            Assert.Equal("Anna Logged In", body.GetProperty("serror").GetString());
            // A successful login writes the user's ID onto the device row.
            Assert.Equal(s.User, Convert.ToInt32(_api.Scalar("SELECT NMUser_ID FROM ServiceDevices WHERE ServiceDevice_ID = @d", ("@d", s.Device))));
            Assert.Equal("1,2", _api.Scalar("SELECT Zones FROM UserAvailUpdates WHERE NMUser_ID = @u", ("@u", s.User)));
            // The request names the group, but the stored NotifyEvents value is the ID of the
            // event in that group. The login therefore expands groups into their events.
            Assert.Equal(s.Event.ToString(), _api.Scalar("SELECT NotifyEvents FROM UserAvailUpdates WHERE NMUser_ID = @u", ("@u", s.User)));
        }

        [Fact]
        public async Task Login_WithoutZonesOrNotifyGroups_Answers404AndWritesNothing()
        {
            var s = SeedUserDeviceAndGroup("Ben");

            // An empty Zones string counts as missing, the same as a null.
            var noZones = await _api.Client.PostAsJsonAsync("/api/Account",
                new { ServiceDeviceID = s.Device, NotifyGroups = s.Group.ToString(), Zones = "", User_ID = s.User });
            // NotifyGroups is null here, while Zones is valid, so only the group check can fail.
            var noGroups = await _api.Client.PostAsJsonAsync("/api/Account",
                new { ServiceDeviceID = s.Device, NotifyGroups = (string)null, Zones = "1", User_ID = s.User });

            Assert.Equal(HttpStatusCode.NotFound, noZones.StatusCode);
            Assert.Equal("Zone is required", (await noZones.Content.ReadFromJsonAsync<JsonElement>()).GetProperty("message").GetString());
            Assert.Equal(HttpStatusCode.NotFound, noGroups.StatusCode);
            Assert.Equal("Notify Groups is required", (await noGroups.Content.ReadFromJsonAsync<JsonElement>()).GetProperty("message").GetString());
            // Neither rejected request left a UserAvailUpdates row for the user.
            Assert.Equal(0, Convert.ToInt32(_api.Scalar("SELECT COUNT(*) FROM UserAvailUpdates WHERE NMUser_ID = @u", ("@u", s.User))));
        }

        [Fact]
        public async Task Login_UnknownUserOrDevice_Answers404WithTheProceduresReason()
        {
            var s = SeedUserDeviceAndGroup("Cara");

            // The ID 999999 is taken to match no seeded user; the next request uses it for the
            // device the same way.
            var unknownUser = await _api.Client.PostAsJsonAsync("/api/Account",
                new { ServiceDeviceID = s.Device, NotifyGroups = s.Group.ToString(), Zones = "1", User_ID = 999999 });
            var unknownDevice = await _api.Client.PostAsJsonAsync("/api/Account",
                new { ServiceDeviceID = 999999, NotifyGroups = s.Group.ToString(), Zones = "1", User_ID = s.User });

            Assert.Equal(HttpStatusCode.NotFound, unknownUser.StatusCode);
            // The reason is matched anywhere in the raw body, because its JSON shape is not
            // checked.
            Assert.Contains("User not found", await unknownUser.Content.ReadAsStringAsync());
            Assert.Equal(HttpStatusCode.NotFound, unknownDevice.StatusCode);
            Assert.Contains("Device not found", await unknownDevice.Content.ReadAsStringAsync());
        }

        [Fact]
        public async Task Logout_FreesTheDeviceAndAnswersSuccess()
        {
            var s = SeedUserDeviceAndGroup("Dan");
            // The test logs in first, so the logout has a signed-in device to free.
            await _api.Client.PostAsJsonAsync("/api/Account",
                new { ServiceDeviceID = s.Device, NotifyGroups = s.Group.ToString(), Zones = "1", User_ID = s.User });

            // Logout uses PUT on the same route, and only needs the device and the user.
            var response = await _api.Client.PutAsJsonAsync("/api/Account", new { ServiceDeviceID = s.Device, User_ID = s.User });

            Assert.Equal(HttpStatusCode.OK, response.StatusCode);
            Assert.Equal("Success", (await response.Content.ReadFromJsonAsync<JsonElement>()).GetProperty("serror").GetString());
            // The cleared column reads back as DBNull, because ExecuteScalar returns DBNull for a
            // SQL NULL.
            Assert.IsType<DBNull>(_api.Scalar("SELECT NMUser_ID FROM ServiceDevices WHERE ServiceDevice_ID = @d", ("@d", s.Device)));
            // After logout, the user's LoginStatus row holds 2.
            Assert.Equal(2, Convert.ToInt32(_api.Scalar("SELECT LoginStatus FROM UserAvailUpdates WHERE NMUser_ID = @u", ("@u", s.User))));
        }
    }
}
