namespace Prirobex.Core.Exceptions
{
    /// <summary>What a provider throws when a record, a required field or a procedure's answer is missing; the controllers answer it with 404.</summary>
    public class NotFoundException : Exception
    {
        public NotFoundException(string message) : base(message)
        {
        }
    }
}
