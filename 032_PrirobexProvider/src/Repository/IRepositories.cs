/*
 * Contract for a per-entity repository: queries come back as composable IQueryable, while write
 * methods report the EntityState the change leaves the entity in.
 */
using Microsoft.EntityFrameworkCore;
using System.Linq.Expressions;

namespace Prirobex.Provider.Repository
{
    public interface IRepositories<TEntity> where TEntity : class
    {
        IQueryable<TEntity> FindBy(Expression<Func<TEntity, bool>> predicate);
        IQueryable<TEntity> GetAll();
        IQueryable<TEntity> GetAll(string include);
        EntityState Add(TEntity entity);
        EntityState Delete(TEntity entity);
        EntityState Update(TEntity entity);
    }
}
