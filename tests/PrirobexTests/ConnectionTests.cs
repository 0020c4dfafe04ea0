using System.Net;
using System.Data;
using System.Net.NetworkInformation;
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.DependencyInjection;
using Prirobex.Data.StoredProc;
using Prirobex.Provider.UnitOfWork;
using Xunit;

namespace PrirobexTests
{
    /// <summary>The unit of work: each request's gives its database connection back when the request ends; procedure calls.</summary>
    [Collection("Api")]
    public class ConnectionTests
    {
        private readonly ApiFixture _api;

        public ConnectionTests(ApiFixture api)
        {
            _api = api;
        }

        [Fact]
        public async Task RequestsInARow_LeaveNoConnectionOpen()
        {
            _api.Insert("INSERT INTO NotifyEvents (NotName) VALUES ('Pool')");

            for (var i = 0; i < 20; i++)
                Assert.Equal(HttpStatusCode.OK, (await _api.Client.GetAsync("/api/Call/GetNotifyEvents")).StatusCode);

            // The pool reuses what each request gave back: a few at most (one or two still in flight under load), far below the 20 requests.
            var port = int.Parse(new SqlConnectionStringBuilder(_api.ConnectionString).DataSource.Split(',')[1]);
            var open = IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections()
                .Count(c => c.RemoteEndPoint.Port == port && c.State == TcpState.Established);
            Assert.InRange(open, 1, 5);
        }

        [Fact]
        public async Task WithParams_CalledWithoutParameters_RunsTheProcedure()
        {
            _api.Insert("INSERT INTO NotifyEvents (NotName) VALUES ('NoParams')");
            using var scope = _api.Factory.Services.CreateScope();

            var rows = await scope.ServiceProvider.GetRequiredService<IUnitOfWork>().ExecuteStoredProcedureWithParams<sp_GetNotifyEvents>("sp_GetNotifyEvents");

            Assert.Contains(rows, x => x.NotName == "NoParams");
        }

        [Fact]
        public async Task ReturnDictionary_AFailingProcedure_Throws()
        {
            using var scope = _api.Factory.Services.CreateScope();
            var unitOfWork = scope.ServiceProvider.GetRequiredService<IUnitOfWork>();
            var output = new SqlParameter("@serror", SqlDbType.VarChar, 255) { Direction = ParameterDirection.Output };

            // sp_LogOutUser without its two required inputs
            await Assert.ThrowsAsync<SqlException>(() => unitOfWork.ExecuteSPWithAdoParamsAndReturnDictionary<string>("sp_LogOutUser", new[] { output }));
        }
    }
}
