/*
 * Generic repository over one EF Core DbSet, taken from the context passed in. Queries return
 * unexecuted IQueryable so callers can add filters before running them. Add, Delete and Update
 * only change tracking state and return the resulting EntityState, leaving the save to whoever
 * owns the context.
 */
using Microsoft.EntityFrameworkCore;
using System.Diagnostics.CodeAnalysis;
using System.Linq.Expressions;

namespace Prirobex.Provider.Repository
{
    [ExcludeFromCodeCoverage]
    public class Repositories<TEntity> : IRepositories<TEntity> where TEntity : class
    {
        readonly DbSet<TEntity> _entities;

        public Repositories(DbContext dbContext)
        {
            _entities = dbContext?.Set<TEntity>();
        }

        public EntityState Add(TEntity entity)
        {
            return _entities.Add(entity).State;
        }

        public IQueryable<TEntity> FindBy(Expression<Func<TEntity, bool>> predicate)
        {
            return _entities.Where(predicate);
        }

        public IQueryable<TEntity> GetAll()
        {
            return _entities;
        }
        public IQueryable<TEntity> GetAll(string include)
        {
            // include is a navigation path string that EF resolves when the query runs.
            return _entities.Include(include);
        }

        public EntityState Delete(TEntity entity)
        {
            return _entities.Remove(entity).State;
        }

        public virtual EntityState Update(TEntity entity)
        {
            return _entities.Update(entity).State;
        }
    }
}
