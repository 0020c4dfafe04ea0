/*
 * Reads and updates user availability records through the unit of work. GetAll lists users from a
 * stored procedure. GetByID walks from a service device to the user logged in on it, then to that
 * user's break. Update writes the user's availability fields, rebuilds their notify event list
 * from the chosen notify groups, and then links or unlinks the device. Not-found paths, and any
 * failure in Update, surface as NotFoundException.
 */
using Microsoft.EntityFrameworkCore;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Data.Models;
using Prirobex.Provider.UnitOfWork;
using System.Data;

namespace Prirobex.Provider
{
    public class UserProvider : IUser
    {
        public IConfiguration _configuration { get; }
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public UserProvider(IConfiguration configuration, IUnitOfWork unitOfWork, ILogger<UserProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }
        public async Task<List<UserDTOViewModel>> GetAll()
        {
            var records = await _unitOfWork.ExecuteStoredProcedure<Prirobex.Data.StoredProc.sp_GetUsersLoggedOut>("sp_GetUsersLoggedOut");
            // A null record set leaves result null rather than an empty list.
            var result = records?.Select(x => new UserDTOViewModel()
            {
                User_ID = (long)x.User_ID,
                UserName = x.NMUserName,
                UserGroups = x.UserGroups
            }).ToList();
            // Both a null and an empty result end in NotFoundException, so callers never receive
            // an empty list.
            if (result == null || result?.Count == 0)
            {
                throw new NotFoundException($"Records Not Found.");
            }
            return result;
        }
        public async Task<UserDataViewModel> GetByID(int id)
        {
            // SingleOrDefaultAsync throws if more than one device has this id and gives null when
            // none does.
            var device = await this._unitOfWork.GetRepository<ServiceDevice>().GetAll().Where(x => x.ServiceDeviceId == id).SingleOrDefaultAsync().ConfigureAwait(false);
            if (device!=null)
            {
                // A device with no NmuserId has nobody logged in on it.
                if (device.NmuserId!=null)
                {
                    var user = await this._unitOfWork.GetRepository<UserAvailUpdate>().GetAll().Where(x => x.NmuserId == device.NmuserId).SingleOrDefaultAsync().ConfigureAwait(false);
                    if (user != null)
                    {
                        UserDataViewModel result = new UserDataViewModel();
                        // BreakName becomes an empty string both when the user has no BreakId and
                        // when the break row is missing, rather than being left unset.
                        if(user.BreakId != null)
                        {                                                        
                            var breakrec = await this._unitOfWork.GetRepository<Break>().GetAll().Where(x => x.BreakId == user.BreakId).SingleOrDefaultAsync().ConfigureAwait(false); ;
                            if(breakrec != null)
                            {
                                result.BreakName = breakrec.BreakName;
                            }
                            else
                            {
                                result.BreakName = "";
                            }
                        }
                        else
                        {
                            result.BreakName = "";
                        }
                        // User_ID here carries the availability record's key, UsersAvaillUpdateId,
                        // which Update uses to find the record again.
                        result.User_ID = user.UsersAvaillUpdateId;
                        result.Zones = user.Zones;
                        result.NotifyGroups = user.NotifyGroups;
                        result.LoginStatus = user.LoginStatus;
                        result.BreakStatus = user.BreakStatus;
                        result.Devices=user.Devices;
                        // NMUser is not included in the query, so UserName depends on that
                        // navigation being populated; a null NMUser gives a null UserName.
                        result.UserName = user.NMUser?.NmuserName;                        
                        return result;
                    }
                    else
                    {
                        throw new NotFoundException($"User not found");
                    }
                }
                else
                {
                    throw new NotFoundException($"Not logged in");
                }                
            }
            else
            {
                throw new NotFoundException($"Device not found");
            }
        }
        public async Task<ResponseModel> Update(UserDataViewModel userDataViewModel)
        {
            try
            {
                // The record is looked up by its own key, the User_ID that GetByID returned.
                var user = await this._unitOfWork.GetRepository<UserAvailUpdate>().GetAll().Where(x => x.UsersAvaillUpdateId == userDataViewModel.User_ID).SingleOrDefaultAsync().ConfigureAwait(false);
                if(user!=null)
                {
                    var notifygroups = Prirobex.Core.Helper.CommonHelper.GetIntList(userDataViewModel.NotifyGroups);
                    // Events whose NotifyGroupId is in the chosen groups are loaded, and their ids
                    // become the user's NotifyEvents.
                    var events = await this._unitOfWork.GetRepository<NotifyEvent>().GetAll().Where(ne => notifygroups.Contains(ne.NotifyGroupId.Value)).ToListAsync();
                    string s = "";
                    // Builds a comma-separated id list: events 4 and 9 give "4,9,", and the
                    // trailing comma is then dropped to leave "4,9"; with no events s stays empty.
                    foreach(var e in events)
                    {
                        s=s+e.NotifyEventId.ToString()+",";
                    }
                    if(!String.IsNullOrEmpty(s))
                    {
                        s=s.Remove(s.Length-1);
                    }
                    user.NotifyEvents = s;
                    user.Zones = userDataViewModel.Zones;
                    user.NotifyGroups = userDataViewModel.NotifyGroups;
                    // DateTimeAdded is stamped with local server time on every update.
                    user.DateTimeAdded = DateTime.Now;
                    user.LoginStatus = userDataViewModel.LoginStatus;
                    user.BreakStatus = userDataViewModel.BreakStatus;
                    user.Devices = userDataViewModel.Devices;
                    // This save commits the user changes before the device is checked, so they
                    // persist even when a later step throws.
                    this._unitOfWork.SaveChanges();
                    // A DevicePk of zero or less ends in NotFoundException naming the User_ID,
                    // after the user row has already been saved.
                    if (userDataViewModel.DevicePk > 0)
                    {
                        var device = await this._unitOfWork.GetRepository<ServiceDevice>().GetAll().Where(x => x.ServiceDeviceId == userDataViewModel.DevicePk).SingleOrDefaultAsync().ConfigureAwait(false);
                        if (device != null)
                        {
                            // LoginStatus 1 attaches the user to the device and 2 detaches it; any
                            // other value leaves the device unchanged, yet the same response is
                            // returned.
                            if (user.LoginStatus == 1)
                            {
                                device.NmuserId = user.NmuserId;
                            }
                            else if (user.LoginStatus == 2)
                            {
                                device.NmuserId = null;
                            }
                            this._unitOfWork.SaveChanges();
                            return new ResponseModel { serror = userDataViewModel?.UserName + " Logged In" };
                        }
                        else
                        {
                            throw new NotFoundException($"{userDataViewModel.DevicePk} Not Found");
                        }
                    }
                    else
                    {
                        throw new NotFoundException($"{userDataViewModel.User_ID} Not Found");
                    }
                }
                else
                {
                    throw new NotFoundException($"{userDataViewModel.User_ID} Not Found");
                }
            }
            catch (Exception ex)
            {
                // Every exception from the try, including the NotFoundExceptions raised inside it,
                // is rethrown as NotFoundException carrying only the original message.
                throw new NotFoundException(ex.Message);
            }
        }
    }
}
