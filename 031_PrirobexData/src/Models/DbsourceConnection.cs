/*
 * Settable properties only; every member except the two int ids is nullable.
 */
namespace Prirobex.Data.Models;

public class DbsourceConnection
{
    public int DbsourceConnectionId { get; set; }

    public int NmconnectionId { get; set; }

    public string? Username { get; set; }

    public string? Password { get; set; }

    public string? Dsn { get; set; }

    public bool? WindowsAuthentication { get; set; }

    public string? ServerName { get; set; }

    public string? Dbname { get; set; }

    public short? DbconnectionType { get; set; }

    /// <summary>
    /// LastUploadId is a long?, so null means no value is recorded, which is distinct from zero.
    /// </summary>
    public long? LastUploadId { get; set; }

    public string? ViewSpname { get; set; }

    public bool? IsFileDsn { get; set; }
}
