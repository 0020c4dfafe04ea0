/*
 * Gives Entity Framework Core access to one SQL Server database through a list of typed table
 * sets, one per entity type. A caller either passes prepared options, as dependency injection
 * does, or uses the parameterless constructor. When the context first needs its options, EF Core
 * calls OnConfiguring. That method adds a fixed SQL Server connection only if the caller's options
 * did not already choose a provider. All reads and writes then go through the DbSet properties,
 * which share this context's change tracker and connection.
 */
using Microsoft.EntityFrameworkCore;

namespace Prirobex.Data.Models;

public partial class SelbeNorContext : DbContext
{
    /// <summary>
    /// With no options supplied, IsConfigured is false when OnConfiguring runs, so the context
    /// falls back to the SQL Server connection set there.
    /// </summary>
    public SelbeNorContext()
    {
    }

    /// <summary>
    /// Options that already name a provider make IsConfigured true, so OnConfiguring leaves them
    /// alone and these settings decide the database.
    /// </summary>
    public SelbeNorContext(DbContextOptions<SelbeNorContext> options)
        : base(options)
    {
    }

    /// <summary>
    /// The DbContext base constructor finds every public DbSet property that has a setter and
    /// assigns it an instance, so the setters must stay. The virtual modifier lets test doubles
    /// override a set. By convention each set's property name becomes its table name, so renaming a
    /// property changes the table EF Core queries. Removing a property takes its entity type out of
    /// the model if no navigation reaches that type.
    /// </summary>
    public virtual DbSet<ActivityLog> ActivityLogs { get; set; }

    public virtual DbSet<Alert> Alerts { get; set; }

    public virtual DbSet<AnaSensor> AnaSensors { get; set; }

    public virtual DbSet<ApplicationEvent> ApplicationEvents { get; set; }

    public virtual DbSet<Break> Breaks { get; set; }

    public virtual DbSet<CmeCount> CmeCounts { get; set; }

    public virtual DbSet<CmeCurrentFlow> CmeCurrentFlows { get; set; }

    public virtual DbSet<CmeDayTime> CmeDayTimes { get; set; }

    public virtual DbSet<CmeDevice> CmeDevices { get; set; }

    public virtual DbSet<CmeFlowArea> CmeFlowAreas { get; set; }

    public virtual DbSet<CmeHoliday> CmeHolidays { get; set; }

    public virtual DbSet<CmeStay> CmeStays { get; set; }

    public virtual DbSet<CmeStayArea> CmeStayAreas { get; set; }

    public virtual DbSet<CmeZone> CmeZones { get; set; }

    public virtual DbSet<CmeZoneData> CmeZoneDatas { get; set; }

    public virtual DbSet<Cmenotification> Cmenotifications { get; set; }

    public virtual DbSet<Cmremove> Cmremoves { get; set; }

    public virtual DbSet<Cpsetting> Cpsettings { get; set; }

    public virtual DbSet<CurMessageUpdate> CurMessageUpdates { get; set; }

    public virtual DbSet<CurrentMessage> CurrentMessages { get; set; }

    public virtual DbSet<CustomColName> CustomColNames { get; set; }

    public virtual DbSet<CustomMapping> CustomMappings { get; set; }

    public virtual DbSet<CustomMessage> CustomMessages { get; set; }

    public virtual DbSet<Customer> Customers { get; set; }

    public virtual DbSet<CustomerFirstCard> CustomerFirstCards { get; set; }

    public virtual DbSet<DbsourceConnection> DbsourceConnections { get; set; }

    public virtual DbSet<Definition> Definitions { get; set; }

    public virtual DbSet<EmailSetting> EmailSettings { get; set; }

    public virtual DbSet<Escalation> Escalations { get; set; }

    public virtual DbSet<EscalationGroup> EscalationGroups { get; set; }

    public virtual DbSet<EventHistory> EventHistories { get; set; }

    public virtual DbSet<EventInfo> EventInfos { get; set; }

    public virtual DbSet<Igtmessage> Igtmessages { get; set; }

    public virtual DbSet<Imsetting> Imsettings { get; set; }

    public virtual DbSet<Lbconnection> Lbconnections { get; set; }

    public virtual DbSet<Lbdata> Lbdatas { get; set; }

    public virtual DbSet<Lbdistance> Lbdistances { get; set; }

    public virtual DbSet<Lbenvironment> Lbenvironments { get; set; }

    public virtual DbSet<LbmarkerSetting> LbmarkerSettings { get; set; }

    public virtual DbSet<LbsiteInfo> LbsiteInfos { get; set; }

    public virtual DbSet<Lbtest> Lbtests { get; set; }

    public virtual DbSet<Lbtype> Lbtypes { get; set; }

    public virtual DbSet<LbzoneImage> LbzoneImages { get; set; }

    public virtual DbSet<LocBeaconGateWay> LocBeaconGateWays { get; set; }

    public virtual DbSet<LocationBeacon> LocationBeacons { get; set; }

    public virtual DbSet<LocationGateWay> LocationGateWays { get; set; }

    public virtual DbSet<ManualActivate> ManualActivates { get; set; }

    public virtual DbSet<MapItem> MapItems { get; set; }

    public virtual DbSet<MemberDefinition> MemberDefinitions { get; set; }

