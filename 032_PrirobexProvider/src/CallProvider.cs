/*
 * Serves call-related requests in two ways. Two lookups run stored procedures with typed result
 * rows, for notify events and zone sequences, and map them to view models. Three commands create,
 * acknowledge and close a call, passing ADO parameters with an `@serror` text output. Acknowledge
 * and close also read the procedure's integer return value. Every method catches any exception and
 * rethrows it as a `NotFoundException` carrying only the original message, so callers see one
 * exception type whatever failed.
 */
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Provider.UnitOfWork;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using Microsoft.Data.SqlClient;

namespace Prirobex.Provider
{
    public class CallProvider : ICall
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public IConfiguration _configuration { get; }

        public CallProvider(IConfiguration configuration, IUnitOfWork unitOfWork,
                    ILogger<UserProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }

        /// <summary>
        /// Returns every notify event for pick lists, renaming the row's `NotName` to `NotifyName`.
        /// </summary>
        public async Task<List<NotifyEventsViewModel>> GetAllNotifyEvents()
        {
            try
            {
                var getAllNotifyEvents = await _unitOfWork.ExecuteStoredProcedure<Data.StoredProc.sp_GetNotifyEvents>("sp_GetNotifyEvents");
                // The null-conditional `Select` yields a null list when the procedure returns
                // null, and the check below treats that the same as zero rows.
                var allNotifyEvents = getAllNotifyEvents?.Select(x =>
                {
                    return new NotifyEventsViewModel()
                    {
                        NotifyEvent_ID = x.NotifyEvent_ID,
                        NotifyName = x.NotName
                    };
                }).ToList();
                // An empty list is never returned. No rows throws here, and the catch below
                // rethrows it with the same "Records Not Found." message.
                if (allNotifyEvents == null || allNotifyEvents?.Count == 0)
                { throw new NotFoundException("Records Not Found."); }
                return allNotifyEvents;
            }
            catch (Exception ex)
            {
                // The inner exception is not attached, so the original exception type and stack
                // trace are not carried to the caller.
                throw new NotFoundException(ex.Message);
            }
        }
        /// <summary>
        /// Same pattern as the notify events lookup. Each row keeps its zone, sequence name and
        /// start and end numbers, and no rows throws "Records Not Found.".
        /// </summary>
        public async Task<List<SequenceNamesViewModel>> GetAllSequenceNames()
        {
            try
            {
                var getAllSequenceNames = await _unitOfWork.ExecuteStoredProcedure<Data.StoredProc.sp_GetSequenceNames>("sp_GetSequenceNames");
                var allSequenceNames = getAllSequenceNames?.Select(x =>
                {
                    return new SequenceNamesViewModel()
                    {
                        Zone_ID = x.Zone_ID,
                        ZoneName = x.ZoneName,
                        EndNumber = x.EndNumber,
                        SequenceName = x.SequenceName,
                        StartNumber = x.StartNumber,
                        ZoneSequence_ID = x.ZoneSequence_ID
                    };
                }).ToList();
                if (allSequenceNames == null || allSequenceNames?.Count == 0)
                { throw new NotFoundException("Records Not Found."); }
                return allSequenceNames;
            }
            catch (Exception ex)
            {
                throw new NotFoundException(ex.Message);
            }
        }

