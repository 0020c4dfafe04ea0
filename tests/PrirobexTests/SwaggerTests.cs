/*
 * Checks, through the shared test host, that the generated OpenAPI JSON names three push and call
 * routes and that the Swagger UI page returns 200.
 */
using Xunit;

namespace PrirobexTests
{
    /// <summary>
    /// xUnit gives every class in the "Api" collection one shared fixture and runs those classes
    /// one after another.
    /// </summary>
    [Collection("Api")]
    public class SwaggerTests
    {
        private readonly ApiFixture _api;

        public SwaggerTests(ApiFixture api)
        {
            _api = api;
        }

        [Fact]
        public async Task SwaggerDocument_PublishesThePushRoutesTheServiceProbes()
        {
            var json = await _api.Client.GetStringAsync("/swagger/v1/swagger.json");
            // These are plain substring checks on the raw JSON text, not parsed path entries.
            Assert.Contains("/api/PushNotification/SendNotification", json);
            Assert.Contains("/api/PushNotification/PushMobileStatus", json);
            Assert.Contains("/api/Call/NFCEscalate", json);
            var ui = await _api.Client.GetAsync("/swagger/index.html");
            Assert.Equal(System.Net.HttpStatusCode.OK, ui.StatusCode);
        }
    }
}
