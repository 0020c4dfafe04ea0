/*
 * Holds update settings for one app: name, app and temporary directories, app type and an optional
 * server storage directory.
 */
namespace Prirobex.Data.Models;

public partial class SupdateData
{
    public int SupdateDataId { get; set; }

    public string AppName { get; set; } = null!;

    public string AppDirectory { get; set; } = null!;

    public string TempStoreDirectory { get; set; } = null!;

    public short? AppType { get; set; }

    public string? ServerStorageDirectory { get; set; }
}
