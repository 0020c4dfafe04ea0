/*
 * Serves message and event data for the mobile app by calling stored procedures through the unit
 * of work. A boolean flag picks between sp_GetMessagesSinceLogOn and sp_GetCurrentMessages for a
 * user and service device. Each row is mapped with AutoMap and the list is returned newest first
 * by TimeSent. Action sends a status change to sp_UpdateMessageStatus and returns its trimmed
 * result text, while GetAll and CheckIn return built-in values.
 */
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Data.StoredProc;
using Prirobex.Provider.Mapper;
using Prirobex.Provider.UnitOfWork;
using System.Data;

namespace Prirobex.Provider
{
    public class EventProvider : IEvent
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public IConfiguration _configuration { get; }
        public EventProvider(IConfiguration configuration, IUnitOfWork unitOfWork, ILogger<UserProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }

        /// <summary>
        /// With flag true the result is a fixed list of three sample events, stamped now, now plus
        /// 1.5 hours and now plus 2.5 hours. With flag false the result is an empty list. In both
        /// cases the matching procedure still runs with the fixed ids below, but its rows are only
        /// counted and written to the console.
        /// </summary>
        public async Task<List<EventViewModel>> GetAll(bool flag)
        {
            // For testing purpose Hardcoded
            int userID = 188;
            int serviceDeviceId = 2075;
            List<EventViewModel> records = new List<EventViewModel>();

            if (flag)
            {
                records = new List<EventViewModel>()
                        {
                            new EventViewModel()
                            {
                                EventName = "Test Event 1",
                                DeviceName = "NM-Mobileapp1",
                                DateTime = DateTime.Now.ToString(),
                                DeviceType = "Cleaning"
                            },
                            new EventViewModel()
                            {
                                EventName = "Test Event 2",
                                DeviceName = "NM-Mobileapp1",
                                DateTime = DateTime.Now.AddHours(1.5).ToString(),
                                DeviceType = "Service"
                            },
                            new EventViewModel()
                            {
                                EventName = "Test Event 4",
                                DeviceName = "NM-Mobileapp1",
                                DateTime = DateTime.Now.AddHours(2.5).ToString(),
                                DeviceType = "VIP"
                            }
                        };
                //EXEC dbo.[sp_GetMessagesSinceLogOn]
                //  @User_ID,
                //  @ServiceDevice_ID

                var sqlParameterList = new List<SqlParameter>()
                {
                    new SqlParameter("@User_ID",userID),
                    new SqlParameter("@ServiceDevice_ID", serviceDeviceId),
                };
                // The procedure call is awaited, so a database error still surfaces from GetAll
                // even though only the row count is used.
                var dd = (await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetMessagesSinceLogOn>(
                    "sp_GetMessagesSinceLogOn @User_ID, @ServiceDevice_ID", sqlParameterList.ToArray()).ConfigureAwait(false));
                var resultSet = dd.ToList();
                Console.WriteLine(resultSet.Count);
            }
            else
            {
                //EXEC dbo.[sp_GetCurrentMessages]
                //  @User_ID,
                //  @ServiceDevice_ID

                var sqlParameterList = new List<SqlParameter>()
                {
                    new SqlParameter("@User_ID",userID),
                    new SqlParameter("@ServiceDevice_ID", serviceDeviceId),
                };
                var dd = (await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetCurrentMessages>(
                    "sp_GetCurrentMessages @User_ID, @ServiceDevice_ID", sqlParameterList.ToArray()).ConfigureAwait(false));
                var resultSet = dd.ToList();
                Console.WriteLine(resultSet.Count);
            }

            return records;
        }


