/*
 * Maps the SelbeNorContext entity types onto a SQL Server schema. For each type it sets the table
 * or view name, declares primary keys that EF Core cannot find by convention, renames columns
 * whose names differ from their properties, and fixes column types, lengths, Unicode handling and
 * nullability. EF Core calls OnModelCreating while it builds the model for the context and reuses
 * that model afterwards, so these settings shape every query and SaveChanges call the context
 * makes. The method only describes the schema and changes no database by itself. The last blocks
 * register keyless types for views, for tables mapped without a key and for the result classes
 * imported from Prirobex.Data.StoredProc.
 */
using System;
using Microsoft.EntityFrameworkCore;
using Prirobex.Data.StoredProc;

namespace Prirobex.Data.Models;

public partial class SelbeNorContext : DbContext
{
    /// <summary>
    /// EF Core runs this when it first needs the model for this context type and caches the result
    /// by default. An edit here therefore takes effect only in a freshly started process, and the
    /// database must already match whatever is configured.
    /// </summary>
    protected override void OnModelCreating(ModelBuilder modelBuilder)
    {
        // Sets the default database collation that EF Core applies when it creates or migrates the
        // database. SQL_Latin1_General_CP1_CI_AS compares case-insensitively but
        // accent-sensitively, so a filter on 'ABC' matches 'abc' but not 'ÀBC'. A database created
        // by other means keeps its own collation.
        modelBuilder.HasAnnotation("Relational:Collation", "SQL_Latin1_General_CP1_CI_AS");

        // Each Entity<T> block below configures one mapped type. Calling Entity<T> also adds T to
        // the model, so a type with no DbSet property stays mapped only because its block is here.
        modelBuilder.Entity<ActivityLog>(entity =>
        {
            // The key property ActiviityLogId is neither Id nor ActivityLogId, so the key
            // convention would not pick it up. Without this HasKey, model building would fail
            // because the entity would have no primary key.
            entity.HasKey(e => e.ActiviityLogId);

            // EF Core keeps the CLR property name but uses ActiviityLog_ID in the SQL it
            // generates. Renaming the property needs no schema change as long as this column
            // mapping stays.
            entity.Property(e => e.ActiviityLogId)
                .HasColumnName("ActiviityLog_ID");
            // SQL Server datetime stores fractional seconds in steps of roughly 3.33 ms, so a
            // value read back can differ slightly from the DateTime that was saved.
            // DateTime.MinValue lies outside its range and makes the save fail.
            entity.Property(e => e.DateTime)
                .HasColumnType("datetime")
                .HasColumnName("Date_Time");
            // A length plus IsUnicode(false) maps to varchar(500). EF Core does not trim longer
            // text: a 501-character message is refused by SQL Server when saved. Characters
            // outside the column's code page are not preserved.
            entity.Property(e => e.Message)
                .HasMaxLength(500)
                .IsUnicode(false);
            // Only the column name is set; this block declares no relationship for
            // NMConnection_ID. The same column name is mapped the same way in many later blocks.
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            // The column name is used exactly as written, with a lower-case first letter. Under
            // the case-insensitive collation above, SQL Server resolves omType and OmType to the
            // same column.
            entity.Property(e => e.OmType).HasColumnName("omType");
            // OutputTarget gets the same varchar shape as Message, but with a limit of 100
            // characters.
            entity.Property(e => e.OutputTarget)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        // AlertId is the type name followed by Id, so EF Core finds the key by convention. This
        // block therefore only renames columns and sets string shapes.
        modelBuilder.Entity<Alert>(entity =>
        {
            entity.Property(e => e.AlertId)
                .HasColumnName("Alert_ID");
            // This and the three other ...Pks columns in the block share one shape: non-Unicode,
            // at most 200 characters, with an upper-case PKs suffix in the column name. Each holds
            // a single string, so a value that grows past 200 characters fails on save.
            entity.Property(e => e.MemberGroupPks)
                .HasMaxLength(200)
                .IsUnicode(false)
                .HasColumnName("MemberGroupPKs");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.NotifyPks)
                .HasMaxLength(200)
                .IsUnicode(false)
                .HasColumnName("NotifyPKs");
            entity.Property(e => e.UserGroupPks)
                .HasMaxLength(200)
                .IsUnicode(false)
                .HasColumnName("UserGroupPKs");
            entity.Property(e => e.ZonePks)
                .HasMaxLength(200)
                .IsUnicode(false)
                .HasColumnName("ZonePKs");
        });

        // AnaSensor's key also follows the type-name convention; the block maps three
        // foreign-style id columns and three text columns.
        modelBuilder.Entity<AnaSensor>(entity =>
        {
            entity.Property(e => e.AnaSensorId)
                .HasColumnName("AnaSensor_ID");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.SensorBaseUnitId).HasColumnName("SensorBaseUnit_ID");
            entity.Property(e => e.SensorCategoryId).HasColumnName("SensorCategory_ID");
            entity.Property(e => e.SensorName)
                .HasMaxLength(100)
                .IsUnicode(false);
            // SensorPrefix allows only two characters. A three-character prefix is refused by SQL
            // Server at save time.
            entity.Property(e => e.SensorPrefix)
                .HasMaxLength(2)
                .IsUnicode(false);
            // The column is SError while the property is Serror; queries use the column spelling
            // shown.
            entity.Property(e => e.Serror)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("SError");
            // SIndex is renamed only. Its SQL type comes from the property type by EF Core's
            // default mapping.
            entity.Property(e => e.Sindex).HasColumnName("SIndex");
        });

        // ApplicationEvent carries two separate user columns, AuthNMUser_ID and NMUser_ID, and
        // several list-style text columns of differing length and naming.
        modelBuilder.Entity<ApplicationEvent>(entity =>
        {
            entity.Property(e => e.ApplicationEventId)
                .HasColumnName("ApplicationEvent_ID");
            // AuthNMUser_ID is mapped separately from NMUser_ID below; both are plain columns with
            // no relationship declared here.
            entity.Property(e => e.AuthNmuserId).HasColumnName("AuthNMUser_ID");
            entity.Property(e => e.DateTime)
                .HasColumnType("datetime")
                .HasColumnName("Date_Time");
            entity.Property(e => e.EventInfo)
                .HasMaxLength(400)
                .IsUnicode(false);
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            // IsRequired makes NotifyPks a NOT NULL column, so saving an ApplicationEvent whose
            // NotifyPks is null fails. The sibling UserGroupPks and Zonespks mappings in this
            // block do not call IsRequired.
            entity.Property(e => e.NotifyPks)
                .IsRequired()
                .HasMaxLength(200)
                .IsUnicode(false);
            // This column is limited to 100 characters, half the width of the other ...Pks columns
            // in this block. Its column name ends in upper-case PKS.
            entity.Property(e => e.ServiceDevicePks)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("ServiceDevicePKS");
            // No HasColumnName is given, so this column and Zonespks below are named exactly as
            // their properties.
            entity.Property(e => e.UserGroupPks)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.Zonespks)
                .HasMaxLength(200)
                .IsUnicode(false);
        });

