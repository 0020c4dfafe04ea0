/*
 * Lists zones and updates a user's zone assignment. GetAll maps the sp_GetZones rows to view
 * models sorted by ZoneName and throws NotFoundException when none come back. Update passes
 * User_ID and Zones to sp_UpdateUserZones with an output parameter for the procedure's message.
 */
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Provider.UnitOfWork;
using System.Data;

namespace Prirobex.Provider
{
    public class ZoneProvider : IZone
    {
        public IConfiguration _configuration { get; }
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public ZoneProvider(IConfiguration configuration, IUnitOfWork unitOfWork, ILogger<UserProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }
        public async Task<List<ZoneDTOViewModel>> GetAll()
        {
            var records = await _unitOfWork.ExecuteStoredProcedure<Prirobex.Data.StoredProc.sp_GetZones>("sp_GetZones");
            var result = records?.Select(x => new ZoneDTOViewModel()
            {
                Zone_ID = x.Zone_ID,
                ZoneName = x.ZoneName
            }).OrderBy(x=>x.ZoneName).ToList();            
            // A null or empty list ends in NotFoundException.
            if (result == null || result?.Count == 0)
            {
                throw new NotFoundException($"Records Not Found.");
            }
            return result;
        }
        public async Task<ResponseModel> Update(ZoneUpdateViewModel zoneUpdateViewModel)
        {
            // A null or empty Zones string is rejected before any database call.
            if (String.IsNullOrEmpty(zoneUpdateViewModel.Zones))
            {
                throw new NotFoundException($"Zone is required");
            }
            ResponseModel response;
            var Parameter = new List<SqlParameter>();
            Parameter.Add(new SqlParameter("@User_ID", zoneUpdateViewModel.User_ID));
            Parameter.Add(new SqlParameter("@Zones", zoneUpdateViewModel.Zones));            
            // @serror is an output text parameter meant to receive the procedure's message.
            Parameter.Add(new SqlParameter
            {
                ParameterName = "@serror",
                SqlDbType = SqlDbType.Text,
                Direction = ParameterDirection.Output
            });
            var Message = await _unitOfWork.ExecuteSPWithAdoParams<String>("sp_UpdateUserZones", Parameter.ToArray());            
            // An empty or null message is reported as "Success". Any other text is passed back
            // with trailing whitespace removed, so "Invalid user   " becomes "Invalid user".
            if(String.IsNullOrEmpty(Message))
            {
                response = new ResponseModel { serror = "Success" };
            }
            else
            {
                response = new ResponseModel { serror = Message.TrimEnd() };
            }            
            return response;
        }
    }
}
