using Prirobex.Core.ViewModels;

namespace Prirobex.Core.Interface
{
    /// <summary>Signs a mobile user in and out of a service device (AccountProvider).</summary>
    public interface IAccount
    {
        Task<LoginMobileAppResponseModel> LoginNewMobileApp(LoginMobileAppRequestModel loginMobileAppRequestModel);
        Task<LogoutUserResponseModel> LogoutUser(LogoutUserRequestViewModel logoutUserRequestViewModel);
    }

    /// <summary>Raises, acknowledges and closes calls (CallProvider).</summary>
    public interface ICall
    {
        Task<List<NotifyEventsViewModel>> GetAllNotifyEvents();
        Task<List<SequenceNamesViewModel>> GetAllSequenceNames();
        Task<ResponseModel> CreateCall(CreateCallViewModel createCallViewModel);
        Task<CallAcknowledgeResponseModel> NFCAcknowledgementCall(NFCAcknowledgeModel nfcAcknowledgeModel);
        Task<NFCCloseRequestResponseModel> NFCCloseCallSproc(NFCCloseRequestModel nfcCloseRequestModel, string sprocName, string comment = null);
    }

    public interface IUser
    {
        Task<List<UserDTOViewModel>> GetAll();
        Task<UserDataViewModel> GetByID(int id);
        Task<ResponseModel> Update(UserDataViewModel userDataViewModel);
    }

    public interface IZone
    {
        Task<List<ZoneDTOViewModel>> GetAll();
        Task<ResponseModel> Update(ZoneUpdateViewModel zoneUpdateViewModel);
    }

    public interface INotifyGroups
    {
        Task<List<NotifyGroupDTOViewModel>> GetAll();
        Task<ResponseModel> Update(NotifyGroupsUpdateViewModel notifyGroupsUpdateViewModel);
    }

    public interface IConnection
    {
        Task<List<ConnectionDTOViewModel>> GetAll();
    }

    public interface IDevice
    {
        Task<List<DeviceDTOViewModel>> GetAll();
        Task<DeviceDTOViewModel> GetById(int Id);
        Task<ResponseModel> RegisterMobileApp(RegisterMobileDevicesViewModel registerMobileDevicesViewModel);
        Task<ResponseModel> UnRegisterMobileApp(UnRegisterMobileDevicesViewModel unRegisterMobileDevicesViewModel);
        Task<ResponseModel> SetSound(SetSoundDTOViewModel setSoundViewModel);
    }

    public interface IHistory
    {
        Task<ResponseModel> CreateHistory(HistoryRequestViewModel historyRequestViewModel);
        Task<List<HistoryResponseViewModel>> GetHistory();
    }

    public interface IEvent
    {
        Task<List<EventViewModel>> GetAll(bool flag);
        Task<List<HistoryCurrentMessageResponseViewModel>> GetHistoryAndCurrentMessages(HistoryCurrentMessageRequestViewModel historyCurrentMessageRequestViewModel);
        Task<ResponseModel> Action(ActionEventRequestViewModel actionEventRequestViewModel);
        Task<ResponseModel> CheckIn(CheckInRequestViewModel checkInRequestViewModel);
    }

    public interface IFacialRecognition
    {
        Task<FacialRecognitionImageUrlResponseModel> GetImageUrlAsync(long FREventID);
    }

    /// <summary>
    /// The push site's jobs that the message service calls over HTTP: one notification to a
    /// device, and the heartbeat to every device of a roster.
    /// </summary>
    public interface IPushNotification
    {
        Task<ResponseModel> SendNotification(PushNotificationRequestModel pushNotificationRequestModel);
        Task<ResponseModel> PushMobileStatus(List<PushMobileStatusRequestModel> pushMobileStatusRequestModels);
    }

    /// <summary>Hands one message to Firebase Cloud Messaging and returns Firebase's message id.</summary>
    public interface INotificationSend
    {
        Task<string> SendAsync(string deviceToken, string title, string body, IReadOnlyDictionary<string, string> data, string channelId);
    }

    /// <summary>Registered by Startup; nothing in this repository calls a member of it.</summary>
    public interface IComplianceMember
    {
    }
}
