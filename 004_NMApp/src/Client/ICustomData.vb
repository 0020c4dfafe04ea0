' Contracts for client custom data: initialising from a CustomInfo, and copying or cloning base
' data.
Namespace Client
    Public Interface IBackWardCompat202105
        Sub InitialiseFromPreviousVersion(ByVal cu As CustomInfo)
    End Interface

    Public Interface ICustomData
        Sub CopyBaseData(ByVal sdtarget As ICustomData)
        Function GetBaseClone() As ICustomData
    End Interface
End Namespace
