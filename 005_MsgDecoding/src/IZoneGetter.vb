''' <summary>
''' Declares the contract for building a zone lookup and fetching a zone by its string.
''' </summary>
Public Interface IZoneGetter

    Sub BuildZoneDict()
    Function GetZone(zoneString As String) As DAL.OBJ.Zone

End Interface
