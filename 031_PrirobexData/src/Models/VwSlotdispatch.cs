/*
 * Holds one row of slot dispatch data: alert and transaction ids, gaming and database dates,
 * credit and debit amounts, asset and stand numbers, and transaction, card and employee details.
 * Most values are nullable, and only the two long ids are required.
 */
using System;

namespace Prirobex.Data.Models;

public partial class VwSlotdispatch
{
    /// <summary>
    /// Alertid and Transactionid are longs and non-nullable, so they read 0 when unset.
    /// </summary>
    public long Alertid { get; set; }

    public long Transactionid { get; set; }

    public DateTime? Gamingdate { get; set; }

    /// <summary>
    /// Amounts are whole-number ints, so they carry no fractional part.
    /// </summary>
    public int? Creditamt { get; set; }

    public int? Debitamt { get; set; }

    public int? Assetnum { get; set; }

    public int? Stand { get; set; }

    public string? Pcardid { get; set; }

    public string? Pfirstname { get; set; }

    public string? Plastname { get; set; }

    public DateTime? Dbdate { get; set; }

    public string? Transtype { get; set; }

    public string? Transdesc { get; set; }

    public string? Pcardtype { get; set; }

    public string? Bank { get; set; }

    public string? Zone { get; set; }

    public string? Empcardid { get; set; }

    public string? Efirstname { get; set; }

    public string? Elastname { get; set; }
}