        /// <summary>
        /// Inserts a call for a machine, zone sequence and notify event. No ID is returned, only
        /// the procedure's message text.
        /// </summary>
        public async Task<ResponseModel> CreateCall(CreateCallViewModel createCallViewModel)
        {
            try
            {
                var param = new List<SqlParameter>()
                 {
                     new SqlParameter("@Machine_ID", createCallViewModel.Machine_ID),
                     new SqlParameter("@ZoneSequence_ID", createCallViewModel.ZoneSequence_ID),
                     new SqlParameter("@NotifyEvent_ID", createCallViewModel.NotifyEvent_ID),
                     new SqlParameter("@serror", SqlDbType.Text)
                     {
                         Direction = ParameterDirection.Output
                     },
                 };
                // Unlike login, the @serror text is not checked here. The unit of work gives an
                // empty string for a NULL output, and any message is returned as is for the caller
                // to read.
                var createCallResult = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_CreateCall", param.ToArray());
                return new ResponseModel
                {
                    serror = createCallResult?.TrimEnd()
                };
            }

            catch (Exception ex)
            {
                throw new NotFoundException(ex.Message);
            }
        }
        public async Task<CallAcknowledgeResponseModel> NFCAcknowledgementCall(NFCAcknowledgeModel nfcAcknowledgeModel)
        {
            try
            {
                var param = new List<SqlParameter>()
                 {
                     new SqlParameter("@MobileAppMessage_ID", nfcAcknowledgeModel.MobileAppMessage_ID),
                     new SqlParameter("@ServiceDevice_ID", nfcAcknowledgeModel.ServiceDevice_ID),
                     new SqlParameter("@NFCMachineId", nfcAcknowledgeModel.NFCMachineId),
                     new SqlParameter("@serror", SqlDbType.Text)
                     {
                         Direction = ParameterDirection.Output
                     },
                     new SqlParameter("@ReturnVal", SqlDbType.Int)
                     {
                         Direction = ParameterDirection.ReturnValue
                     },
                 };

                // Returns a pair: `OutputValue` holds the `@serror` text and `ReturnValue` the
                // integer gathered through the `ReturnValue`-direction `@ReturnVal` parameter.
                var acknowledgementResult = await _unitOfWork.ExecuteSPWithAdoParamsAndReturnValue<string>("sp_AcknowledgeCall", param.ToArray());
                return new CallAcknowledgeResponseModel
                {
                    serror = acknowledgementResult.OutputValue?.TrimEnd(),
                    acknowledgeResponse = acknowledgementResult.ReturnValue
                };

            }
            catch (Exception ex)
            {
                throw new NotFoundException(ex.Message);
            }
        }

        /// <summary>
        /// The procedure name is supplied by the caller, so one parameter set serves every close
        /// procedure that accepts these parameters. The result mirrors acknowledge, pairing message
        /// text with the return value.
        /// </summary>
        public async Task<NFCCloseRequestResponseModel> NFCCloseCallSproc(NFCCloseRequestModel nfcCloseRequestModel, string sprocName, string comment = null)
        {
            try
            {
                var param = new List<SqlParameter>()
                 {
                     new SqlParameter("@MobileAppMessage_ID", nfcCloseRequestModel.MobileAppMessage_ID),
                     new SqlParameter("@ServiceDevice_ID", nfcCloseRequestModel.ServiceDevice_ID),
                     new SqlParameter("@NFCMachineId", nfcCloseRequestModel.NFCMachineId),
                     new SqlParameter("@contactType", nfcCloseRequestModel.ContactType),
                     new SqlParameter("@serror", SqlDbType.Text)
                     {
                         Direction = ParameterDirection.Output
                     },
                     new SqlParameter("@ReturnVal", SqlDbType.Int)
                     {
                         Direction = ParameterDirection.ReturnValue
                     },
                 };
                // A null or empty comment sends no `@Comment` parameter at all, rather than an
                // empty string, so the target procedure must accept calls without it.
                if (!string.IsNullOrEmpty(comment))
                {
                    param.Add(new SqlParameter("@Comment", comment));
                }
                // `sprocName` is passed through unchanged as the procedure to execute, and no
                // check is made here that it names a close procedure.
                var closeCallResult = await _unitOfWork.ExecuteSPWithAdoParamsAndReturnValue<string>(sprocName, param.ToArray());
                return new NFCCloseRequestResponseModel
                {
                    serror = closeCallResult.OutputValue?.TrimEnd(),
                    closeCallResponse = closeCallResult.ReturnValue
                };
            }
            catch (Exception ex)
            {
                throw new NotFoundException(ex.Message);
            }
        }
    }
}
