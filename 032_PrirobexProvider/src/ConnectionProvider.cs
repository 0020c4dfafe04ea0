/*
 * Reads connection rows through the unit of work's generic repository and keeps only those whose
 * Target equals 13. It sorts them by device name and copies each into a ConnectionDTOViewModel. An
 * empty result is reported by throwing NotFoundException rather than returning an empty list.
 */
using Microsoft.EntityFrameworkCore;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Data;
using Prirobex.Provider.UnitOfWork;

namespace Prirobex.Provider
{
    public class ConnectionProvider : IConnection
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public IConfiguration _configuration { get; }
        public ConnectionProvider(IConfiguration configuration, IUnitOfWork unitOfWork
            , ILogger<UserProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }
        /// <summary>
        /// GetAll
        /// </summary>
        /// <returns></returns>
        /// <exception cref="NotFoundException">return Error message if Data not Found</exception>
        public async Task<List<ConnectionDTOViewModel>> GetAll()
        {
            // The Where and OrderBy are composed on the repository query before ToListAsync, so EF
            // Core translates them and only matching rows, already sorted, are loaded.
            var connection = await _unitOfWork.GetRepository<Prirobex.Data.Models.Nmconnection>().GetAll()
                .Where(con=>con.Target==13)
                .OrderBy(x=>x.DeviceName).ToListAsync().ConfigureAwait(false);
            // ToListAsync yields a list, so the Count test is what turns zero matching rows into
            // NotFoundException for the caller.
            if (connection == null || connection?.Count == 0)
                throw new NotFoundException("Records Not Found.");
            try
            {
                return connection.Select(x =>
                {
                    
                    // Each entity field is copied one to one into the view model. Select keeps the
                    // DeviceName order set by the query.
                    return new ConnectionDTOViewModel()
                    {
                        NMConnection_ID=x.NmconnectionId,
                        DeviceName = x.DeviceName,
                        IPAddress = x.Ipaddress,
                        RemotePort = x.RemotePort,
                        LocalPort=x.LocalPort,
                        ConnectionType = x.ConnectionType,
                        TimeOutMS = x.TimeOutMs,
                        Target = x.Target,
                        ListeningPort = x.ListeningPort,
                        ReceiveBuffLen=x.ReceiveBuffLen,
                        WaitforReadONConnect = x.WaitforReadOnconnect
                    };
                }).ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
