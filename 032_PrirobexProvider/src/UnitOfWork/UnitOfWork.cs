/*
 * Coordinates data access through one Entity Framework context and one separate SQL Server
 * connection that is opened at construction and held until disposal. Repositories handed out by
 * GetRepository all share the context, so SaveChanges or SaveChangesAsync commits their tracked
 * changes together inside one transaction. The stored procedure helpers split two ways: some go
 * through the context with raw SQL, while the ADO methods build SqlCommand objects on the held
 * connection. Those ADO commands run outside any transaction that SaveChanges begins. Dispose
 * releases both the context and the connection once.
 */
using System.Diagnostics.CodeAnalysis;
using System.Threading.Tasks;
using Prirobex.Core.Helper;
using Prirobex.Core.ViewModels;
using Prirobex.Data.Models;
using Prirobex.Provider.Repository;
using Microsoft.Data.SqlClient;
using Microsoft.EntityFrameworkCore;
using Microsoft.EntityFrameworkCore.Storage;
using Microsoft.Extensions.Configuration;
using Microsoft.Extensions.Logging;
using System;
using System.Collections.Generic;
using System.Data;
namespace Prirobex.Provider.UnitOfWork;

/// <summary>
/// UnitOfWork 
/// </summary>
[ExcludeFromCodeCoverage]
public class UnitOfWork : IUnitOfWork, IDisposable
{
    private readonly ILogger _logger;
    private readonly SelbeNorContext _appDbContext;
    public IConfiguration _configuration { get; }
    private bool disposed = false;
    #region Constructor
    /// <summary>
    /// Initializes a new instance of the <see cref="UnitOfWork"/> class.
    /// </summary>
    /// <param name="applicationDbContext">The application db context.</param>
    public UnitOfWork(IConfiguration configuration, SelbeNorContext applicationDbContext, ILogger<UnitOfWork> logger)
    {

        _appDbContext = applicationDbContext;
        _logger = logger;
        _configuration = configuration;
        // The connection string is read from the Connection entry under ConnectionStrings and
        // opened at once, so every ADO method below can run commands on it without opening it
        // first.
        _connection = new SqlConnection(_configuration.GetSection("ConnectionStrings").GetSection("Connection").Value);
        _connection.Open();
    }


    private Dictionary<Type, object> _repositories;
    private SqlConnection _connection;
    private SqlConnection _analyseMeConnection;

    #endregion
    /// <summary>
    /// Gets the repository by specified type.
    /// </summary>
    /// <typeparam name="TEntity">The type.</typeparam>
    /// <returns></returns>
    public IRepositories<TEntity> GetRepository<TEntity>() where TEntity : class
    {
        // Repositories are created lazily and cached per entity type, so repeated calls for the
        // same TEntity return the same instance bound to the shared context.
        if (_repositories == null) _repositories = new Dictionary<Type, object>();

        var type = typeof(TEntity);
        if (!_repositories.ContainsKey(type))
            _repositories[type] = new Repositories<TEntity>(_appDbContext);

        return (IRepositories<TEntity>)_repositories[type];
    }

    /// <summary>
    /// Used to commit changes in Database.
    /// </summary>
    /// <returns></returns>
    public bool SaveChanges()
    {
        // An explicit transaction wraps the save. If a DbUpdateException occurs, it is rolled back
        // and the method returns false. Any other exception escapes, and disposing the uncommitted
        // transaction in the using block rolls it back.
        using (IDbContextTransaction transaction = _appDbContext.Database.BeginTransaction())
        {
            try
            {
                _appDbContext.SaveChanges();
                transaction.Commit();
                return true;
            }
            catch (DbUpdateException DbUEx)
            {
                transaction.Rollback();
                _logger.LogError(CommonHelper.GetExceptionMessage("Exception thrown while DbContext save changes from", DbUEx));
                return false;
            }
        }
    }

    /// <summary>
    /// Used to commit changes in Database Async
    /// </summary>
    /// <returns></returns>
    public async Task<bool> SaveChangesAsync()
    {
        // The transaction is begun synchronously and only the save is awaited. Failure handling
        // matches SaveChanges: a DbUpdateException yields false, and other exceptions propagate.
        using (var dbContextTransaction = _appDbContext.Database.BeginTransaction())
        {
            try
            {
                await _appDbContext.SaveChangesAsync().ConfigureAwait(false);
                dbContextTransaction.Commit();
                return true;
            }
            catch (DbUpdateException DbUEx)
            {
                dbContextTransaction.Rollback();
                _logger.LogError(CommonHelper.GetExceptionMessage("Exception thrown while DbContext save changes from", DbUEx));
                return false;
            }
        }
    }

