/*
 * Plain data shapes with public get/set properties and no behaviour, used as the requests and
 * answers of the mobile-app service. They cover log-on and log-off, zone and notify-group choices,
 * creating a call, NFC acknowledge and close, message history, device registration and sound, and
 * the push and heartbeat payloads. Answer types pair a serror text with a result number where the
 * job has one. Ids of users, devices, zones and messages travel as integers, and zone and group
 * lists travel as text. Property names are kept as written, including mixed forms such as
 * ServiceDeviceID and ServiceDevice_ID.
 */
namespace Prirobex.Core.ViewModels
{
    /// <summary>The plain answer of most jobs: the procedure's @serror text, or "Success".</summary>
    public class ResponseModel
    {
        public string serror { get; set; }
    }

    /// <summary>The body of an error answer (ResponseBuilder.HandleResponse and the exception handler).</summary>
    public class HttpResponseErrorModel
    {
        /// <summary>
        /// StatusCode is an int, so it holds the numeric HTTP status, for example 500, and not a
        /// status name.
        /// </summary>
        public int StatusCode { get; set; }
        public string Message { get; set; }
    }

    /// <summary>A procedure's OUTPUT value together with its RETURN value.</summary>
    public class Sp_OutputAndReturnValueModel<T>
    {
        /// <summary>
        /// T is the type of the procedure's OUTPUT parameter, for example string when the procedure
        /// hands back text. ReturnValue is int because a stored procedure's RETURN value is an
        /// integer status.
        /// </summary>
        public T OutputValue { get; set; }
        public int ReturnValue { get; set; }
    }

    public class LoginMobileAppRequestModel
    {
        public int ServiceDeviceID { get; set; }
        /// <summary>Comma-separated NotifyGroup ids.</summary>
        public string NotifyGroups { get; set; }
        /// <summary>Comma-separated Zone ids.</summary>
        public string Zones { get; set; }
        /// <summary>
        /// User_ID is int here but long in UserDTOViewModel and UserDataViewModel. A user id read
        /// from those must therefore lie within the int range before it can be sent back in a
        /// login, logout or update request.
        /// </summary>
        public int User_ID { get; set; }
    }

    public class LoginMobileAppResponseModel
    {
        public string serror { get; set; }
    }

    public class LogoutUserRequestViewModel
    {
        public int ServiceDeviceID { get; set; }
        public int User_ID { get; set; }
    }

    public class LogoutUserResponseModel
    {
        public string serror { get; set; }
    }

    public class NotifyEventsViewModel
    {
        public int NotifyEvent_ID { get; set; }
        public string NotifyName { get; set; }
    }

    /// <summary>
    /// One numbered sequence in a zone, with StartNumber and EndNumber bounding its numbers. Its
    /// ZoneSequence_ID is the same field that CreateCallViewModel carries.
    /// </summary>
    public class SequenceNamesViewModel
    {
        public int Zone_ID { get; set; }
        public string ZoneName { get; set; }
        public string SequenceName { get; set; }
        public int StartNumber { get; set; }
        public int EndNumber { get; set; }
        public int ZoneSequence_ID { get; set; }
    }

    public class CreateCallViewModel
    {
        /// <summary>
        /// A call joins three ids. ZoneSequence_ID and NotifyEvent_ID have the same names and types
        /// as those in SequenceNamesViewModel and NotifyEventsViewModel.
        /// </summary>
        public int Machine_ID { get; set; }
        public int ZoneSequence_ID { get; set; }
        public int NotifyEvent_ID { get; set; }
    }

    public class NFCAcknowledgeModel
    {
        public int MobileAppMessage_ID { get; set; }
        public int ServiceDevice_ID { get; set; }
        /// <summary>The NFC tag read at the machine.</summary>
        public string NFCMachineId { get; set; }
    }

    public class CallAcknowledgeResponseModel
    {
        public string serror { get; set; }
        /// <summary>
        /// acknowledgeResponse is a plain int, so it reads 0 whenever it is not set, even when the
        /// answer carries only a serror text.
        /// </summary>
        public int acknowledgeResponse { get; set; }
    }

    public class NFCCloseRequestModel
    {
        /// <summary>ContactTypeChoices: 1 visual assessment, 2 quick verbal contact, 3 focused verbal assessment.</summary>
        public int ContactType { get; set; }
        public int MobileAppMessage_ID { get; set; }
        public string NFCMachineId { get; set; }
        public int ServiceDevice_ID { get; set; }
    }

    /// <summary>
    /// Inherits all four close fields and adds Comment. A close-with-comment request can therefore
    /// be passed wherever an NFCCloseRequestModel is expected.
    /// </summary>
    public class NFCCloseAndCommentRequestModel : NFCCloseRequestModel
    {
        public string Comment { get; set; }
    }

    public class NFCCloseRequestResponseModel
    {
        public string serror { get; set; }
        public int closeCallResponse { get; set; }
    }

    public class UserDTOViewModel
    {
        public long User_ID { get; set; }
        public string UserName { get; set; }
        public string UserGroups { get; set; }
    }

    public class UserDataViewModel
    {
        public long User_ID { get; set; }
        public string BreakName { get; set; }
        public string Zones { get; set; }
        public string NotifyGroups { get; set; }
        public short LoginStatus { get; set; }
        public short BreakStatus { get; set; }
        public string Devices { get; set; }
        public string UserName { get; set; }
        public int DevicePk { get; set; }
    }

    public class ZoneDTOViewModel
    {
        public int Zone_ID { get; set; }
        public string ZoneName { get; set; }
    }

    public class ZoneUpdateViewModel
    {
        public int User_ID { get; set; }
        public string Zones { get; set; }
    }

