''' <summary>
''' Base of the query helpers (JoinInfo, TablePK). T is always True, so obj?.T is True exactly when
''' obj is not Nothing.
''' </summary>
Public Class NTOBJect
    Public ReadOnly Property T As Boolean
        Get
            Return True
        End Get
    End Property
End Class
