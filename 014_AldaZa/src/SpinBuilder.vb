''' <summary>
''' Configures SpinEdit controls and their repository items for whole numbers within a given range,
''' applying the same integer display format, edit format and mask to both.
''' </summary>
Public Class SpinBuilder
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Note the argument order: the maximum comes first, then the minimum.
    ''' </summary>
    Public Shared Sub BuildDefaultSpin(ByVal spedit As DevExpress.XtraEditors.SpinEdit, ByVal maxvalue As Integer, ByVal minValue As Integer)
        ' #####0 always shows at least one digit and no decimals, so 0 shows as 0 and 1234 as
        ' 1234.
        spedit.Properties.DisplayFormat.FormatString = "#####0"
        spedit.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        spedit.Properties.EditFormat.FormatString = "#####0"
        spedit.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        spedit.Properties.IsFloatValue = False
        spedit.Properties.Mask.EditMask = "#####0"

        spedit.Properties.MaxValue = maxvalue
        spedit.Properties.MinValue = minValue
    End Sub
    Public Shared Sub BuildDefaultSpinRE(ByVal spedit As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit, ByVal maxvalue As Integer, ByVal minValue As Integer)

        spedit.DisplayFormat.FormatString = "#####0"
        spedit.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        spedit.EditFormat.FormatString = "#####0"
        spedit.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        spedit.IsFloatValue = False
        spedit.Mask.EditMask = "#####0"
        spedit.MaxValue = maxvalue
        spedit.MinValue = minValue
    End Sub
End Class
