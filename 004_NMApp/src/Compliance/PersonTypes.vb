' Two person kinds, each with a second name of the same value.
Namespace Compliance
    Public Enum PersonTypes
        Person_Of_Interest = 1
        Reporting_Person = 2
        NONMember = Person_Of_Interest
        ReportingPerson = Reporting_Person
    End Enum
End Namespace