    public class NotifyGroupDTOViewModel
    {
        public int NotifyGroup_ID { get; set; }
        public string GroupName { get; set; }
    }

    public class NotifyGroupsUpdateViewModel
    {
        public int User_ID { get; set; }
        public string NotifyGroups { get; set; }
    }

    public class ConnectionDTOViewModel
    {
        public int NMConnection_ID { get; set; }
        public string DeviceName { get; set; }
        public string IPAddress { get; set; }
        /// <summary>The heartbeat port of a mobile-app connection.</summary>
        public int RemotePort { get; set; }
        public int LocalPort { get; set; }
        public short ConnectionType { get; set; }
        public int TimeOutMS { get; set; }
        public short Target { get; set; }
        /// <summary>The push port of a mobile-app connection.</summary>
        public int? ListeningPort { get; set; }
        public int ReceiveBuffLen { get; set; }
        public bool WaitforReadONConnect { get; set; }
    }

    public class DeviceDTOViewModel
    {
        public int ServiceDevice_ID { get; set; }
        public string DeviceName { get; set; }
        public short AppDeviceType { get; set; }
    }

    public class RegisterMobileDevicesViewModel
    {
        public int ServiceDeviceID { get; set; }
        public int AppDeviceType { get; set; }
        public string AppDeviceToken { get; set; }
        public int User_ID { get; set; }
        public int OldServiceDevice_ID { get; set; }
    }

    public class UnRegisterMobileDevicesViewModel
    {
        public int ServiceDevice_ID { get; set; }
        public string AppDeviceToken { get; set; }
    }

    public class SetSoundDTOViewModel
    {
        public int ServiceDevice_ID { get; set; }
        public string SoundFileName { get; set; }
    }

    /// <summary>
    /// Date is text here, not a DateTime, so its format is whatever the sender wrote.
    /// ServiceDeviceID and UsersAvaillUpdateID are nullable, so either may be absent.
    /// </summary>
    public class HistoryRequestViewModel
    {
        public string DeviceName { get; set; }
        public string Type { get; set; }
        public string Message { get; set; }
        public string Date { get; set; }
        public int? ServiceDeviceID { get; set; }
        public int? UsersAvaillUpdateID { get; set; }
    }

    /// <summary>
    /// Holds the request's fields plus Id, but spelled with an Id suffix (UsersAvaillUpdateId,
    /// ServiceDeviceId). The request and response types do not share property names.
    /// </summary>
    public class HistoryResponseViewModel
    {
        public int Id { get; set; }
        public int? UsersAvaillUpdateId { get; set; }
        public string DeviceName { get; set; }
        public string Message { get; set; }
        public string Date { get; set; }
        public string Type { get; set; }
        public int? ServiceDeviceId { get; set; }
    }

    public class EventViewModel
    {
        public string EventName { get; set; }
        public string DeviceName { get; set; }
        public string DateTime { get; set; }
        public string DeviceType { get; set; }
    }

    public class HistoryCurrentMessageRequestViewModel
    {
        public int UserID { get; set; }
        public int ServiceDeviceID { get; set; }
        /// <summary>true: the messages since log-on; false: the current messages.</summary>
        public bool flag { get; set; }
    }

    public class HistoryCurrentMessageResponseViewModel
    {
        public int MobileAppmessage_Id { get; set; }
        public int ColourValue { get; set; }
        public short ActionEventType { get; set; }
        public short Status { get; set; }
        public string Message { get; set; }
        /// <summary>
        /// TimeSent is a DateTime, unlike the string Date of the history types. FRImageID is long?
        /// and is null when the message carries no image id.
        /// </summary>
        public DateTime TimeSent { get; set; }
        public string Machine { get; set; }
        public string ZoneName { get; set; }
        public long? FRImageID { get; set; }
    }

    public class ActionEventRequestViewModel
    {
        /// <summary>
        /// MobileAppmessage_Id is spelled as in HistoryCurrentMessageResponseViewModel. An id taken
        /// from a listed message can therefore be sent back here unchanged, together with
        /// ActionEventType and Reason.
        /// </summary>
        public int MobileAppmessage_Id { get; set; }
        public int ServiceDeviceID { get; set; }
        /// <summary>An AppStatusTypes flag.</summary>
        public int ActionEventType { get; set; }
        public string Reason { get; set; }
    }

    public class CheckInRequestViewModel
    {
    }

    public class FacialRecognitionImageUrlResponseModel
    {
        public string serror { get; set; }
        public string ImageUrl { get; set; }
    }

    /// <summary>
    /// One notification as the message service posts it (WebclientMobileConnection.BuildRequest).
    /// </summary>
    public class PushNotificationRequestModel
    {
        public int serviceDeviceID { get; set; }
        /// <summary>The colour as an ARGB integer in text; "-1" for none.</summary>
        public string rgb { get; set; }
        public string header { get; set; }
        public string message { get; set; }
        public int mobileAppmessage_Id { get; set; }
        /// <summary>
        /// appEventType is int here, while the message listing holds ActionEventType as short.
        /// </summary>
        public int appEventType { get; set; }
        /// <summary>
        /// FRImageID is text here, though HistoryCurrentMessageResponseViewModel holds it as long?.
        /// A sender filling this from a listed message has to convert it to string, and null there
        /// has no direct counterpart here.
        /// </summary>
        public string FRImageID { get; set; }
        public bool ImageRequiredtoCloseCall { get; set; }
        public bool ImageAvailable { get; set; }
    }

    /// <summary>One device of the heartbeat roster.</summary>
    public class PushMobileStatusRequestModel
    {
        public int serviceDeviceID { get; set; }
        public string appDeviceToken { get; set; }
    }
}
