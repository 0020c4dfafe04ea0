using System;
using System.Collections.Generic;

// The base library's interfaces. GPI is the one namespace these types live in; VB parts also reach it
// as ALTEVIA (project-level alias in Directory.Build.props), and C# files of this part through the
// global alias in GlobalAliases.cs. See README.md, "Base library names".
namespace GPI
{
    /// <summary>An object with a primary key.</summary>
    public interface IPK
    {
        object PrimaryKey { get; set; }
    }

    /// <summary>
    /// A selectable item: DisplayName is its text, DisplayField names the property that lists show,
    /// Description names the kind of item.
    /// </summary>
    public interface IDisplayFieldObject
    {
        string DisplayName { get; set; }
        string DisplayField { get; }
        string Description { get; }
        void SetParent(IPK obj);
    }

    /// <summary>Validation result of an object: IsValid, with the reasons in sError.</summary>
    public interface IIsValid
    {
        bool IsValid { get; }
        string sError { get; }
    }

    /// <summary>A property of a builder object, by name.</summary>
    public interface IBuilderProp
    {
        string pr { get; set; }
    }
}

namespace GPI.Connections
{
    /// <summary>The parts of a SQL Server connection.</summary>
    public interface IDBConnect
    {
        string ServerName { get; set; }
        string Database { get; set; }
        string User_Id { get; set; }
        string Password { get; set; }
    }

    /// <summary>A connection that is one of several, by Index.</summary>
    public interface IDBConIndex : IDBConnect
    {
        int Index { get; set; }
    }

    /// <summary>A connection that also names the Windows service of its SQL Server.</summary>
    public interface IDBConSQLSVName : IDBConnect
    {
        string SQLServiceName { get; set; }
    }
}

namespace GPI.ReportDates
{
    /// <summary>A report period.</summary>
    public interface IStartEndDT
    {
        DateTime ReportStart { get; set; }
        DateTime ReportEnd { get; set; }
    }
}

namespace GPI.Utilities
{
    /// <summary>
    /// Something (usually a Form) that runs Myaction for DORMERIX.Utilities.Actionsider; AllowAction
    /// switches the Form's callback off.
    /// </summary>
    public interface IActionRunner
    {
        Action<object> Myaction { get; }
        void RunSub(object obj);
        bool AllowAction { get; set; }
    }
}

namespace GPI.Email
{
    /// <summary>How the SMTP server is reached: without sign-in, with sign-in and SSL, or with sign-in only.</summary>
    public enum SMPTType
    {
        DefaultSMPT = 1,
        WithID_SSL = 2,
        Default_With_Id = 3
    }

    public interface IEmailserverSettings
    {
        string SMTPServer { get; }
        string SMTPUserName { get; }
        string DecryptedPassword { get; }
        int SMPTPort { get; }
        SMPTType SMPType { get; }
        string AddressFrom { get; }
        bool WithIdAnd_SSL { get; }
    }

    /// <summary>Builds one attachment when the message is sent.</summary>
    public interface IAttachmentCreator
    {
        string Name { get; }
        System.Net.Mail.Attachment CreateAttachment();
    }

    public interface IMessage
    {
        List<string> Destinations { get; set; }
        string Subject { get; set; }
        string Body { get; set; }
        bool MessageSent { get; set; }
        List<IAttachmentCreator> LstAtachmentObjects { get; set; }
    }

    /// <summary>A user that e-mail can be sent to.</summary>
    public interface IEmailUser
    {
        string EmailAddress { get; }
    }

    /// <summary>Sends a message; errors come back through serr.</summary>
    public interface IEmailCreator
    {
        bool Send(IMessage msg, ref string serr);
    }
}
