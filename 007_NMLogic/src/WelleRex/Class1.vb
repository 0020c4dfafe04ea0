' Gives the field positions of two record layouts, an older one and a current one.
Namespace WelleRex
Public Enum FieldDatold
    CreationDatestr '0
    CurrentDateStr
    SecondCount
    macid
    manufacturerName
    Model
    SystemType
    SiteName
    RegistrationKey
    Reserved1
    Reserved2
    Reserved3
End Enum
''' <summary>
''' Moves SiteName and RegistrationKey to positions 3 and 4, adds SiteName2 at 5, and shifts macid
''' from 3 to 6.
''' </summary>
Public Enum FieldData
    CreationDatestr '0
    CurrentDateStr
    SecondCount
    SiteName
    RegistrationKey
    SiteName2
    macid
    manufacturerName
    Model
    SystemType
    Reserved1
    Reserved2
    Reserved3
End Enum

End Namespace