    /// <summary>
    /// Dotnet the dispose.
    /// </summary>
    public void Dispose()
    {
        Dispose(true);
        GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Virtual class for dispose the db context
    /// </summary>
    /// <param name="disposing">certified value for dispose all</param>
    protected virtual void Dispose(bool disposing)
    {
        // The flag makes repeated Dispose calls no-ops.
        if (disposed)
        {
            return;
        }

        if (disposing && _appDbContext != null)
        {
            _appDbContext.Dispose();
            // The held connection is disposed only in the same branch as the context, that is,
            // when disposing is true and the context is not null.
            _connection.Dispose();
        }

        disposed = true;
    }

    /// <summary>
    /// Execute the stored procedure
    /// </summary>
    /// <typeparam name="TEntity">The type name</typeparam>
    /// <param name="SpName">The procedure name</param>
    /// <returns></returns>
    public async Task<List<TEntity>> ExecuteStoredProcedure<TEntity>(string SpName) where TEntity : class
    {
        // SpName is sent as raw SQL text rather than a procedure name, so it must be a full
        // statement such as an EXEC call, and its result columns must map onto TEntity.
        return await _appDbContext.Set<TEntity>().FromSqlRaw(SpName).ToListAsync();
    }

    /// <summary>
    /// Execute the stored procedure with params
    /// </summary>
    /// <typeparam name="TEntity">The type name</typeparam>
    /// <param name="SpName">The procedure name</param>
    /// <param name="param">The sql parameters</param>
    /// <returns></returns>
    public async Task<List<TEntity>> ExecuteStoredProcedureWithParams<TEntity>(string SpName, SqlParameter[] param) where TEntity : class
    {
        // A null array is replaced by an empty one so FromSqlRaw always receives a parameter list.
        // The SQL text must refer to the parameters by their names.
        return await _appDbContext.Set<TEntity>().FromSqlRaw(SpName, param ?? Array.Empty<SqlParameter>()).ToListAsync();
    }

    /// <summary>
    /// Execute the stored procedure with out response 
    /// </summary>
    /// <typeparam name="TEntity">The type name</typeparam>
    /// <param name="SpName">The procedure name</param>
    /// <returns></returns>
    public Task<T> ExecuteSPWithAdoParams<T>(string SpName, SqlParameter[] inputOutputParams) where T : class
    {
        // The command runs synchronously on the held connection, and the result is wrapped in an
        // already completed task.
        SqlCommand command = new(SpName, _connection);
        command.CommandType = CommandType.StoredProcedure;

        string outputParamName = "";
        foreach (var param in inputOutputParams)
        {
            if (param.Direction == ParameterDirection.Output)
            {
                // Output parameters are re-created as fixed-length char of size 500, whatever type
                // the caller gave. If several are passed, only the last one's name is kept and
                // read back.
                command.Parameters.Add(param.ParameterName, SqlDbType.Char, 500);
                command.Parameters[param.ParameterName].Direction = ParameterDirection.Output;
                outputParamName = param.ParameterName;
            }
            else
            {
                // A null value is turned into DBNull so that ADO.NET sends SQL NULL rather than
                // leaving the parameter out.
                command.Parameters.AddWithValue(param.ParameterName, param.Value ?? DBNull.Value);
            }
        }
        command.ExecuteNonQuery();

        var value = command.Parameters[outputParamName].Value;
        // Convert.ToString yields an empty string for both null and DBNull, so an unset output
        // comes back as "" instead of DBNull.
        return Task.FromResult((T)(string.IsNullOrEmpty(Convert.ToString(value)) ? "" : value));
    }
    public Task<Dictionary<string, object>> ExecuteSPWithAdoParamsAndReturnDictionary<T>(string SpName, SqlParameter[] inputOutputParams, bool useAnalyseMeConnection = false) where T : class
    {
        // The flag chooses which connection field runs the command. Unlike the other ADO helpers,
        // this one keeps the caller's SqlDbType and Size for outputs.
        SqlCommand command = new(SpName, useAnalyseMeConnection ? _analyseMeConnection : _connection);
        command.CommandType = CommandType.StoredProcedure;

        var paramsToDictionary = new Dictionary<string, object>();
        foreach (var param in inputOutputParams)
        {
            if (param.Direction == ParameterDirection.Output)
            {
                command.Parameters.Add(param.ParameterName, param.SqlDbType, param.Size);
                command.Parameters[param.ParameterName].Direction = ParameterDirection.Output;
            }
            else
            {
                command.Parameters.AddWithValue(param.ParameterName, param.Value ?? DBNull.Value);
            }
        }
        try
        {
            command.ExecuteNonQuery();
        }
        catch (Exception)
        {
            throw;
        }

        // Output values exist only after execution, so a second pass collects them, keyed by
        // parameter name. For example, an output parameter named @Id that the procedure sets to 7
        // yields the entry "@Id" → 7.
        foreach (var param in inputOutputParams)
        {
            if (param.Direction == ParameterDirection.Output)
            {
                var value = command.Parameters[param.ParameterName].Value;
                paramsToDictionary.Add(param.ParameterName, value);
            }
        }

        return Task.FromResult(paramsToDictionary);
    }
    /// <summary>
    /// Execute the stored procedure
    /// </summary>
    /// <typeparam name="TEntity">The type name</typeparam>
    /// <param name="SpName">The procedure name</param>
    /// <returns></returns>
    public async Task<int> ExecuteStoredProcedure(string SpName, SqlParameter[] param = null)
    {
        // Returns the count that ExecuteSqlRawAsync reports for the raw statement. A null
        // parameter array becomes an empty one.
        return await _appDbContext.Database.ExecuteSqlRawAsync(SpName, param ?? Array.Empty<SqlParameter>());;
    }

    /// <summary>
    /// Execute the stored procedure with out response 
    /// </summary>
    /// <typeparam name="TEntity">The type name</typeparam>
    /// <param name="SpName">The procedure name</param>
    /// <returns></returns>
    public Task<Sp_OutputAndReturnValueModel<T>> ExecuteSPWithAdoParamsAndReturnValue<T>(string SpName, SqlParameter[] inputOutputParams) where T : class
    {
        SqlCommand command = new(SpName, _connection);
        command.CommandType = CommandType.StoredProcedure;

        string outputParamName = "";
        string returnParamName = "";
        foreach (var param in inputOutputParams)
        {
            if (param.Direction == ParameterDirection.Output)
            {
                // Like ExecuteSPWithAdoParams, outputs are read as char of size 500 and only the
                // last output name is kept. A ReturnValue parameter is registered the same way.
                command.Parameters.Add(param.ParameterName, SqlDbType.Char, 500);
                command.Parameters[param.ParameterName].Direction = ParameterDirection.Output;
                outputParamName = param.ParameterName;
            }
            else if (param.Direction == ParameterDirection.ReturnValue)
            {
                command.Parameters.Add(param.ParameterName, SqlDbType.Char, 500);
                command.Parameters[param.ParameterName].Direction = ParameterDirection.ReturnValue;
                returnParamName = param.ParameterName;
            }
            else
            {
                command.Parameters.AddWithValue(param.ParameterName, param.Value ?? DBNull.Value);
            }
        }
        command.ExecuteNonQuery();

        object value = null;
        int returnValue = 0;
        // Each value is read only when a parameter of that direction was supplied. Otherwise the
        // output stays null and the return value stays 0.
        if (!string.IsNullOrEmpty(outputParamName))
        {
            value = command.Parameters[outputParamName].Value;
        }

        if (!string.IsNullOrEmpty(returnParamName))
        {
            // The procedure's return value is unboxed directly as an int.
            returnValue = (int)command.Parameters[returnParamName].Value;
        }
        
        return Task.FromResult(new Sp_OutputAndReturnValueModel<T>
        {
            OutputValue = (T)(string.IsNullOrEmpty(Convert.ToString(value)) ? "" : value),
            ReturnValue = returnValue
        });
       
    }

    /// <summary>
    /// Execute the stored procedure and return Data table
    /// </summary>
    /// <typeparam name="TEntity">The type name</typeparam>
    /// <param name="SpName">The procedure name</param>
    /// <returns></returns>
    public async Task<System.Data.DataTable?> ExecuteStoredProcedureAndReturnDatatable(string SpName, SqlParameter[] param = null, bool useAnalyseMeConnection = false)
    {
        SqlCommand command = new(SpName, useAnalyseMeConnection ? _analyseMeConnection : _connection);
        command.CommandType = CommandType.StoredProcedure;

        // Only names and values are copied, so every parameter is sent as an input regardless of
        // its Direction. A null array adds none.
        foreach (var sqlParameter in param ?? Array.Empty<SqlParameter>())
        {
            command.Parameters.AddWithValue(sqlParameter.ParameterName, sqlParameter.Value ?? DBNull.Value);
        }

        using var sqlDataAdapter = new SqlDataAdapter(command);
        DataTable dataTable = new DataTable();
        // Fill leaves an already open connection open, so the held connection stays usable for
        // later calls. The table holds the first result set.
        sqlDataAdapter.Fill(dataTable);

        return dataTable;
    }



}