    public virtual DbSet<MemberGroup> MemberGroups { get; set; }

    public virtual DbSet<MemberSetting> MemberSettings { get; set; }

    public virtual DbSet<MessageData> MessageDatas { get; set; }

    public virtual DbSet<MessageInfo> MessageInfos { get; set; }

    public virtual DbSet<MessageItem> MessageItems { get; set; }

    public virtual DbSet<MessagePart> MessageParts { get; set; }

    public virtual DbSet<MsgScript> MsgScripts { get; set; }

    public virtual DbSet<Neimage> Neimages { get; set; }

    public virtual DbSet<NeoGateSetting> NeoGateSettings { get; set; }

    public virtual DbSet<Nmconnection> Nmconnections { get; set; }

    public virtual DbSet<Nmmachine> Nmmachines { get; set; }

    public virtual DbSet<Nmuser> Nmusers { get; set; }

    public virtual DbSet<NmuserUgroup> NmuserUgroups { get; set; }

    public virtual DbSet<NotifyEvent> NotifyEvents { get; set; }

    public virtual DbSet<NotifyGroup> NotifyGroups { get; set; }

    public virtual DbSet<PagerConSetting> PagerConSettings { get; set; }

    public virtual DbSet<PassThroughFilter> PassThroughFilters { get; set; }

    /// <summary>
    /// Here the table name comes from the property, not the type: PmegmdesirData is used rather
    /// than PmegmdesirDatum. The same holds for the other Datum sets below.
    /// </summary>
    public virtual DbSet<PmegmdesirDatum> PmegmdesirData { get; set; }

    public virtual DbSet<PmegmjackpDatum> PmegmjackpData { get; set; }

    public virtual DbSet<PmegmmeterDatum> PmegmmeterData { get; set; }

    public virtual DbSet<PmegmstatuDatum> PmegmstatuData { get; set; }

    public virtual DbSet<PmfieldDatum> PmfieldData { get; set; }

    public virtual DbSet<Pmsite> Pmsites { get; set; }

    public virtual DbSet<PmsiteEgm> PmsiteEgms { get; set; }

    public virtual DbSet<PmsiteUser> PmsiteUsers { get; set; }

    public virtual DbSet<PrintItem> PrintItems { get; set; }

    /// <summary>
    /// ProdCategorys is the table name EF Core expects by convention, so changing the spelling
    /// would point queries at a different table. SensorCategorys follows the same rule.
    /// </summary>
    public virtual DbSet<ProdCategory> ProdCategorys { get; set; }

    public virtual DbSet<ProdPrinter> ProdPrinters { get; set; }

    public virtual DbSet<Product> Products { get; set; }

    public virtual DbSet<Protocol> Protocols { get; set; }

    public virtual DbSet<ReportInfo> ReportInfos { get; set; }

    public virtual DbSet<ReportInfoUser> ReportInfoUsers { get; set; }

    public virtual DbSet<ScheduleCycle> ScheduleCycles { get; set; }

    public virtual DbSet<ScheduledEvent> ScheduledEvents { get; set; }

    public virtual DbSet<SensorBaseUnit> SensorBaseUnits { get; set; }

    public virtual DbSet<SensorCategory> SensorCategorys { get; set; }

    public virtual DbSet<SensorData> SensorDatas { get; set; }

    public virtual DbSet<ServiceDevice> ServiceDevices { get; set; }

    public virtual DbSet<SiteInfo> SiteInfos { get; set; }

    public virtual DbSet<Splitter> Splitters { get; set; }

    public virtual DbSet<SupdateClient> SupdateClients { get; set; }

    public virtual DbSet<SupdateData> SupdateDatas { get; set; }

    public virtual DbSet<TierCall> TierCalls { get; set; }

    public virtual DbSet<UserAvailCm> UserAvailCms { get; set; }

    public virtual DbSet<UserAvailUpdate> UserAvailUpdates { get; set; }

    public virtual DbSet<UserAvailable> UserAvailables { get; set; }

    public virtual DbSet<UserGroup> UserGroups { get; set; }

    public virtual DbSet<Venue> Venues { get; set; }

    public virtual DbSet<View1> View1s { get; set; }

    public virtual DbSet<VwSlotdispatch> VwSlotdispatches { get; set; }

    public virtual DbSet<Zone> Zones { get; set; }

    public virtual DbSet<ZoneSequence> ZoneSequences { get; set; }

    /// <summary>
    /// EF Core calls this after the constructor, when the context first builds its internal
    /// services. It runs before any query or save on the instance.
    /// </summary>
    protected override void OnConfiguring(DbContextOptionsBuilder optionsBuilder)
    {
        // Without this guard, a context built with another provider, such as an in-memory provider
        // in tests, would have a second provider registered. EF Core rejects that at startup.
        if (!optionsBuilder.IsConfigured)
        {
            // The doubled backslash in the C# literal produces a single backslash, which separates
            // the host from the named SQL Server instance. Trusted_Connection=True signs in with
            // the Windows identity of the running process, so that account needs rights on the
            // SelbeNor database.
            optionsBuilder.UseSqlServer("Server=dbhost.example\\SQLEXPRESS;Database=SelbeNor;Trusted_Connection=True;");
        }
    }
}
