/*
 * Settable properties only; EncryptedColumns and DateofBirthFormat are plain strings that start
 * null.
 */
namespace Prirobex.Data.Models;

public class MemberSetting
{
    public int MemberSettingId { get; set; }

    public DateTime? LastBirthDayClear { get; set; }

    public string EncryptedColumns { get; set; } = null!;

    public string DateofBirthFormat { get; set; } = null!;
}
