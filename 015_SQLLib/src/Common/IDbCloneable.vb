' Declares a contract for objects that can clone themselves, copy their values into another object
' and report whether they are new.
Namespace Common
    Public Interface IDbCloneable
        ReadOnly Property IsNew As Boolean
        Function DBcloneMe() As IDbCloneable
        Sub DBCopymeToTarget(obj As IDbCloneable)
    End Interface
End Namespace
