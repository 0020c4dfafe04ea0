/*
 * Stores and lists event history through the unit of work's EventHistory repository. CreateHistory
 * copies request fields into a new entity, adds it and saves changes synchronously, then reports
 * Success. GetHistory loads every row and maps each to HistoryResponseViewModel, throwing
 * NotFoundException when there are none.
 */
using Microsoft.EntityFrameworkCore;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using Prirobex.Core;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using Prirobex.Data;
using Prirobex.Data.Models;
using Prirobex.Provider.Mapper;
using Prirobex.Provider.UnitOfWork;

namespace Prirobex.Provider
{
    public class HistoryProvider : IHistory
    {

        private readonly IUnitOfWork _unitOfWork;
        private readonly ILogger _logger;
        public IConfiguration _configuration { get; }
        public HistoryProvider(IConfiguration configuration, IUnitOfWork unitOfWork, ILogger<AccountProvider> logger)
        {
            _configuration = configuration;
            _unitOfWork = unitOfWork;
            _logger = logger;
        }
        /// <summary>
        /// Method to CreateHistory
        /// </summary>
        /// <param name="HistoryRequestViewModel"></param>
        /// <returns>Response</returns>
        public Task<ResponseModel> CreateHistory(HistoryRequestViewModel historyRequestViewModel)
        {
            var eventHistoryRepositories = _unitOfWork.GetRepository<EventHistory>();
            // If GetRepository returns null, the entity is neither added nor saved, and the
            // Success reply below is still returned.
            if (eventHistoryRepositories != null)
            {
                var models = new EventHistory();

                models.DeviceName = historyRequestViewModel.DeviceName;
                models.Type = historyRequestViewModel.Type;
                models.Message = historyRequestViewModel.Message;
                models.Date = historyRequestViewModel.Date;
                models.ServiceDeviceId = historyRequestViewModel.ServiceDeviceID;
                // Every field comes straight from the request with no defaults or checks, so null
                // or missing values are stored as given.
                models.UsersAvaillUpdateId = historyRequestViewModel.UsersAvaillUpdateID;

                eventHistoryRepositories.Add(models);

                // SaveChanges is called synchronously, so by the time the completed task is
                // returned the save has run or thrown.
                _unitOfWork.SaveChanges();
            }

            return Task.FromResult(new ResponseModel
            {
                serror = "Success",
            });
        }

        /// <summary>
        /// Method to List History
        /// </summary>
        /// <returns></returns>
        /// <exception cref="NotFoundException">If no records are found</exception>
        public async Task<List<HistoryResponseViewModel>> GetHistory()
        {

            // No filter or ordering is applied, so every EventHistory row is loaded in the order
            // the database returns it.
            var eventHistoryRepositories = await _unitOfWork.GetRepository<EventHistory>().GetAll().ToListAsync();
            // An empty table produces NotFoundException instead of an empty list.
            if (eventHistoryRepositories == null || eventHistoryRepositories?.Count == 0)
                throw new NotFoundException("Records Not Found.");

            // AutoMap copies each entity into the response model one row at a time, keeping the
            // loaded order.
            return eventHistoryRepositories.Select(x => { return AutoMap.Mapping<EventHistory, HistoryResponseViewModel>(x); }).ToList();

        }
    }
}