        // Break's key follows the convention; only its column name and the 50-character BreakName
        // are configured.
        modelBuilder.Entity<Break>(entity =>
        {
            entity.Property(e => e.BreakId)
                .HasColumnName("Break_ID");
            entity.Property(e => e.BreakName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // The CMe... blocks that follow each pin a table name with ToTable and rename their key to
        // the CMe..._ID pattern.
        modelBuilder.Entity<CmeCount>(entity =>
        {
            // ToTable fixes the table as CMeCounts. Otherwise EF Core would derive the name from a
            // DbSet property or from the class name CmeCount.
            entity.ToTable("CMeCounts");

            entity.Property(e => e.CmeCountId).HasColumnName("CMeCount_ID");
            entity.Property(e => e.CmeFlowAreaId).HasColumnName("CMeFlowArea_ID");
            // Curtime is stored in a lower-case curtime column of type datetime, with the
            // precision limits noted for ActivityLog.
            entity.Property(e => e.Curtime)
                .HasColumnType("datetime")
                .HasColumnName("curtime");
            // EndTime sets only the column type; its column name stays EndTime.
            entity.Property(e => e.EndTime).HasColumnType("datetime");
            // innum and outnum are lower-case column names. Under the case-insensitive collation
            // they still match regardless of case in hand-written SQL.
            entity.Property(e => e.Innum).HasColumnName("innum");
            entity.Property(e => e.Outnum).HasColumnName("outnum");
        });

        modelBuilder.Entity<CmeCurrentFlow>(entity =>
        {
            // The table name CMeCurrentFLow is used exactly as written. Renaming it here without
            // renaming the table would break every query for this type.
            entity.ToTable("CMeCurrentFLow");

            entity.Property(e => e.CmeCurrentFlowId).HasColumnName("CMeCurrentFlow_ID");
            entity.Property(e => e.CmeFlowAreaId).HasColumnName("CMeFlowArea_ID");
        });

        // CMeDayTimes holds a StartTime and EndTime pair, both stored as datetime.
        modelBuilder.Entity<CmeDayTime>(entity =>
        {
            entity.ToTable("CMeDayTimes");

            entity.Property(e => e.CmeDayTimeId).HasColumnName("CMeDayTime_ID");
            entity.Property(e => e.EndTime).HasColumnType("datetime");
            entity.Property(e => e.StartTime).HasColumnType("datetime");
        });

        // CmeDevice maps three text columns, of which ExternalId and IPAdress get 30 characters
        // each.
        modelBuilder.Entity<CmeDevice>(entity =>
        {
            entity.ToTable("CMeDevices");

            entity.Property(e => e.CmeDeviceId).HasColumnName("CMeDevice_ID");
            entity.Property(e => e.DeviceName)
                .HasMaxLength(50)
                .IsUnicode(false);
            // ExternalId is capped at 30 characters here, while CmeFlowArea and CmeStayArea give
            // their External_ID columns 50.
            entity.Property(e => e.ExternalId)
                .HasMaxLength(30)
                .IsUnicode(false)
                .HasColumnName("External_ID");
            // The column is spelled IPAdress and allows 30 characters. The IPAddress columns of
            // LBConnections, NMConnections and other tables here allow 50.
            entity.Property(e => e.Ipadress)
                .HasMaxLength(30)
                .IsUnicode(false)
                .HasColumnName("IPAdress");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // CmeFlowArea links by column to both a CMe device and a zone, and records a LastDate as
        // datetime.
        modelBuilder.Entity<CmeFlowArea>(entity =>
        {
            entity.ToTable("CMeFlowAreas");

            entity.Property(e => e.CmeFlowAreaId).HasColumnName("CMeFlowArea_ID");
            // CMeDevice_ID here and in CmeStayArea is a plain renamed column; no navigation is
            // configured for it in this method.
            entity.Property(e => e.CmeDeviceId).HasColumnName("CMeDevice_ID");
            entity.Property(e => e.ExternalId)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("External_ID");
            entity.Property(e => e.LastDate).HasColumnType("datetime");
            entity.Property(e => e.Name)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // CMeHolidays stores each holiday's HDate as datetime, including a time-of-day part.
        modelBuilder.Entity<CmeHoliday>(entity =>
        {
            entity.ToTable("CMeHolidays");

            entity.Property(e => e.CmeHolidayId).HasColumnName("CMeHoliday_ID");
            entity.Property(e => e.Hdate)
                .HasColumnType("datetime")
                .HasColumnName("HDate");
        });

        // CmeStay mirrors the CmeCount time columns, a lower-case curtime and an EndTime, but
        // refers to a stay area instead of a flow area.
        modelBuilder.Entity<CmeStay>(entity =>
        {
            entity.ToTable("CMeStays");

            entity.Property(e => e.CmeStayId).HasColumnName("CMeStay_ID");
            entity.Property(e => e.CmeStayAreaId).HasColumnName("CMeStayArea_ID");
            entity.Property(e => e.Curtime)
                .HasColumnType("datetime")
                .HasColumnName("curtime");
            entity.Property(e => e.EndTime).HasColumnType("datetime");
        });

        // CmeStayArea has the same Name and External_ID widths as CmeFlowArea but no zone column.
        modelBuilder.Entity<CmeStayArea>(entity =>
        {
            entity.ToTable("CMeStayAreas");

            entity.Property(e => e.CmeStayAreaId).HasColumnName("CMeStayArea_ID");
            entity.Property(e => e.CmeDeviceId).HasColumnName("CMeDevice_ID");
            entity.Property(e => e.ExternalId)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("External_ID");
            entity.Property(e => e.Name)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // CMeZones has only two mapped columns: its own key and Zone_ID.
        modelBuilder.Entity<CmeZone>(entity =>
        {
            entity.ToTable("CMeZones");

            entity.Property(e => e.CmeZoneId).HasColumnName("CMeZone_ID");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // CmeZoneData keeps per-zone innum and outnum counts against a lower-case currentdate
        // datetime column.
        modelBuilder.Entity<CmeZoneData>(entity =>
        {
            entity.ToTable("CMeZoneDatas");

            entity.Property(e => e.CmeZoneDataId).HasColumnName("CMeZoneData_ID");
            entity.Property(e => e.Currentdate)
                .HasColumnType("datetime")
                .HasColumnName("currentdate");
            entity.Property(e => e.Innum).HasColumnName("innum");
            entity.Property(e => e.Outnum).HasColumnName("outnum");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // The table name CMENotifications uses a different capitalisation of the prefix than the
        // CMe tables above. It is used as written.
        modelBuilder.Entity<Cmenotification>(entity =>
        {
            entity.ToTable("CMENotifications");

            entity.Property(e => e.CmenotificationId).HasColumnName("CMENotification_ID");
            entity.Property(e => e.EndTime).HasColumnType("datetime");
            entity.Property(e => e.MsgCritical)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.MsgScript)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.StartTime).HasColumnType("datetime");
            // The property UseCmshiftTimes maps to UseCMShiftTimes; only the name is set.
            entity.Property(e => e.UseCmshiftTimes).HasColumnName("UseCMShiftTimes");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
            // ZonePks here allows 50 characters, while the ZonePKs column on Alert allows 200.
            // Values copied from one to the other can exceed this limit.
            entity.Property(e => e.ZonePks)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("ZonePKs");
        });

        // CmRemoves refer to a current message by CurrentMessage_ID and carry a 100-character
        // Definition.
        modelBuilder.Entity<Cmremove>(entity =>
        {
            entity.ToTable("CMRemoves");

            entity.Property(e => e.CmremoveId).HasColumnName("CMRemove_ID");
            entity.Property(e => e.CurrentMessageId).HasColumnName("CurrentMessage_ID");
            entity.Property(e => e.Definition)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        modelBuilder.Entity<Cpsetting>(entity =>
        {
            // CpsettingsId is neither Id nor CpsettingId, so the key has to be declared here or
            // model building fails.
            entity.HasKey(e => e.CpsettingsId);

            entity.ToTable("CPSettings");

            entity.Property(e => e.CpsettingsId)
                .HasColumnName("CPSettings_ID");
            // Cpname is NOT NULL and at most 10 characters; a null or an 11-character name fails
            // on save.
            entity.Property(e => e.Cpname)
                .IsRequired()
                .HasMaxLength(10)
                .IsUnicode(false)
                .HasColumnName("CPName");
        });

        // CurMessageUpdate holds many of the same id columns as CurrentMessage below, but
        // MemberName is only 50 characters here against 100 there.
        modelBuilder.Entity<CurMessageUpdate>(entity =>
        {
            entity.Property(e => e.CurMessageUpdateId)
                .HasColumnName("CurMessageUpdate_ID");
            entity.Property(e => e.CmupdateType).HasColumnName("CMUpdateType");
            entity.Property(e => e.CurrentMessageId).HasColumnName("CurrentMessage_ID");
            entity.Property(e => e.MachineId).HasColumnName("Machine_ID");
            // Machine_IDString is the text counterpart of the numeric-looking Machine_ID column
            // above; both are mapped independently.
            entity.Property(e => e.MachineIdstring)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("Machine_IDString");
            entity.Property(e => e.MemberGroupId).HasColumnName("MemberGroup_ID");
            entity.Property(e => e.MemberName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.NmmachineId).HasColumnName("NMMachine_ID");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.UserAvailableId).HasColumnName("UserAvailable_ID");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
            entity.Property(e => e.ZoneSequenceId).HasColumnName("ZoneSequence_ID");
        });

        // CurrentMessage has the widest mapping in the model: a convention key, many renamed id
        // columns, several text columns and six datetime columns.
        modelBuilder.Entity<CurrentMessage>(entity =>
        {
            entity.Property(e => e.CurrentMessageId)
                .HasColumnName("CurrentMessage_ID");
            entity.Property(e => e.AlertId).HasColumnName("Alert_ID");
            // Three CustomMapping columns with numeric suffixes are mapped one by one. Adding a
            // fourth needs its own line, because nothing here generates them.
            entity.Property(e => e.CustomMappingId1).HasColumnName("CustomMapping_ID1");
            entity.Property(e => e.CustomMappingId2).HasColumnName("CustomMapping_ID2");
            entity.Property(e => e.CustomMappingId3).HasColumnName("CustomMapping_ID3");
            entity.Property(e => e.DirectTarget)
                .HasMaxLength(100)
                .IsUnicode(false);
            // Dpr maps to the upper-case column DPR at up to 100 characters.
            entity.Property(e => e.Dpr)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("DPR");
            entity.Property(e => e.EscalationId).HasColumnName("Escalation_ID");
            entity.Property(e => e.LastDefinition)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.MachineId).HasColumnName("Machine_ID");
            entity.Property(e => e.MachineIdstring)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("Machine_IDString");
            entity.Property(e => e.MemberGroupId).HasColumnName("MemberGroup_ID");
            entity.Property(e => e.MemberName)
                .HasMaxLength(100)
                .IsUnicode(false);
            // Memberid is not renamed, so the column name keeps this exact casing and does not
            // match MemberId used in other tables.
            entity.Property(e => e.Memberid)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NmmachineId).HasColumnName("NMMachine_ID");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.ProductId).HasColumnName("Product_ID");
            entity.Property(e => e.ProductName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.ScheduledEventId).HasColumnName("ScheduledEvent_ID");
            entity.Property(e => e.ServiceOnoff).HasColumnName("ServiceONOFF");
            // TimeEscalated1, TimeEscalated2 and TimeFinalised set only a datetime type and keep
            // their property names as column names.
            entity.Property(e => e.TimeEscalated1).HasColumnType("datetime");
            entity.Property(e => e.TimeEscalated2).HasColumnType("datetime");
            entity.Property(e => e.TimeFinalised).HasColumnType("datetime");
            // Unlike the escalation times, TimeNotified1 and TimeReceived get underscored column
            // names, Time_Notified1 and Time_Received.
            entity.Property(e => e.TimeNotified1)
                .HasColumnType("datetime")
                .HasColumnName("Time_Notified1");
            entity.Property(e => e.TimeReceived)
                .HasColumnType("datetime")
                .HasColumnName("Time_Received");
            entity.Property(e => e.UserAvailableId).HasColumnName("UserAvailable_ID");
            entity.Property(e => e.UserTargetId).HasColumnName("UserTarget_ID");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
            entity.Property(e => e.ZoneSequenceId).HasColumnName("ZoneSequence_ID");
        });

        // CustomColName maps only its key and a 50-character ColumnName.
        modelBuilder.Entity<CustomColName>(entity =>
        {
            entity.Property(e => e.CustomColNameId)
                .HasColumnName("CustomColName_ID");
            entity.Property(e => e.ColumnName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // CustomMapping refers to CustomColName through CustomColName_ID and stores an identifier
        // and a display value of up to 100 characters each.
        modelBuilder.Entity<CustomMapping>(entity =>
        {
            entity.Property(e => e.CustomMappingId)
                .HasColumnName("CustomMapping_ID");
            entity.Property(e => e.CustomColNameId).HasColumnName("CustomColName_ID");
            entity.Property(e => e.CustomIdentifier)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.DisplayValue)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        // CustomMessage stores device and location text plus an 800-character MessageInfo, the
        // longest varchar in its block.
        modelBuilder.Entity<CustomMessage>(entity =>
        {
            entity.Property(e => e.CustomMessageId)
                .HasColumnName("CustomMessage_ID");
            entity.Property(e => e.DeviceAddress)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.DeviceName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.LocationName)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.MessageInfo)
                .HasMaxLength(800)
                .IsUnicode(false);
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
        });

        // Customer's name fields all allow 60 characters; MemberId allows 50.
        modelBuilder.Entity<Customer>(entity =>
        {
            entity.Property(e => e.CustomerId)
                .HasColumnName("Customer_ID");
            // Dob gets a 60-character text mapping instead of a datetime type, so the database
            // holds it as text; NotifyReverseDate below is the only datetime column here.
            entity.Property(e => e.Dob)
                .HasMaxLength(60)
                .IsUnicode(false)
                .HasColumnName("DOB");
            entity.Property(e => e.FirstName)
                .HasMaxLength(60)
                .IsUnicode(false);
            entity.Property(e => e.FullName)
                .HasMaxLength(60)
                .IsUnicode(false);
            entity.Property(e => e.LastName)
                .HasMaxLength(60)
                .IsUnicode(false);
            entity.Property(e => e.MemberGroupId).HasColumnName("MemberGroup_ID");
            entity.Property(e => e.MemberId)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.NotifyReverseDate).HasColumnType("datetime");
        });

        // CustomerFirstCard has no id columns besides its key, only four text columns.
        modelBuilder.Entity<CustomerFirstCard>(entity =>
        {
            entity.Property(e => e.CustomerFirstCardId)
                .HasColumnName("CustomerFirstCard_ID");
            entity.Property(e => e.CustomerInfo)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.CustomerName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.LastServInfo)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MemberId)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // DbsourceConnection groups connection details: a type flag, names, a DSN of up to 300
        // characters, a file-DSN flag and login fields.
        modelBuilder.Entity<DbsourceConnection>(entity =>
        {
            entity.ToTable("DBSourceConnections");

            entity.Property(e => e.DbsourceConnectionId)
                .HasColumnName("DBSourceConnection_ID");
            // DbconnectionType is renamed to DBConnectionType; its SQL type follows the property
            // type.
            entity.Property(e => e.DbconnectionType).HasColumnName("DBConnectionType");
            entity.Property(e => e.Dbname)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("DBName");
            // DSN allows 300 characters, far more than the 50 allowed for ServerName and DBName.
            entity.Property(e => e.Dsn)
                .HasMaxLength(300)
                .IsUnicode(false)
                .HasColumnName("DSN");
            entity.Property(e => e.IsFileDsn).HasColumnName("IsFileDSN");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.Password)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ServerName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Username)
                .HasMaxLength(50)
                .IsUnicode(false);
            // ViewSPName allows 150 characters.
            entity.Property(e => e.ViewSpname)
                .HasMaxLength(150)
                .IsUnicode(false)
                .HasColumnName("ViewSPName");
        });

        // Definition maps only its key and a 100-character DefName.
        modelBuilder.Entity<Definition>(entity =>
        {
            entity.Property(e => e.DefinitionId)
                .HasColumnName("Definition_ID");
            entity.Property(e => e.DefName)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        // EmailSetting stores a sender address of up to 200 characters and SMTP server details
        // tied to an NMConnection_ID.
        modelBuilder.Entity<EmailSetting>(entity =>
        {
            entity.Property(e => e.EmailSettingId)
                .HasColumnName("EmailSetting_ID");
            entity.Property(e => e.AddressFrom)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.Password)
                .HasMaxLength(50)
                .IsUnicode(false);
            // The column is named SMPTPort exactly as written here, which differs from the SMTP
            // spelling of the two columns that follow.
            entity.Property(e => e.Smptport).HasColumnName("SMPTPort");
            entity.Property(e => e.Smtpserver)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("SMTPServer");
            entity.Property(e => e.SmtpuserName)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("SMTPUserName");
        });

        // Escalation links by column to an escalation group, a notify event and a user group.
        modelBuilder.Entity<Escalation>(entity =>
        {
            entity.Property(e => e.EscalationId)
                .HasColumnName("Escalation_ID");
            entity.Property(e => e.EscName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.EscalationGroupId).HasColumnName("EscalationGroup_ID");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.UserGroupId).HasColumnName("UserGroup_ID");
        });

        // EscalationGroup maps a key and a 50-character GroupName.
        modelBuilder.Entity<EscalationGroup>(entity =>
        {
            entity.Property(e => e.EscalationGroupId)
                .HasColumnName("EscalationGroup_ID");
            entity.Property(e => e.GroupName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // EventHistory configures no key here. EF Core must find one by convention among
        // properties this block does not mention, or model building fails.
        modelBuilder.Entity<EventHistory>(entity =>
        {
            // The table name is the singular EventHistory, not a plural form derived from a DbSet
            // name.
            entity.ToTable("EventHistory");

            // Date is mapped as 50-character text rather than datetime, so sorting on it in SQL
            // orders characters, not points in time.
            entity.Property(e => e.Date)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.DeviceName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Message)
                .HasMaxLength(100)
                .IsUnicode(false);
            // This column is ServiceDeviceID without an underscore, unlike the ServiceDevice_ID
            // columns on ServiceDevice, UserAvailable and UserAvailUpdate.
            entity.Property(e => e.ServiceDeviceId).HasColumnName("ServiceDeviceID");
            entity.Property(e => e.Type)
                .HasMaxLength(50)
                .IsUnicode(false);
            // UsersAvaillUpdateID also drops the underscore used by the UsersAvaillUpdate_ID key
            // column on UserAvailUpdate.
            entity.Property(e => e.UsersAvaillUpdateId).HasColumnName("UsersAvaillUpdateID");
        });

        // EventInfo stores a 50-character event name and a 100-character message text.
        modelBuilder.Entity<EventInfo>(entity =>
        {
            entity.Property(e => e.EventInfoId)
                .HasColumnName("EventInfo_ID");
            entity.Property(e => e.EventName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MessageInText)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        modelBuilder.Entity<Igtmessage>(entity =>
        {
            // The table is IGTMessages; the key column becomes IGTMessage_ID.
            entity.ToTable("IGTMessages");

            entity.Property(e => e.IgtmessageId)
                .HasColumnName("IGTMessage_ID");
            // decimal(18, 0) keeps no fractional digits, so an Amount of 12.75 is not stored with
            // its .75. Up to 18 whole digits fit.
            entity.Property(e => e.Amount).HasColumnType("decimal(18, 0)");
            // EntireString allows 300 characters. A longer string is refused on save rather than
            // cut.
            entity.Property(e => e.EntireString)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.MemberGroupId).HasColumnName("MemberGroup_ID");
            entity.Property(e => e.MemberName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.MemberNumber)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        modelBuilder.Entity<Imsetting>(entity =>
        {
            // ImsettingsId is neither Id nor ImsettingId, so the key is declared explicitly, as
            // for Cpsetting.
            entity.HasKey(e => e.ImsettingsId);

            entity.ToTable("IMSettings");

            entity.Property(e => e.ImsettingsId)
                .HasColumnName("IMSettings_ID");
            // AllowTls maps to AllowTLS; only the name is set.
            entity.Property(e => e.AllowTls).HasColumnName("AllowTLS");
            entity.Property(e => e.AlternatePassword)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.AlternateUserName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.HostName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.Password)
                .HasMaxLength(50)
                .IsUnicode(false);
            // ResourcesToIgnore is a single 100-character string.
            entity.Property(e => e.ResourcesToIgnore)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.UserName)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        modelBuilder.Entity<Lbconnection>(entity =>
        {
            // LmconnectIonId matches neither Id nor LbconnectionId, so it is set as the key.
            // HasName fixes the primary key constraint as PK_LMConnections, the name migrations
            // will use instead of one derived from the table name LBConnections.
            entity.HasKey(e => e.LmconnectIonId).HasName("PK_LMConnections");

            entity.ToTable("LBConnections");

            entity.Property(e => e.LmconnectIonId).HasColumnName("LMConnectIon_ID");
            entity.Property(e => e.ConnectionName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Ipaddress)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IPAddress");
            // TimeoutMs is renamed to TimeoutMS. NMConnections and ServiceDevices map a similar
            // property spelled TimeOutMs to TimeOutMS.
            entity.Property(e => e.TimeoutMs).HasColumnName("TimeoutMS");
        });

        // Lbdata ties a beacon and a gateway by column and stores two coordinate pairs.
        modelBuilder.Entity<Lbdata>(entity =>
        {
            entity.ToTable("LBDatas");

            entity.Property(e => e.LbdataId).HasColumnName("LBData_ID");
            entity.Property(e => e.LocationBeaconId).HasColumnName("LocationBeacon_ID");
            entity.Property(e => e.LocationGatewayId).HasColumnName("LocationGateway_ID");
            // Four coordinate columns, XPos, XPos2, YPos and YPos2, are renamed individually.
            // Their SQL types follow the property types.
            entity.Property(e => e.Xpos).HasColumnName("XPos");
            entity.Property(e => e.Xpos2).HasColumnName("XPos2");
            entity.Property(e => e.Ypos).HasColumnName("YPos");
            entity.Property(e => e.Ypos2).HasColumnName("YPos2");
        });

        // Lbdistance refers to an Lbtest through LBTest_ID.
        modelBuilder.Entity<Lbdistance>(entity =>
        {
            entity.ToTable("LBDistances");

            entity.Property(e => e.LbdistanceId).HasColumnName("LBDistance_ID");
            entity.Property(e => e.LbtestId).HasColumnName("LBTest_ID");
        });

        modelBuilder.Entity<Lbenvironment>(entity =>
        {
            // LbenviromentId does not match the type name Lbenvironment plus Id, so the key must
            // be declared. The column keeps the LBEnviroment_ID spelling.
            entity.HasKey(e => e.LbenviromentId);

            entity.ToTable("LBEnvironments");

            entity.Property(e => e.LbenviromentId).HasColumnName("LBEnviroment_ID");
            // DBlevel keeps a lower-case tail; LocationBeacon and Lbtest map their Dblevel
            // properties to the same column name.
            entity.Property(e => e.Dblevel).HasColumnName("DBlevel");
            entity.Property(e => e.LocationBeaconId).HasColumnName("LocationBeacon_ID");
            // This block refers to two gateways, LocationGateway_ID and LocationGateway2_ID, while
            // Lbtest and LbsiteInfo carry only one.
            entity.Property(e => e.LocationGateway2Id).HasColumnName("LocationGateway2_ID");
            entity.Property(e => e.LocationGatewayId).HasColumnName("LocationGateway_ID");
            // TestName is NOT NULL here, but the Lbtest mapping of a TestName of the same width is
            // not marked required.
            entity.Property(e => e.TestName)
                .IsRequired()
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // LBMarkerSettings maps only its key and a 50-character FontName.
        modelBuilder.Entity<LbmarkerSetting>(entity =>
        {
            entity.ToTable("LBMarkerSettings");

            entity.Property(e => e.LbmarkerSettingId).HasColumnName("LBMarkerSetting_ID");
            entity.Property(e => e.FontName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // LbsiteInfo stores beacon settings as text, including a height value in a 50-character
        // column.
        modelBuilder.Entity<LbsiteInfo>(entity =>
        {
            entity.ToTable("LBSiteInfos");

            entity.Property(e => e.LbsiteInfoId).HasColumnName("LBSiteInfo_ID");
            // BeaconHeightCm is a text column, not a numeric one, so arithmetic on it has to
            // happen after reading.
            entity.Property(e => e.BeaconHeightCm)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.BeaconPrefix)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.LocationBeaconId).HasColumnName("LocationBeacon_ID");
            entity.Property(e => e.LocationGatewayId).HasColumnName("LocationGateway_ID");
            // Rssicalculation maps to RSSICalculation; its type comes from the property.
            entity.Property(e => e.Rssicalculation).HasColumnName("RSSICalculation");
        });

        // Lbtest links a beacon type, a beacon and a gateway and stores a DBlevel.
        modelBuilder.Entity<Lbtest>(entity =>
        {
            entity.ToTable("LBTests");

            entity.Property(e => e.LbtestId).HasColumnName("LBTest_ID");
            entity.Property(e => e.Dblevel).HasColumnName("DBlevel");
            entity.Property(e => e.LbtypeId).HasColumnName("LBType_ID");
            entity.Property(e => e.LocationBeaconId).HasColumnName("LocationBeacon_ID");
            entity.Property(e => e.LocationGatewayId).HasColumnName("LocationGateway_ID");
            entity.Property(e => e.TestName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // LBTypes maps a 50-character BeaconType against the LBType_ID key used by Lbtest and
        // LocationBeacon.
        modelBuilder.Entity<Lbtype>(entity =>
        {
            entity.ToTable("LBTypes");

            entity.Property(e => e.LbtypeId).HasColumnName("LBType_ID");
            entity.Property(e => e.BeaconType)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // LBZoneImages stores an image per zone in a fixed-length column.
        modelBuilder.Entity<LbzoneImage>(entity =>
        {
            entity.ToTable("LBZoneImages");

            entity.Property(e => e.LbzoneImageId).HasColumnName("LBZoneImage_ID");
            // A fixed length of 8000 means the column always takes the full 8000 units. Shorter
            // values are padded to that length when stored, so data read back is 8000 long even if
            // less was written.
            entity.Property(e => e.ImageData)
                .HasMaxLength(8000)
                .IsFixedLength();
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // LocBeaconGateWay pairs a beacon with a gateway, each by a renamed id column.
        modelBuilder.Entity<LocBeaconGateWay>(entity =>
        {
            entity.Property(e => e.LocBeaconGatewayId)
                .HasColumnName("LocBeaconGateway_ID");
            entity.Property(e => e.LocationBeaconId).HasColumnName("LocationBeacon_ID");
            entity.Property(e => e.LocationGatewayId).HasColumnName("LocationGateway_ID");
        });

        // LocationBeacon maps name and tag text, a DBlevel, a beacon type reference and a signal
        // timeout.
        modelBuilder.Entity<LocationBeacon>(entity =>
        {
            entity.Property(e => e.LocationBeaconId)
                .HasColumnName("LocationBeacon_ID");
            entity.Property(e => e.BeaconName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.BeaconTag)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Dblevel).HasColumnName("DBlevel");
            entity.Property(e => e.LbtypeId).HasColumnName("LBType_ID");
            // SignalTimeOutMs is renamed to SignalTimeOutMS.
            entity.Property(e => e.SignalTimeOutMs).HasColumnName("SignalTimeOutMS");
        });

        // LocationGateWay maps an IPAddress of 50 characters, a position pair and references to a
        // zone and a zone sequence.
        modelBuilder.Entity<LocationGateWay>(entity =>
        {
            entity.Property(e => e.LocationGatewayId)
                .HasColumnName("LocationGateway_ID");
            entity.Property(e => e.GateWayName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Ipaddress)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IPAddress");
            entity.Property(e => e.Xpos).HasColumnName("XPos");
            entity.Property(e => e.Ypos).HasColumnName("YPos");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
            entity.Property(e => e.ZoneSequenceId).HasColumnName("ZoneSequence_ID");
        });

        modelBuilder.Entity<ManualActivate>(entity =>
        {
            entity.Property(e => e.ManualActivateId)
                .HasColumnName("ManualActivate_ID");
            // NotifyEventPks is NOT NULL with up to 250 characters, so a ManualActivate cannot be
            // saved without it.
            entity.Property(e => e.NotifyEventPks)
                .IsRequired()
                .HasMaxLength(250)
                .IsUnicode(false)
                .HasColumnName("NotifyEventPKs");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // MapItem maps a DB column name of up to 70 characters and short fill and separator
        // strings of 10 characters each.
        modelBuilder.Entity<MapItem>(entity =>
        {
            entity.Property(e => e.MapItemId)
                .HasColumnName("MapItem_ID");
            entity.Property(e => e.DbcolumnName)
                .HasMaxLength(70)
                .IsUnicode(false)
                .HasColumnName("DBColumnName");
            // FillEndChars, FillStartChars and SeperationString are each limited to 10 characters.
            entity.Property(e => e.FillEndChars)
                .HasMaxLength(10)
                .IsUnicode(false);
            entity.Property(e => e.FillStartChars)
                .HasMaxLength(10)
                .IsUnicode(false);
            entity.Property(e => e.GeneralPartName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MapParentId).HasColumnName("MapParent_ID");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            // NmpartName is only renamed to NMPartName; no length or type is set, so its column
            // type comes from EF Core's default mapping.
            entity.Property(e => e.NmpartName).HasColumnName("NMPartName");
            entity.Property(e => e.SeperationString)
                .HasMaxLength(10)
                .IsUnicode(false);
        });

        // The key property MemberDefInitionId maps to the MemberDefInition_ID column with that
        // exact casing.
        modelBuilder.Entity<MemberDefinition>(entity =>
        {
            entity.Property(e => e.MemberDefInitionId)
                .HasColumnName("MemberDefInition_ID");
            entity.Property(e => e.LastDefinition)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.MemberId)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MemberName)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        // MemberGroup stores a 30-character GroupIdentifier and a 50-character GroupName.
        modelBuilder.Entity<MemberGroup>(entity =>
        {
            entity.Property(e => e.MemberGroupId)
                .HasColumnName("MemberGroup_ID");
            entity.Property(e => e.GroupIdentifier)
                .HasMaxLength(30)
                .IsUnicode(false);
            entity.Property(e => e.GroupName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // MemberSetting keeps a date-format string, a 200-character list column and the time of
        // the last birthday clear.
        modelBuilder.Entity<MemberSetting>(entity =>
        {
            entity.Property(e => e.MemberSettingId)
                .HasColumnName("MemberSetting_ID");
            entity.Property(e => e.DateofBirthFormat)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.EncryptedColumns)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.LastBirthDayClear).HasColumnType("datetime");
        });

        // MessageData repeats many CurrentMessage columns, but with narrower text: MemberName and
        // ProductName are limited to 50 characters here against 100 there.
        modelBuilder.Entity<MessageData>(entity =>
        {
            entity.Property(e => e.MessageDataId)
                .HasColumnName("MessageData_ID");
            entity.Property(e => e.AlertId).HasColumnName("Alert_ID");
            entity.Property(e => e.Definition)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.Escalations)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MachineId).HasColumnName("Machine_ID");
            entity.Property(e => e.MachineIdstring)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("Machine_IDString");
            entity.Property(e => e.MemberGroupId).HasColumnName("MemberGroup_ID");
            entity.Property(e => e.MemberId)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MemberName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.NmmachineId).HasColumnName("NMMachine_ID");
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.ProductName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ScheduledEventId).HasColumnName("ScheduledEvent_ID");
            // Testcol4 is mapped to a lower-case testcol4 column of 50 characters; removing the
            // mapping while the property remains would make EF Core look for a column named
            // Testcol4.
            entity.Property(e => e.Testcol4)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("testcol4");
            entity.Property(e => e.TimeFinalised).HasColumnType("datetime");
            // This table uses Time_Notified without a number, while CurrentMessage maps
            // Time_Notified1.
            entity.Property(e => e.TimeNotified)
                .HasColumnType("datetime")
                .HasColumnName("Time_Notified");
            entity.Property(e => e.TimePageFirstSent).HasColumnType("datetime");
            entity.Property(e => e.TimeReceived)
                .HasColumnType("datetime")
                .HasColumnName("Time_Received");
            entity.Property(e => e.UserTargetId).HasColumnName("UserTarget_ID");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
            entity.Property(e => e.ZoneSequenceId).HasColumnName("ZoneSequence_ID");
        });

        modelBuilder.Entity<MessageInfo>(entity =>
        {
            // ValueGeneratedNever stops EF Core from treating the key as database-generated, so
            // every new MessageInfo must be given its own id before saving. Two new rows left at
            // the default value would collide on the primary key.
            entity.Property(e => e.MessageInfoId)
                .ValueGeneratedNever()
                .HasColumnName("MessageInfo_ID");
            entity.Property(e => e.DisplayText)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MessageText)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ProtocolId).HasColumnName("Protocol_ID");
        });

        // MessageItem ties a 50-character Prefix to a notify event.
        modelBuilder.Entity<MessageItem>(entity =>
        {
            entity.Property(e => e.MessageItemId)
                .HasColumnName("MessageItem_ID");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.Prefix)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // MessagePart names a part of up to 50 characters within a protocol, referred to by
        // Protocol_ID.
        modelBuilder.Entity<MessagePart>(entity =>
        {
            entity.Property(e => e.MessagePartId)
                .HasColumnName("MessagePart_ID");
            entity.Property(e => e.MessagePartName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ProtocolId).HasColumnName("Protocol_ID");
        });

        // MsgScript stores single code lines of up to 500 characters.
        modelBuilder.Entity<MsgScript>(entity =>
        {
            entity.Property(e => e.MsgScriptId)
                .HasColumnName("MsgScript_ID");
            entity.Property(e => e.CodeLine)
                .HasMaxLength(500)
                .IsUnicode(false);
        });

        // NEImages stores an event image against a notify event.
        modelBuilder.Entity<Neimage>(entity =>
        {
            entity.ToTable("NEImages");

            entity.Property(e => e.NeimageId)
                .HasColumnName("NEImage_ID");
            // The legacy SQL Server image type holds large binary data without a length limit in
            // this mapping.
            entity.Property(e => e.EventImage).HasColumnType("image");
            entity.Property(e => e.ImageName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
        });

        modelBuilder.Entity<NeoGateSetting>(entity =>
        {
            entity.Property(e => e.NeogateSettingId)
                .HasColumnName("NeogateSetting_ID");
            // CurrentSendingId maps to CurrentSendingID without an underscore.
            entity.Property(e => e.CurrentSendingId).HasColumnName("CurrentSendingID");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.Password)
                .HasMaxLength(50)
                .IsUnicode(false);
            // SmscentreNo is a 50-character text column named SMSCentreNo, while SmsportNo below
            // is only renamed.
            entity.Property(e => e.SmscentreNo)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("SMSCentreNo");
            entity.Property(e => e.SmsportNo).HasColumnName("SMSPortNo");
            entity.Property(e => e.UserId)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        modelBuilder.Entity<Nmconnection>(entity =>
        {
            // NMConnections is referenced by the NMConnection_ID columns of many tables in this
            // method. None of those blocks declares a relationship to it.
            entity.ToTable("NMConnections");

            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            // CommPort here is optional text of up to 20 characters; ServiceDevice maps its
            // CommPort as required with 10.
            entity.Property(e => e.CommPort)
                .HasMaxLength(20)
                .IsUnicode(false);
            // CPSettings_ID here has the same column name as the key column of CPSettings.
            entity.Property(e => e.CpsettingsId).HasColumnName("CPSettings_ID");
            entity.Property(e => e.DeviceName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.HeartBeatChars)
                .HasMaxLength(20)
                .IsUnicode(false);
            entity.Property(e => e.Ipaddress)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IPAddress");
            entity.Property(e => e.Password)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.SplitterId).HasColumnName("Splitter_ID");
            entity.Property(e => e.TimeOutMs).HasColumnName("TimeOutMS");
            entity.Property(e => e.Username)
                .HasMaxLength(50)
                .IsUnicode(false);
            // The property WaitforReadOnconnect maps to WaitforReadONConnect.
            entity.Property(e => e.WaitforReadOnconnect).HasColumnName("WaitforReadONConnect");
            // WebAddess is not renamed, so its column keeps this exact spelling, and it allows 300
            // characters.
            entity.Property(e => e.WebAddess)
                .HasMaxLength(300)
                .IsUnicode(false);
        });

        // NMMachines carries both its own key and a separate Machine_ID column, plus a zone
        // reference.
        modelBuilder.Entity<Nmmachine>(entity =>
        {
            entity.ToTable("NMMachines");

            entity.Property(e => e.NmmachineId).HasColumnName("NMMachine_ID");
            entity.Property(e => e.MachineId).HasColumnName("Machine_ID");
            entity.Property(e => e.MachineIdentifier)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MachineName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // NMUsers maps the user's names, contact details and login name, each with its own length
        // limit.
        modelBuilder.Entity<Nmuser>(entity =>
        {
            entity.ToTable("NMUsers");

            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.Email)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.FirstName)
                .HasMaxLength(50)
                .IsUnicode(false);
            // ImuserName maps to IMUserName with up to 100 characters, twice the width of
            // NmuserName below.
            entity.Property(e => e.ImuserName)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("IMUserName");
            entity.Property(e => e.LastName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.MobilePhone)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.NmuserName)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("NMUserName");
            entity.Property(e => e.OtherNames)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Password)
                .HasMaxLength(20)
                .IsUnicode(false);
        });

        modelBuilder.Entity<NmuserUgroup>(entity =>
        {
            // NMUserUGroups has its own key besides the user and group id columns. No unique index
            // on that pair is configured here, so the same pair can appear in more than one row.
            entity.ToTable("NMUserUGroups");

            entity.Property(e => e.NmuserUgroupId).HasColumnName("NMUserUGroup_ID");
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.UserGroupId).HasColumnName("UserGroup_ID");
        });

        // NotifyEvent maps references to an escalation group, a notify group, a user group and
        // another notify event.
        modelBuilder.Entity<NotifyEvent>(entity =>
        {
            entity.Property(e => e.NotifyEventId)
                .HasColumnName("NotifyEvent_ID");
            // DispathComplete maps to Dispath_Complete exactly as spelled.
            entity.Property(e => e.DispathComplete).HasColumnName("Dispath_Complete");
            entity.Property(e => e.EscalationGroupId).HasColumnName("EscalationGroup_ID");
            entity.Property(e => e.Identifier)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NotName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NotifyGroupId).HasColumnName("NotifyGroup_ID");
            entity.Property(e => e.ReverseIdentifier)
                .HasMaxLength(100)
                .IsUnicode(false);
            // ReverseNotifyEvent_ID names a second notify event in the same table, alongside the
            // 100-character ReverseIdentifier.
            entity.Property(e => e.ReverseNotifyEventId).HasColumnName("ReverseNotifyEvent_ID");
            entity.Property(e => e.UserGroupId).HasColumnName("UserGroup_ID");
        });

        modelBuilder.Entity<NotifyGroup>(entity =>
        {
            entity.Property(e => e.NotifyGroupId)
                .HasColumnName("NotifyGroup_ID");
            entity.Property(e => e.GroupName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.IconName)
                .HasMaxLength(100)
                .IsUnicode(false);
            // ImageBytes uses the legacy image type, as do UserGroup and Zone further down.
            entity.Property(e => e.ImageBytes).HasColumnType("image");
        });

        // PagerConSetting maps only its key and its connection column.
        modelBuilder.Entity<PagerConSetting>(entity =>
        {
            entity.Property(e => e.PagerConSettingId)
                .HasColumnName("PagerConSetting_ID");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
        });

        // PassThroughFilter stores the notify events and zones it lets through as two
        // 200-character strings.
        modelBuilder.Entity<PassThroughFilter>(entity =>
        {
            entity.Property(e => e.PassThroughFilterId)
                .HasColumnName("PassThroughFilter_ID");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.NotifyEvents)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.Zones)
                .HasMaxLength(200)
                .IsUnicode(false);
        });

        modelBuilder.Entity<PmegmdesirDatum>(entity =>
        {
            // Keyless types are never tracked: EF Core cannot insert, update or delete
            // PMEGMDesirData rows through SaveChanges. Two identical rows come back as two
            // separate objects.
            entity.HasNoKey();

            // The table name is PMEGMDesirData, as written.
            entity.ToTable("PMEGMDesirData");

            entity.Property(e => e.DateValue).HasColumnType("datetime");
            entity.Property(e => e.FieldDataId).HasColumnName("FieldData_ID");
            entity.Property(e => e.ReadTime).HasColumnType("datetime");
            // Site_EGM_ID uses the same naming as the PMSite_EGM_ID key column of PMSiteEGMs; no
            // relationship between them is declared.
            entity.Property(e => e.SiteEgmId).HasColumnName("Site_EGM_ID");
            entity.Property(e => e.TextValue)
                .HasMaxLength(300)
                .IsUnicode(false);
            // updatedTime is a lower-case datetime column, separate from ReadTime and DateValue
            // above.
            entity.Property(e => e.UpdatedTime)
                .HasColumnType("datetime")
                .HasColumnName("updatedTime");
        });

        // This block configures the same columns as the PMEGMDesirData block against
        // PMEGMJackpData. A change to one of the four PMEGM blocks is not carried over to the
        // others.
        modelBuilder.Entity<PmegmjackpDatum>(entity =>
        {
            entity.HasNoKey();

            entity.ToTable("PMEGMJackpData");

            entity.Property(e => e.DateValue).HasColumnType("datetime");
            entity.Property(e => e.FieldDataId).HasColumnName("FieldData_ID");
            entity.Property(e => e.ReadTime).HasColumnType("datetime");
            entity.Property(e => e.SiteEgmId).HasColumnName("Site_EGM_ID");
            entity.Property(e => e.TextValue)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.UpdatedTime)
                .HasColumnType("datetime")
                .HasColumnName("updatedTime");
        });

        // Same keyless column layout, mapped to PMEGMMeterData.
        modelBuilder.Entity<PmegmmeterDatum>(entity =>
        {
            entity.HasNoKey();

            entity.ToTable("PMEGMMeterData");

            entity.Property(e => e.DateValue).HasColumnType("datetime");
            entity.Property(e => e.FieldDataId).HasColumnName("FieldData_ID");
            entity.Property(e => e.ReadTime).HasColumnType("datetime");
            entity.Property(e => e.SiteEgmId).HasColumnName("Site_EGM_ID");
            entity.Property(e => e.TextValue)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.UpdatedTime)
                .HasColumnType("datetime")
                .HasColumnName("updatedTime");
        });

        // Same keyless column layout again, mapped to PMEGMStatuData exactly as spelled.
        modelBuilder.Entity<PmegmstatuDatum>(entity =>
        {
            entity.HasNoKey();

            entity.ToTable("PMEGMStatuData");

            entity.Property(e => e.DateValue).HasColumnType("datetime");
            entity.Property(e => e.FieldDataId).HasColumnName("FieldData_ID");
            entity.Property(e => e.ReadTime).HasColumnType("datetime");
            entity.Property(e => e.SiteEgmId).HasColumnName("Site_EGM_ID");
            entity.Property(e => e.TextValue)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.UpdatedTime)
                .HasColumnType("datetime")
                .HasColumnName("updatedTime");
        });

        modelBuilder.Entity<PmfieldDatum>(entity =>
        {
            // PmfieldDataId does not match PmfieldDatum plus Id, so the key is declared. The
            // constraint name PK_FieldData does not follow the table name PMFieldData.
            entity.HasKey(e => e.PmfieldDataId).HasName("PK_FieldData");

            entity.ToTable("PMFieldData");

            entity.Property(e => e.PmfieldDataId)
                .HasColumnName("PMFieldData_ID");
            entity.Property(e => e.Field)
                .HasMaxLength(60)
                .IsUnicode(false);
            // NamespacePath allows 700 characters, the widest varchar in this model apart from the
            // 800-character MessageInfo on CustomMessage.
            entity.Property(e => e.NamespacePath)
                .HasMaxLength(700)
                .IsUnicode(false);
            entity.Property(e => e.ParentPath)
                .HasMaxLength(300)
                .IsUnicode(false);
        });

        // PMSites stores one site's address, venue id and three timestamps for read, receive and
        // warning.
        modelBuilder.Entity<Pmsite>(entity =>
        {
            entity.ToTable("PMSites");

            entity.Property(e => e.PmsiteId)
                .HasColumnName("PMSite_ID");
            // IPAddress is NOT NULL here, unlike the IPAddress columns of the other tables in this
            // method.
            entity.Property(e => e.Ipaddress)
                .IsRequired()
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IPAddress");
            entity.Property(e => e.LastRead).HasColumnType("datetime");
            entity.Property(e => e.LastReceive).HasColumnType("datetime");
            entity.Property(e => e.LastWarnTime).HasColumnType("datetime");
            entity.Property(e => e.SiteName)
                .HasMaxLength(100)
                .IsUnicode(false);
            // VenueId is required text of up to 50 characters in a lower-case venueId column.
            // Venue and Zone instead map their VenueId to Venue_ID without a length.
            entity.Property(e => e.VenueId)
                .IsRequired()
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("venueId");
        });

        modelBuilder.Entity<PmsiteEgm>(entity =>
        {
            // PMSiteEGMs links to a site by PMSite_ID and stores two short text identifiers.
            entity.ToTable("PMSiteEGMs");

            entity.Property(e => e.PmsiteEgmId).HasColumnName("PMSite_EGM_ID");
            // egmElectronicId is limited to 20 characters; interfaceId below allows 50.
            entity.Property(e => e.EgmElectronicId)
                .HasMaxLength(20)
                .IsUnicode(false)
                .HasColumnName("egmElectronicId");
            entity.Property(e => e.InterfaceId)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("interfaceId");
            entity.Property(e => e.PmsiteId).HasColumnName("PMSite_ID");
        });

        modelBuilder.Entity<PmsiteUser>(entity =>
        {
            entity.ToTable("PMSiteUsers");

            // PMSiteUsers keeps contact details and a send flag per user, referring to a site info
            // row through SiteInfo_ID.
            entity.Property(e => e.PmsiteUserId).HasColumnName("PMSiteUser_ID");
            entity.Property(e => e.EmailAddress)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.MobileNumber)
                .HasMaxLength(50)
                .IsUnicode(false);
            // SendSmsemail maps to SendSMSEmail; only the name is set.
            entity.Property(e => e.SendSmsemail).HasColumnName("SendSMSEmail");
            entity.Property(e => e.SiteInfoId).HasColumnName("SiteInfo_ID");
            entity.Property(e => e.UserName)
                .HasMaxLength(150)
                .IsUnicode(false);
        });

        // PrintItem maps only a key and a 50-character ItemName.
        modelBuilder.Entity<PrintItem>(entity =>
        {
            entity.Property(e => e.PrintItemId)
                .HasColumnName("PrintItem_ID");
            entity.Property(e => e.ItemName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // ProdCategory links a category to an escalation group, a connection and a printer by id
        // columns.
        modelBuilder.Entity<ProdCategory>(entity =>
        {
            entity.Property(e => e.ProdCategoryId)
                .HasColumnName("ProdCategory_ID");
            entity.Property(e => e.CategoryName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.EscalationGroupId).HasColumnName("EscalationGroup_ID");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.ProdPrinterId).HasColumnName("ProdPrinter_ID");
        });

        // ProdPrinter stores a 100-character address and name and a 200-character status.
        modelBuilder.Entity<ProdPrinter>(entity =>
        {
            entity.Property(e => e.ProdPrinterId)
                .HasColumnName("ProdPrinter_ID");
            entity.Property(e => e.Address)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.PrinterName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.PrinterStatus)
                .HasMaxLength(200)
                .IsUnicode(false);
        });

        // Product refers to ProdCategory through ProdCategory_ID and stores an identifier and a
        // name of up to 100 characters each.
        modelBuilder.Entity<Product>(entity =>
        {
            entity.Property(e => e.ProductId)
                .HasColumnName("Product_ID");
            entity.Property(e => e.ProdCategoryId).HasColumnName("ProdCategory_ID");
            entity.Property(e => e.ProductIdentifier)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.ProductName)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        modelBuilder.Entity<Protocol>(entity =>
        {
            entity.Property(e => e.ProtocolId)
                .HasColumnName("Protocol_ID");
            // EndCharacter allows 2 characters while StartCharacter below allows 50, so a
            // 3-character end marker is refused on save.
            entity.Property(e => e.EndCharacter)
                .HasMaxLength(2)
                .IsUnicode(false);
            entity.Property(e => e.ProtocolName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.StartCharacter)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // ReportInfo stores its filter sets as separate non-Unicode strings whose widths range
        // from 50 to 100 characters.
        modelBuilder.Entity<ReportInfo>(entity =>
        {
            entity.Property(e => e.ReportInfoId)
                .HasColumnName("ReportInfo_ID");
            entity.Property(e => e.AppEventInts)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.DayOfWeekEnumVals)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.EscGroupInts)
                .HasMaxLength(50)
                .IsUnicode(false);
            // Escints maps to the upper-case column ESCInts, unlike the other ...Ints columns,
            // which keep their property names.
            entity.Property(e => e.Escints)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("ESCInts");
            entity.Property(e => e.GroupInts)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.LastReportDate).HasColumnType("datetime");
            entity.Property(e => e.NotGroupInts)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.NotifyInts)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.ProdInts)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.ReportName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.TierInts)
                .HasMaxLength(100)
                .IsUnicode(false);
            // TimeofDay is stored as a full datetime, so it carries a date part as well.
            entity.Property(e => e.TimeofDay).HasColumnType("datetime");
            entity.Property(e => e.ZoneInts)
                .HasMaxLength(75)
                .IsUnicode(false);
        });

        // ReportInfoUser links a report to a user through ReportInfo_ID and NMUser_ID.
        modelBuilder.Entity<ReportInfoUser>(entity =>
        {
            entity.Property(e => e.ReportInfoUserId)
                .HasColumnName("ReportInfoUser_ID");
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.ReportInfoId).HasColumnName("ReportInfo_ID");
        });

        // ScheduleCycle stores the time of the next event and of the last event, both as datetime.
        modelBuilder.Entity<ScheduleCycle>(entity =>
        {
            entity.Property(e => e.ScheduleCycleId)
                .HasColumnName("ScheduleCycle_ID");
            entity.Property(e => e.EventTime).HasColumnType("datetime");
            entity.Property(e => e.LastEvent).HasColumnType("datetime");
        });

        // ScheduledEvent ties a cycle, a notify event and a zone to a first-event time, a
        // next-cycle time and a 200-character custom message.
        modelBuilder.Entity<ScheduledEvent>(entity =>
        {
            entity.Property(e => e.ScheduledEventId)
                .HasColumnName("ScheduledEvent_ID");
            entity.Property(e => e.CustomMessage)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.FirstEvent).HasColumnType("datetime");
            entity.Property(e => e.NextCycle).HasColumnType("datetime");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.ScheduleCycleId).HasColumnName("ScheduleCycle_ID");
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
        });

        // SensorBaseUnit stores a 50-character IPAddress, identifier and name and a connection
        // reference.
        modelBuilder.Entity<SensorBaseUnit>(entity =>
        {
            entity.Property(e => e.SensorBaseUnitId)
                .HasColumnName("SensorBaseUnit_ID");
            entity.Property(e => e.Ipaddress)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IPAddress");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.UnitIdentifier)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.UnitName)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // SensorCategory refers to a zone sequence by ZoneSequence_ID.
        modelBuilder.Entity<SensorCategory>(entity =>
        {
            entity.Property(e => e.SensorCategoryId)
                .HasColumnName("SensorCategory_ID");
            entity.Property(e => e.CategoryName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.ZoneSequenceId).HasColumnName("ZoneSequence_ID");
        });

        // SensorData records a reading time as Time_Received and a state string of up to 10
        // characters for an AnaSensor.
        modelBuilder.Entity<SensorData>(entity =>
        {
            entity.Property(e => e.SensorDataId).HasColumnName("SensorData_ID");
            entity.Property(e => e.AnaSensorId).HasColumnName("AnaSensor_ID");
            // Kstate maps to KState, limited to 10 characters.
            entity.Property(e => e.Kstate)
                .HasMaxLength(10)
                .IsUnicode(false)
                .HasColumnName("KState");
            entity.Property(e => e.TimeReceived)
                .HasColumnType("datetime")
                .HasColumnName("Time_Received");
        });

        modelBuilder.Entity<ServiceDevice>(entity =>
        {
            entity.Property(e => e.ServiceDeviceId).HasColumnName("ServiceDevice_ID");
            // AppDeviceToken is non-Unicode with no length set, so a string property maps to
            // varchar(max) and is not length-checked by the database.
            entity.Property(e => e.AppDeviceToken).IsUnicode(false);
            // CommPort is NOT NULL and at most 10 characters, stricter than the CommPort column of
            // NMConnections.
            entity.Property(e => e.CommPort)
                .IsRequired()
                .HasMaxLength(10)
                .IsUnicode(false);
            entity.Property(e => e.DeviceAddress)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.DeviceName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.Ipaddress)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IPAddress");
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.TimeOutMs).HasColumnName("TimeOutMS");
        });

        // SiteInfo holds site paths, times and a fixed-length RegData column.
        modelBuilder.Entity<SiteInfo>(entity =>
        {
            entity.Property(e => e.SiteInfoId)
                .HasColumnName("SiteInfo_ID");
            entity.Property(e => e.ImagePath)
                .HasMaxLength(350)
                .IsUnicode(false);
            entity.Property(e => e.LastClearTime).HasColumnType("datetime");
            entity.Property(e => e.MapFileDirectory)
                .HasMaxLength(300)
                .IsUnicode(false);
            // RegData is fixed-length but, unlike its neighbours, not marked non-Unicode. Shorter
            // values are padded to 350 when stored, so a value read back can carry trailing
            // padding.
            entity.Property(e => e.RegData)
                .IsFixedLength()
                .HasMaxLength(350);
            entity.Property(e => e.ServiceLogFilePath)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.SiteName)
                .HasMaxLength(200)
                .IsUnicode(false);
            // The three site-time columns are full datetime values, so each carries a date with
            // its time of day.
            entity.Property(e => e.TimeMemberClear).HasColumnType("datetime");
            entity.Property(e => e.TimeSiteClosed).HasColumnType("datetime");
            entity.Property(e => e.TimeSiteOpen).HasColumnType("datetime");
        });

        modelBuilder.Entity<Splitter>(entity =>
        {
            entity.Property(e => e.SplitterId)
                .HasColumnName("Splitter_ID");
            entity.Property(e => e.EndChars)
                .HasMaxLength(8)
                .IsUnicode(false);
            entity.Property(e => e.SplitterName)
                .HasMaxLength(50)
                .IsUnicode(false);
            // StartChars is NOT NULL with up to 8 characters, while EndChars above may be left
            // empty.
            entity.Property(e => e.StartChars)
                .IsRequired()
                .HasMaxLength(8)
                .IsUnicode(false);
        });

        modelBuilder.Entity<SupdateClient>(entity =>
        {
            // SUpdateClients records each computer's last update date and the version string it
            // reported.
            entity.ToTable("SUpdateClients");

            entity.Property(e => e.SupdateClientId)
                .HasColumnName("SUpdateClient_ID");
            entity.Property(e => e.ComputerName)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.LastUpdateDate).HasColumnType("datetime");
            entity.Property(e => e.LastUpdateVersion)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        modelBuilder.Entity<SupdateData>(entity =>
        {
            // SUpdateDatas keeps an application name and three directory paths of up to 300
            // characters each.
            entity.ToTable("SUpdateDatas");

            entity.Property(e => e.SupdateDataId).HasColumnName("SUpdateData_ID");
            entity.Property(e => e.AppDirectory)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.AppName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ServerStorageDirectory)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.TempStoreDirectory)
                .HasMaxLength(300)
                .IsUnicode(false);
        });

        // TierCall refers to a member group through MemberGroup_ID.
        modelBuilder.Entity<TierCall>(entity =>
        {
            entity.Property(e => e.TierCallId)
                .HasColumnName("TierCall_ID");
            entity.Property(e => e.MemberGroupId).HasColumnName("MemberGroup_ID");
        });

        // UserAvailCMs links an availability row, a current message and a notify event through
        // three renamed id columns.
        modelBuilder.Entity<UserAvailCm>(entity =>
        {
            entity.ToTable("UserAvailCMs");

            entity.Property(e => e.UserAvailCmId).HasColumnName("UserAvailCM_ID");
            entity.Property(e => e.CurrentMessageId).HasColumnName("CurrentMessage_ID");
            entity.Property(e => e.NotifyEventId).HasColumnName("NotifyEvent_ID");
            entity.Property(e => e.UserAvailableId).HasColumnName("UserAvailable_ID");
        });

        modelBuilder.Entity<UserAvailUpdate>(entity =>
        {
            // UsersAvaillUpdateId does not match UserAvailUpdate plus Id, so the key is declared.
            // HasName fixes the constraint as PK_UsersAvailUpdate, which is spelled differently
            // from the key column UsersAvaillUpdate_ID.
            entity.HasKey(e => e.UsersAvaillUpdateId).HasName("PK_UsersAvailUpdate");

            entity.Property(e => e.UsersAvaillUpdateId)
                .HasColumnName("UsersAvaillUpdate_ID");
            entity.Property(e => e.BreakId).HasColumnName("Break_ID");
            entity.Property(e => e.DateTimeAdded).HasColumnType("datetime");
            // Devices, NotifyEvents, NotifyGroups and Zones here use the same widths as the
            // matching UserAvailable columns. Copying values between the two types stays within
            // the limits only while the widths stay equal.
            entity.Property(e => e.Devices)
                .HasMaxLength(60)
                .IsUnicode(false);
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.NotifyEvents)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.NotifyGroups)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.ServiceDevice2Id).HasColumnName("ServiceDevice2_ID");
            entity.Property(e => e.ServiceDeviceId).HasColumnName("ServiceDevice_ID");
            entity.Property(e => e.Zones)
                .HasMaxLength(200)
                .IsUnicode(false);
        });

        // UserAvailable has the columns of UserAvailUpdate plus break, call and IM status fields,
        // and its key follows the type-name convention.
        modelBuilder.Entity<UserAvailable>(entity =>
        {
            entity.Property(e => e.UserAvailableId).HasColumnName("UserAvailable_ID");
            entity.Property(e => e.BreakEndedTime).HasColumnType("datetime");
            entity.Property(e => e.BreakId).HasColumnName("Break_ID");
            entity.Property(e => e.BreakStartTime).HasColumnType("datetime");
            entity.Property(e => e.CallFinishedTime).HasColumnType("datetime");
            entity.Property(e => e.DateTimeAdded).HasColumnType("datetime");
            entity.Property(e => e.Devices)
                .HasMaxLength(60)
                .IsUnicode(false);
            // Imstatus maps to IMStatus with up to 50 characters.
            entity.Property(e => e.Imstatus)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("IMStatus");
            entity.Property(e => e.LastCallTime).HasColumnType("datetime");
            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
            entity.Property(e => e.NotifyEvents)
                .HasMaxLength(300)
                .IsUnicode(false);
            entity.Property(e => e.NotifyGroups)
                .HasMaxLength(200)
                .IsUnicode(false);
            entity.Property(e => e.ServiceDevice2Id).HasColumnName("ServiceDevice2_ID");
            entity.Property(e => e.ServiceDeviceId).HasColumnName("ServiceDevice_ID");
            entity.Property(e => e.Zones)
                .HasMaxLength(200)
                .IsUnicode(false);
        });

        // UserGroup stores a group name, an icon name, an image in the legacy image type and a
        // 50-character pager group number.
        modelBuilder.Entity<UserGroup>(entity =>
        {
            entity.Property(e => e.UserGroupId)
                .HasColumnName("UserGroup_ID");
            entity.Property(e => e.GroupName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.IconName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ImageBytes).HasColumnType("image");
            entity.Property(e => e.PagerGroupNumber)
                .HasMaxLength(50)
                .IsUnicode(false);
        });

        // Venue keeps opening and closing times as datetime and a 100-character name.
        modelBuilder.Entity<Venue>(entity =>
        {
            entity.Property(e => e.VenueId)
                .HasColumnName("Venue_ID");
            entity.Property(e => e.TimeClosed).HasColumnType("datetime");
            entity.Property(e => e.TimeOpen).HasColumnType("datetime");
            entity.Property(e => e.VenueName)
                .HasMaxLength(100)
                .IsUnicode(false);
        });

        modelBuilder.Entity<View1>(entity =>
        {
            // View_1 has no key, so EF Core reads it only as query results and never tracks or
            // saves its rows.
            entity.HasNoKey();

            // ToView maps the type to a database view, so migrations do not try to create a table
            // for it.
            entity.ToView("View_1");

            entity.Property(e => e.NmuserId).HasColumnName("NMUser_ID");
        });

        // vw_slotdispatch is also read without a key. Each of its columns is mapped to an
        // upper-case name, which the case-insensitive collation matches regardless of case.
        modelBuilder.Entity<VwSlotdispatch>(entity =>
        {
            entity.HasNoKey();

            entity.ToView("vw_slotdispatch");

            entity.Property(e => e.Alertid).HasColumnName("ALERTID");
            entity.Property(e => e.Assetnum).HasColumnName("ASSETNUM");
            entity.Property(e => e.Bank)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("BANK");
            entity.Property(e => e.Creditamt).HasColumnName("CREDITAMT");
            // DBDATE and GAMINGDATE are datetime columns; the other columns of the view are text
            // or take their type from the property.
            entity.Property(e => e.Dbdate)
                .HasColumnType("datetime")
                .HasColumnName("DBDATE");
            entity.Property(e => e.Debitamt).HasColumnName("DEBITAMT");
            entity.Property(e => e.Efirstname)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("EFIRSTNAME");
            entity.Property(e => e.Elastname)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("ELASTNAME");
            entity.Property(e => e.Empcardid)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("EMPCARDID");
            entity.Property(e => e.Gamingdate)
                .HasColumnType("datetime")
                .HasColumnName("GAMINGDATE");
            entity.Property(e => e.Pcardid)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("PCARDID");
            entity.Property(e => e.Pcardtype)
                .HasMaxLength(30)
                .IsUnicode(false)
                .HasColumnName("PCARDTYPE");
            entity.Property(e => e.Pfirstname)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("PFIRSTNAME");
            entity.Property(e => e.Plastname)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("PLASTNAME");
            entity.Property(e => e.Stand).HasColumnName("STAND");
            entity.Property(e => e.Transactionid).HasColumnName("TRANSACTIONID");
            entity.Property(e => e.Transdesc)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("TRANSDESC");
            entity.Property(e => e.Transtype)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("TRANSTYPE");
            entity.Property(e => e.Zone)
                .HasMaxLength(50)
                .IsUnicode(false)
                .HasColumnName("ZONE");
        });

        // Zone maps its key, a venue reference, a connection reference, image data and two size
        // values with an MT suffix.
        modelBuilder.Entity<Zone>(entity =>
        {
            entity.Property(e => e.ZoneId)
                .HasColumnName("Zone_ID");
            // BreadthYmt and WidthXmt below become BreadthYMT and WidthXMT; only their names are
            // set.
            entity.Property(e => e.BreadthYmt).HasColumnName("BreadthYMT");
            // ImageBytes uses the legacy image type, like UserGroup and NotifyGroup.
            entity.Property(e => e.ImageBytes).HasColumnType("image");
            entity.Property(e => e.ImageName)
                .HasMaxLength(100)
                .IsUnicode(false);
            entity.Property(e => e.NmconnectionId).HasColumnName("NMConnection_ID");
            entity.Property(e => e.ShortName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.VenueId).HasColumnName("Venue_ID");
            entity.Property(e => e.WidthXmt).HasColumnName("WidthXMT");
            entity.Property(e => e.ZoneIdentifier)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ZoneName)
                .HasMaxLength(200)
                .IsUnicode(false);
        });

