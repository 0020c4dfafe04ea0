/*
 * Logs a mobile app user in or out on a service device by calling stored procedures through the
 * unit of work. Each method builds SQL parameters, including an `@serror` text output, and runs a
 * procedure that returns that output as a string. Known messages in the string become
 * `NotFoundException`s, and any other text is returned trimmed in the response model. Login
 * rejects an empty result, but logout reports it as success.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Threading.Tasks;
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Provider.UnitOfWork;

namespace Prirobex.Provider
{
    public class AccountProvider : IAccount
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public IPushNotification _notification;
        public IConfiguration _configuration { get; }

        public AccountProvider(IConfiguration configuration, IUnitOfWork unitOfWork,
            ILogger<AccountProvider> logger,
            IPushNotification notification)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
            _notification = notification;
        }

        public async Task<LoginMobileAppResponseModel> LoginNewMobileApp(LoginMobileAppRequestModel loginMobileAppRequestModel)
        {
            // Both checks run before any parameter is built, so a request missing `Zones` or
            // `NotifyGroups` never reaches the database. Null and "" are rejected alike.
            if (string.IsNullOrEmpty(loginMobileAppRequestModel.Zones))
            {
                throw new NotFoundException("Zone is required");
            }
            if (string.IsNullOrEmpty(loginMobileAppRequestModel.NotifyGroups))
            {
                throw new NotFoundException("Notify Groups is required");
            }
            var param = new List<SqlParameter>()
            {
                new SqlParameter("@ServiceDevice_ID", loginMobileAppRequestModel.ServiceDeviceID),
                new SqlParameter("@NotifyGroups", loginMobileAppRequestModel.NotifyGroups),
                new SqlParameter("@Zones", loginMobileAppRequestModel.Zones),
                new SqlParameter("@User_ID", loginMobileAppRequestModel.User_ID),
                new SqlParameter("@serror", SqlDbType.Text)
                {
                    Direction = ParameterDirection.Output
                },
            };

            var res = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_LoginMobileApp", param.ToArray());
            // For login, a null or empty `@serror` is itself a failure and is reported the same
            // way as an unknown user.
            if (String.IsNullOrEmpty(res))
            {
                throw new NotFoundException("User not found");
            }
            // The order of the checks matters. A message containing both phrases is reported as
            // "User not found". Trailing whitespace is stripped before matching and before the
            // text is returned.
            if (res.TrimEnd().Contains("User not found"))
            {
                throw new NotFoundException("User not found");
            }
            if (res.TrimEnd().Contains("Device not found"))
            {
                throw new NotFoundException("Device not found");
            }
            return new LoginMobileAppResponseModel
            {
                serror = res.TrimEnd(),
            };
        }

        public async Task<LogoutUserResponseModel> LogoutUser(LogoutUserRequestViewModel logoutUserRequestViewModel)
        {
            var responseModel = new LogoutUserResponseModel();
            var param = new List<SqlParameter>()
            {
                new SqlParameter("@ServiceDevice_ID", logoutUserRequestViewModel.ServiceDeviceID),
                new SqlParameter("@User_ID", logoutUserRequestViewModel.User_ID),
                new SqlParameter("@serror", SqlDbType.Text)
                {
                    Direction = ParameterDirection.Output
                },
            };

            var res = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_LogOutUser", param.ToArray());
            // The null guards are needed because `TrimEnd` is called before the empty check below.
            // A null result skips both throws and falls through to "Success".
            if (res != null && res.TrimEnd().Contains("User not found"))
            {
                throw new NotFoundException("User not found");
            }
            if (res != null && res.TrimEnd().Contains("Device not found"))
            {
                throw new NotFoundException("Device not found");
            }
            // Unlike login, an empty or null message here means the logout worked. Any other
            // unmatched text, such as "Logged out  ", is returned trimmed as "Logged out".
            if (string.IsNullOrEmpty(res))
            {
                responseModel.serror = "Success";
            }
            else
            {
                responseModel.serror = res.TrimEnd();
            }
            return responseModel;
        }
    }
}
