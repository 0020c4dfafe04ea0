Namespace Compliance
    ''' <summary>
    ''' Zero is undefined, so an unset field matches neither person type.
    ''' </summary>
    Public Enum PersonTypes
        Person_Of_Interest = 1
        Reporting_Person = 2
    End Enum
End Namespace