        // ZoneSequence refers to a zone through Zone_ID and stores a 50-character name and a
        // 100-character identifier.
        modelBuilder.Entity<ZoneSequence>(entity =>
        {
            entity.Property(e => e.ZoneSequenceId)
                .HasColumnName("ZoneSequence_ID");
            entity.Property(e => e.SequenceName)
                .HasMaxLength(50)
                .IsUnicode(false);
            entity.Property(e => e.ZoneId).HasColumnName("Zone_ID");
            // Zsidentifier maps to ZSIdentifier.
            entity.Property(e => e.Zsidentifier)
                .HasMaxLength(100)
                .IsUnicode(false)
                .HasColumnName("ZSIdentifier");
        });

        // The stored-procedure result types are registered as keyless entities with no other
        // configuration. EF Core can materialise them from query results but never tracks them or
        // saves them through SaveChanges.
        modelBuilder.Entity<sp_GetZones>().HasNoKey();
        modelBuilder.Entity<sp_GetNotifyGroups>().HasNoKey();
        modelBuilder.Entity<sp_GetUsersLoggedOut>().HasNoKey();
        modelBuilder.Entity<sp_GetMobileAppDevices>().HasNoKey();
        modelBuilder.Entity<sp_LoginMobileApp>().HasNoKey();
        modelBuilder.Entity<sp_LogOutUser>().HasNoKey();
        modelBuilder.Entity<sp_RegisterMobilAppDevice>().HasNoKey();
        modelBuilder.Entity<sp_UnRegisterMobileApp>().HasNoKey();
        modelBuilder.Entity<sp_GetAppDeviceToken>().HasNoKey();
        modelBuilder.Entity<sp_GetCurrentMessages>().HasNoKey();
        modelBuilder.Entity<sp_GetMessagesSinceLogOn>().HasNoKey();
        modelBuilder.Entity<sp_UpdateMessageStatus>().HasNoKey();
        modelBuilder.Entity<sp_UpdateUserZones>().HasNoKey();
        modelBuilder.Entity<sp_UpdateUserNotifyGroups>().HasNoKey();
        modelBuilder.Entity<sp_UpdateDeviceToken>().HasNoKey();
        modelBuilder.Entity<sp_Heartbeat>().HasNoKey();
        modelBuilder.Entity<sp_GetNotifyEvents>().HasNoKey();
        modelBuilder.Entity<sp_GetSequenceNames>().HasNoKey();
        // sp_CreateCall is the last keyless registration; a new result type must be added in the
        // same way, or EF Core will require a primary key for it.
        modelBuilder.Entity<sp_CreateCall>().HasNoKey();
    }
}