        /// <summary>
        /// GetHistoryAndCurrentMessages
        /// </summary>
        /// <param name="HistoryCurrentMessageRequestViewModel"></param>
        /// <returns></returns>
        public async Task<List<HistoryCurrentMessageResponseViewModel>> GetHistoryAndCurrentMessages(HistoryCurrentMessageRequestViewModel historyCurrentMessageRequestViewModel)
        {
            var history = new List<HistoryCurrentMessageResponseViewModel>();
            //EXEC dbo.[sp_GetCurrentMessages]
            //  @User_ID,
            //  @ServiceDevice_ID
            //EXEC dbo.[sp_GetMessagesSinceLogOn]
            //  @User_ID,
            //  @ServiceDevice_ID

            var sqlParameterList = new List<SqlParameter>()
            {
                new SqlParameter("@User_ID",historyCurrentMessageRequestViewModel.UserID),
                new SqlParameter("@ServiceDevice_ID", historyCurrentMessageRequestViewModel.ServiceDeviceID),
            };

            // A true flag selects messages since log-on and a false flag selects current messages.
            // Both procedures take the same two parameters, and only one branch runs, so one
            // parameter list serves either branch.
            if(historyCurrentMessageRequestViewModel.flag)
            {
                var records = (await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetMessagesSinceLogOn>("sp_GetMessagesSinceLogOn @User_ID, @ServiceDevice_ID", sqlParameterList.ToArray()).ConfigureAwait(false));
                var result = records.ToList();
                // Sorting runs after mapping, on the view model's TimeSent, so the result is
                // newest first whatever order the procedure used. OrderByDescending is stable, so
                // rows with equal TimeSent keep their original relative order.
                return result.Select(x => { return AutoMap.Mapping<sp_GetMessagesSinceLogOn, HistoryCurrentMessageResponseViewModel>(x); }).OrderByDescending(x => x.TimeSent).ToList();
            }
            else
            {
                // The current-messages branch mirrors the branch above but uses the
                // sp_GetCurrentMessages row type for AutoMap.
                var records = (await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetCurrentMessages>("sp_GetCurrentMessages @User_ID, @ServiceDevice_ID", sqlParameterList.ToArray()).ConfigureAwait(false));
                var result = records.ToList();
                return result.Select(x => { return AutoMap.Mapping<sp_GetCurrentMessages, HistoryCurrentMessageResponseViewModel>(x); }).OrderByDescending(x => x.TimeSent).ToList();
            }
        }
        /// <summary>
        /// Action
        /// </summary>
        /// <param name="ActionEventRequestViewModel"></param>
        /// <returns></returns>
        public async Task<ResponseModel> Action(ActionEventRequestViewModel actionEventRequestViewModel)
        {
            // @StatusChange receives the request's ActionEventType and @reason its Reason text.
            // @serror is the output parameter declared as in the device methods.
            var sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("@MobileAppmessage_Id", actionEventRequestViewModel.MobileAppmessage_Id),
                new SqlParameter("@ServiceDevice_ID", actionEventRequestViewModel.ServiceDeviceID),
                new SqlParameter("@StatusChange", actionEventRequestViewModel.ActionEventType),
                new SqlParameter("@reason", actionEventRequestViewModel.Reason),
                new SqlParameter() { ParameterName = "@serror", SqlDbType = SqlDbType.Text , Direction = ParameterDirection.Output }
            };
            // The returned text, trimmed of trailing whitespace, goes straight to the caller. No
            // failure text is turned into an exception here.
            var result = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_UpdateMessageStatus", sqlParameterList.ToArray()).ConfigureAwait(false);
            return new ResponseModel
            {
                serror = result.TrimEnd(),
            };
        }

        /// <summary>
        /// Method to RegisterCheckin request
        /// </summary>
        /// <param name="CheckInRequestViewModel"></param>
        /// <returns></returns>
        public Task<ResponseModel> CheckIn(CheckInRequestViewModel checkInRequestViewModel)
        {
            // No database call is made. The request is accepted and a fixed Success reply is
            // returned in an already completed task.
            return Task.FromResult(new ResponseModel
            {
                serror = "Success",
            });
        }
    }
}
