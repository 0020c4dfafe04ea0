/*
 * Declares a disposable SQL Server unit of work with per-entity repositories, synchronous and
 * asynchronous saves, and stored-procedure calls that take SqlParameter arrays and return lists,
 * counts, typed results, dictionaries or DataTables.
 */
using Microsoft.Data.SqlClient;
using Prirobex.Core.ViewModels;
using Prirobex.Provider.Repository;
using System;
using System.Collections.Generic;
using System.Data;
using System.Threading.Tasks;
using static Prirobex.Core.Privileges.GridPrivilageDTO;

namespace Prirobex.Provider.UnitOfWork
{
    public interface IUnitOfWork : IDisposable
    {
        IRepositories<TEntity> GetRepository<TEntity>() where TEntity : class;

        bool SaveChanges();

        Task<bool> SaveChangesAsync();

        Task<List<TEntity>> ExecuteStoredProcedure<TEntity>(string SpName) where TEntity : class;

        /// <summary>
        /// Unlike the generic overloads, this returns an int rather than entity rows.
        /// </summary>
        Task<int> ExecuteStoredProcedure(string SpName, SqlParameter[] param = null);

        Task<List<TEntity>> ExecuteStoredProcedureWithParams<TEntity>(string SpName, SqlParameter[] param = null) where TEntity : class;

         
		/// <summary>
		/// The single array carries both input and output parameters.
		/// </summary>
		Task<T> ExecuteSPWithAdoParams<T>(string SpName, SqlParameter[] inputOutputParams) where T : class;

		

		Task<Sp_OutputAndReturnValueModel<T>> ExecuteSPWithAdoParamsAndReturnValue<T>(string SpName, SqlParameter[] inputOutputParams) where T : class;


		

		/// <summary>
		/// useAnalyseMeConnection defaults to false, so callers that omit it keep the default
		/// connection.
		/// </summary>
		Task<Dictionary<string, object>> ExecuteSPWithAdoParamsAndReturnDictionary<T>(string SpName, SqlParameter[] inputOutputParams, bool useAnalyseMeConnection = false) where T : class;
		Task<DataTable> ExecuteStoredProcedureAndReturnDatatable(string SpName, SqlParameter[] param = null, bool useAnalyseMeConnection=false);
    }
}
