/*
 * Reads notification groups and updates a user's notification group assignments through stored
 * procedures run by the injected unit of work. GetAll maps the returned rows to view models sorted
 * by group name and throws NotFoundException when nothing comes back. Update passes the user id
 * and group string to a procedure and turns the returned text into a ResponseModel, where an empty
 * result means success.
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
    public class NotifyGroupsProvider : INotifyGroups
    {
        private readonly IUnitOfWork _unitOfWork;
        public IConfiguration _configuration { get; }
        private readonly ILogger _logger;

        public NotifyGroupsProvider(IConfiguration configuration, IUnitOfWork unitOfWork, ILogger<UserProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }

        public async Task<List<NotifyGroupDTOViewModel>> GetAll()
        {
            // The null-conditional Select leaves result null when the procedure returns null, and
            // the check below handles that case; the sorting happens in memory after mapping.
            var result = (await _unitOfWork.ExecuteStoredProcedure<Data.StoredProc.sp_GetNotifyGroups>("sp_GetNotifyGroups"))?.Select(x => new NotifyGroupDTOViewModel()
            {
                NotifyGroup_ID = x.NotifyGroup_ID,
                GroupName = x.GroupName
            }).OrderBy(x => x.GroupName).ToList();


            if (result == null || result?.Count == 0)
            {
                throw new NotFoundException("Records Not Found.");
            }

            return result;
        }


        public async Task<Core.ViewModels.ResponseModel> Update(NotifyGroupsUpdateViewModel notifyGroupsUpdateViewModel)
        {
            // A null or empty group string is rejected before any database call is made.
            if (string.IsNullOrEmpty(notifyGroupsUpdateViewModel.NotifyGroups))
            {
                throw new Core.Exceptions.NotFoundException("Zone is required");
            }

            var obj = new Core.ViewModels.ResponseModel();
            var parameters = new List<SqlParameter>()
                       {
                    new SqlParameter("@User_ID",notifyGroupsUpdateViewModel.User_ID),
                    new SqlParameter("@NotifyGroups",notifyGroupsUpdateViewModel.NotifyGroups),
                    new SqlParameter("@serror", SqlDbType.Text) { Direction = ParameterDirection.Output }
                       };
            var result = await _unitOfWork.ExecuteSPWithAdoParams<string>("sp_UpdateUserNotifyGroups", parameters.ToArray());
            // A null or empty result is reported as "Success"; otherwise trailing whitespace is
            // trimmed from the returned text, so "Invalid user   " becomes "Invalid user".
            if (string.IsNullOrEmpty(result))
            {
                obj.serror = "Success";
            }
            else
            {
                obj.serror = result.TrimEnd();
            }

            return obj;
        }

    }
}
