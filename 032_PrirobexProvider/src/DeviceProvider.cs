/*
 * Wraps device stored procedures for the mobile app: listing devices, fetching one device,
 * registering and unregistering a notification token, and setting a device's sound file. Reads
 * call sp_GetMobileAppDevices through ExecuteStoredProcedureWithParams and map each row to
 * DeviceDTOViewModel with AutoMap. Writes go through ExecuteSPWithAdoParams with an @serror output
 * parameter, and their string result is checked for "Device not found", which becomes a
 * NotFoundException. Other result text is either passed back in ResponseModel.serror or replaced
 * by a fixed "Success", depending on the method.
 */
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Data.StoredProc;
using Prirobex.Provider.Mapper;
using Prirobex.Provider.UnitOfWork;
using System.Data;

namespace Prirobex.Provider
{
    public class DeviceProvider : IDevice
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public IConfiguration _configuration { get; }
        public DeviceProvider(IConfiguration configuration, IUnitOfWork unitOfWork, ILogger<UserProvider> logger)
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
        public async Task<List<DeviceDTOViewModel>> GetAll()
        {
            //EXEC dbo.[sp_GetMobileAppDevices]
            //@CurrentDeviceId
            var currentDeviceId = 0;

            // GetAll sends 0 as @CurrentDeviceId and maps every returned row. GetById calls the
            // same procedure with the caller's id and keeps only the first row.
            var sqlParameterList = new List<SqlParameter>() { new SqlParameter("@CurrentDeviceId",currentDeviceId) };
            // The SQL text lists the placeholder after the procedure name, so the SqlParameter
            // name must match "@CurrentDeviceId" in that string exactly.
            var records = (await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetMobileAppDevices>("sp_GetMobileAppDevices @CurrentDeviceId", sqlParameterList.ToArray()).ConfigureAwait(false));
            var result = records.ToList();

            // A procedure that returns no rows produces NotFoundException instead of an empty
            // list.
            if (result == null || result?.Count == 0)
                throw new NotFoundException("Records Not Found.");
            return result.Select(x =>
            {
                // AutoMap copies each stored-procedure row into the view model, and the row order
                // returned by the procedure is kept.
                return AutoMap.Mapping<sp_GetMobileAppDevices, DeviceDTOViewModel>(x);
            }).ToList();
        }
        /// <summary>
        /// GetById
        /// </summary>
        /// <param name="Id"></param>
        /// <returns></returns>
        /// <exception cref="NotFoundException">return Error message if Data not Found</exception>
        public async Task<DeviceDTOViewModel> GetById(int Id)
        {
            //EXEC dbo.[sp_GetMobileAppDevices]
            //@CurrentDeviceId
            var currentDeviceId = Id;
            var sqlParameterList = new List<SqlParameter>() { new SqlParameter("@CurrentDeviceId", currentDeviceId) };
            var records = await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetMobileAppDevices>("sp_GetMobileAppDevices @CurrentDeviceId", sqlParameterList.ToArray());
            // Only the first row is used, and any further rows for this id are ignored. If no row
            // comes back, FirstOrDefault gives null, which is reported as NotFoundException.
            var result = records.FirstOrDefault();

            if (result == null)
                throw new NotFoundException("Records Not Found.");
            return AutoMap.Mapping<sp_GetMobileAppDevices, DeviceDTOViewModel>(result);
        }

