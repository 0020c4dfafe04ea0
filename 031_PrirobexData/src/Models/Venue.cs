/*
 * Holds one venue: name, open and close times, and a client-login display flag.
 */
using System;

namespace Prirobex.Data.Models;

public partial class Venue
{
    public int VenueId { get; set; }

    public string? VenueName { get; set; }

    public DateTime? TimeClosed { get; set; }

    public DateTime? TimeOpen { get; set; }

    public bool ShowClientLogin { get; set; }
}
