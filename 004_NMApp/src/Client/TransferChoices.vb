' Transfer options; Yes is another name for Allow, value 1.
Namespace Client
    Public Enum TransferChoices
        Allow = 1
        Do_Not_Allow = 2
        Yes = Allow
        FacilityOnly = 3
    End Enum
End Namespace
