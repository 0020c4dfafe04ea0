/*
 * Two jobs meet in Send. SendNotification validates a single-device request, looks up the device's
 * token and sound, and builds a string payload for it. PushMobileStatus builds a heartbeat payload
 * for each roster entry in turn. Send hands each message to INotificationSend, retries
 * FirebaseException with growing delays, and records every outcome through WriteLog. WriteLog
 * writes to both the ILogger and the text file, and a static lock keeps appends to that file one
 * at a time.
 */
using System.Text.Json;
using FirebaseAdmin;
using Microsoft.Data.SqlClient;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Data.StoredProc;
using Prirobex.Provider.UnitOfWork;

namespace Prirobex.Provider
{
    /// <summary>
    /// The push site's jobs: a notification to one device, whose token and sound come from
    /// sp_GetAppDeviceToken, and the heartbeat to every device of the service's roster. Each send
    /// is tried up to three times and written to the day's PushSendLog_MM-dd-yyyy.txt in the
    /// server folder, which the mobile diagnostics read.
    /// </summary>
    public class PushNotificationService : IPushNotification
    {
        private const int MaxAttempts = 3;
        /// <summary>
        /// Static, so every instance in the process shares one lock for the log file.
        /// </summary>
        private static readonly object _logLock = new object();
        private readonly IUnitOfWork _unitOfWork;
        private readonly INotificationSend _sender;
        private readonly ILogger _logger;

        public PushNotificationService(IUnitOfWork unitOfWork, INotificationSend sender, ILogger<PushNotificationService> logger)
        {
            _unitOfWork = unitOfWork;
            _sender = sender;
            _logger = logger;
        }

        public async Task<ResponseModel> SendNotification(PushNotificationRequestModel request)
        {
            // The header and message are checked before the database call, and a failure is thrown
            // as NotFoundException so the controller answers 404.
            if (string.IsNullOrEmpty(request.header))
            {
                throw new NotFoundException("message title is required");
            }
            if (string.IsNullOrEmpty(request.message))
            {
                throw new NotFoundException("message is required");
            }
            var devices = await _unitOfWork.ExecuteStoredProcedureWithParams<sp_GetAppDeviceToken>("sp_GetAppDeviceToken @CurrentDeviceId",
                new[] { new SqlParameter("@CurrentDeviceId", request.serviceDeviceID) });
            // Only the first row returned is used; no row or a blank token ends the request with
            // 404.
            var device = devices.FirstOrDefault();
            if (device == null || string.IsNullOrWhiteSpace(device.AppDeviceToken))
            {
                throw new NotFoundException("device token is not found");
            }
            // Every value must be a string: a null rgb is sent as "-1", a null FRImageID as "0",
            // and booleans go lower-case, "true" or "false" instead of bool's "True".
            var data = new Dictionary<string, string>
            {
                ["serviceDeviceID"] = request.serviceDeviceID.ToString(),
                ["rgb"] = request.rgb ?? "-1",
                ["header"] = request.header,
                ["message"] = request.message,
                ["mobileAppmessage_Id"] = request.mobileAppmessage_Id.ToString(),
                ["appEventType"] = request.appEventType.ToString(),
                ["FRImageID"] = request.FRImageID ?? "0",
                ["ImageRequiredtoCloseCall"] = request.ImageRequiredtoCloseCall.ToString().ToLower(),
                ["ImageAvailable"] = request.ImageAvailable.ToString().ToLower(),
            };
            // The device's sound file name is the notification channel id on the handset.
            await Send("SendNotification", request.serviceDeviceID, device.AppDeviceToken, request.header, request.message, data, device.SoundFileName);
            // Reached only when Send returns; a final failure leaves as InvalidOperationException.
            return new ResponseModel { serror = "Success" };
        }

        public async Task<ResponseModel> PushMobileStatus(List<PushMobileStatusRequestModel> roster)
        {
            // A null roster sends nothing and still returns Success. Devices are sent one by one,
            // so one that fails after retries stops the rest.
            foreach (var device in roster ?? new List<PushMobileStatusRequestModel>())
            {
                var data = new Dictionary<string, string>
                {
                    ["type"] = "heartbeat",
                    ["serviceDeviceID"] = device.serviceDeviceID.ToString(),
                };
                // Null title and body make the provider send data only, with no channel.
                await Send("PushMobileStatus", device.serviceDeviceID, device.appDeviceToken, null, null, data, null);
            }
            return new ResponseModel { serror = "Success" };
        }

        private async Task<string> Send(string job, int serviceDeviceId, string token, string title, string body,
            Dictionary<string, string> data, string channelId)
        {
            // Built once per send; for the heartbeat MobileAppmessage_Id is absent and serializes
            // as null.
            var entry = JsonSerializer.Serialize(new { ServiceDeviceID = serviceDeviceId, MobileAppmessage_Id = data.GetValueOrDefault("mobileAppmessage_Id"), ChannelId = channelId });
            // Has no exit condition and ends only by return or throw. Failures on attempts 1 and 2
            // wait 200 ms and then 400 ms; a failure on attempt 3 falls to the second catch.
            // Exceptions other than FirebaseException are neither retried nor logged here.
            for (var attempt = 1; ; attempt++)
            {
                try
                {
                    var messageId = await _sender.SendAsync(token, title, body, data, channelId);
                    WriteLog($"{job} {entry} MessageId: {messageId}");
                    return messageId;
                }
                catch (FirebaseException ex) when (attempt < MaxAttempts)
                {
                    WriteLog($"{job} {entry} attempt {attempt} {ex.GetType().Name}: {ex.Message} - retrying");
                    await Task.Delay(200 * attempt);
                }
                catch (FirebaseException ex)
                {
                    WriteLog($"{job} {entry} failed after retries. ExceptionMessage: {ex.GetType().Name}: {ex.Message}");
                    // Keeps the last Firebase exception as the inner exception.
                    throw new InvalidOperationException($"Push to device {serviceDeviceId} failed after retries: FirebaseException {ex.Message}", ex);
                }
            }
        }

        private void WriteLog(string line)
        {
            _logger.LogInformation(line);
            // The file sits beside the app and is named by the local date at the time of writing
            // (MM-dd-yyyy), so a new file begins each day.
            var file = Path.Combine(AppContext.BaseDirectory, "PushSendLog_" + DateTime.Now.ToString("MM-dd-yyyy") + ".txt");
            // Appends from concurrent sends would otherwise collide on the same file.
            lock (_logLock)
            {
                File.AppendAllText(file, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + line + Environment.NewLine);
            }
        }
    }
}