        /// <summary>
        /// Method to Register Device for Notification
        /// </summary>
        /// <param name="registerMobileDevicesViewModel"></param>
        /// <returns></returns>
        public async Task<ResponseModel> RegisterMobileApp(RegisterMobileDevicesViewModel registerMobileDevicesViewModel)
        {
            //ALTER procedure [dbo].[sp_RegisterMobileApp]
            //                @ServiceDevice_ID as Int
            //                @AppDeviceType as Int
            //                @AppDeviceToken as nvarchar(200),
            //                @AppUserId as nvarchar(200) 
            //                @serror varchar(255) OUTPUT
            if(string.IsNullOrEmpty(registerMobileDevicesViewModel.AppDeviceToken))
            {
                // A null or empty token is rejected before any procedure runs, so nothing is
                // registered or unregistered for it.
                throw new NotFoundException("Mobile token is required");
            }

            // A User_ID of zero or below is sent as an empty string. For example, User_ID 42 is
            // sent as "42", and 0 or -1 is sent as "".
            var appUserId = registerMobileDevicesViewModel.User_ID > 0 ? Convert.ToString(registerMobileDevicesViewModel.User_ID) : "";

            // @serror is declared as a Text output parameter with no input value, as the procedure
            // signature above expects. The procedure fills it during execution.
            var registerSqlParameterList = new List<SqlParameter>()
            {
                new SqlParameter("@ServiceDevice_ID",registerMobileDevicesViewModel.ServiceDeviceID),
                new SqlParameter("@AppDeviceType",registerMobileDevicesViewModel.AppDeviceType),
                new SqlParameter("@AppDeviceToken",registerMobileDevicesViewModel.AppDeviceToken),
                new SqlParameter("@AppUserId", appUserId),
                new SqlParameter() { ParameterName = "@serror", SqlDbType = SqlDbType.Text , Direction = ParameterDirection.Output },
            };
            var registerResult = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_RegisterMobileApp", registerSqlParameterList.ToArray());
            // Only a result containing "Device not found" is treated as failure. Any other text
            // lets registration count as done.
            if (registerResult.TrimEnd().Contains("Device not found"))
            {
                throw new NotFoundException("Register Device not found");
            }

            //unregister the old token
            if(registerMobileDevicesViewModel.OldServiceDevice_ID > 0)
            {
                // The old device is unregistered only when OldServiceDevice_ID is above zero, and
                // only after registration on the new device has already run. A NotFoundException
                // here is therefore raised after the new registration has been executed.
                var unregisterSqlParameterList = new List<SqlParameter>()
                {
                    new SqlParameter("@ServiceDevice_ID",registerMobileDevicesViewModel.OldServiceDevice_ID),
                    new SqlParameter("@AppDeviceToken",registerMobileDevicesViewModel.AppDeviceToken),
                    new SqlParameter() { ParameterName = "@serror", SqlDbType = SqlDbType.Text , Direction = ParameterDirection.Output },
                };
                var unregisterResult = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_UnRegisterMobileApp", unregisterSqlParameterList.ToArray());
                if (unregisterResult.TrimEnd().Contains("Device not found"))
                {
                    throw new NotFoundException("UnRegister Device not found");
                }
            }

            // The reply is the fixed text "Success". The procedures' own result strings are not
            // passed back from this method.
            return new ResponseModel
            {
                serror = "Success",
            };
        }

        /// <summary>
        /// Method to UnRegister Device for Notification
        /// </summary>
        /// <param name="unRegisterMobileDevicesViewModel"></param>
        /// <returns></returns>
        /// <exception cref="NotFoundException"></exception>
        public async Task<ResponseModel> UnRegisterMobileApp(UnRegisterMobileDevicesViewModel unRegisterMobileDevicesViewModel)
        {
            //ALTER procedure [dbo].[sp_UnRegisterMobileApp]
            //                @ServiceDevice_ID as Int
            //                @AppDeviceToken as nvarchar(200),
            //                @serror varchar(255) OUTPUT
            var sqlParameterList = new List<SqlParameter>() 
            {
                new SqlParameter("@ServiceDevice_ID", unRegisterMobileDevicesViewModel.ServiceDevice_ID),
                new SqlParameter("@AppDeviceToken", unRegisterMobileDevicesViewModel.AppDeviceToken),
                new SqlParameter() { ParameterName = "@serror", SqlDbType = SqlDbType.Text , Direction = ParameterDirection.Output }
            };
            // The procedure's string result is the only sign of failure. The same "Device not
            // found" test used in RegisterMobileApp applies here.
            var result = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_UnRegisterMobileApp", sqlParameterList.ToArray());

            //if device not found return error
            if (result.TrimEnd().Contains("Device not found"))
            {
                throw new NotFoundException("Device not found");
            }

            // Unlike RegisterMobileApp, the procedure's own text, trimmed of trailing whitespace,
            // goes back to the caller as serror.
            return new ResponseModel
            {
                serror = result.TrimEnd(),
            };
        }

        /// <summary>
        /// Method to Update Device Sound
        /// </summary>
        /// <param name="setSoundViewModel"></param>
        /// <returns></returns>
        public async Task<ResponseModel> SetSound(SetSoundDTOViewModel setSoundViewModel)
        {
            //ALTER procedure [dbo].[sp_UpdateDeviceSoundFile]
            //                 @ServiceDevice_ID as Int
            //                 @SoundFileName  as nvarchar(60),
            //                 @serror varchar(255) OUTPUT
            var sqlParameterList = new List<SqlParameter>()
            {
                new SqlParameter("@ServiceDevice_ID", setSoundViewModel.ServiceDevice_ID),
                new SqlParameter("@SoundFileName", setSoundViewModel.SoundFileName),
                new SqlParameter() { ParameterName = "@serror", SqlDbType = SqlDbType.Text , Direction = ParameterDirection.Output }
            };
            // No result text is treated as an error here. Whatever the procedure reports, trimmed
            // of trailing whitespace, is returned for the caller to interpret.
            var result = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_UpdateDeviceSoundFile", sqlParameterList.ToArray());

            return new ResponseModel
            {
                serror = result.TrimEnd(),
            };
        }
    }
}
