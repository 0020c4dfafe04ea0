' Moves ribbon page groups whose Tag is the string "AlignRight" to the right side of the panel at
' run time, while the other groups keep their left-to-right flow. The control swaps in its own
' view info, which builds a panel view info. That panel view info creates
' MyRibbonPageGroupViewInfo groups and a layout calculator, whose UpdatePanelLayout places each
' group through NewCalcViewInfo. In the designer the stock panel layout is kept.
Imports System.Drawing
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Ribbon.ViewInfo

<System.ComponentModel.DesignerCategory("")>
Public Class RightAlignRibbonControl
    Inherits DevExpress.XtraBars.Ribbon.RibbonControl

    Protected Overrides Function CreateViewInfo() As RibbonViewInfo
        Return New MyRibbonViewInfo(Me)
    End Function

    Public Class MyRibbonViewInfo
        Inherits RibbonViewInfo

        Public Sub New(ByVal ribbon As DevExpress.XtraBars.Ribbon.RibbonControl)
            MyBase.New(ribbon)
        End Sub

        Protected Overrides Function CreatePanelInfo() As RibbonPanelViewInfo
            ' When hosted at design time, the base panel info is kept, so the designer never runs
            ' the custom layout.
            Dim isDesignTime As Boolean = System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime
            If isDesignTime Then
                Return MyBase.CreatePanelInfo()
            Else
                Return New MyRibbonPanelViewInfo(Me)
            End If
        End Function
    End Class

    Public Class MyRibbonPanelViewInfo
        Inherits RibbonPanelViewInfo

        Public Sub New(ByVal viewInfo As RibbonViewInfo)
            MyBase.New(viewInfo)
        End Sub

        Protected Overrides Function CreateGroupViewInfo(ByVal pageGroup As RibbonPageGroup) As RibbonPageGroupViewInfo
            ' Every group is created as this type, which the cast in UpdatePanelLayout relies on.
            Return New MyRibbonPageGroupViewInfo(MyBase.ViewInfo, pageGroup)
        End Function

        Protected Overrides Function CreatePanelLayoutCalculator() As RibbonPanelLayoutCalculator
            Return New MyRibbonPanelComplexLayoutCalculator(Me)
        End Function
    End Class

    Public Class MyDesignTimeRibbonPageGroupViewInfo
        Inherits RibbonDesignTimeItemViewInfo

        Public Sub New(ByVal viewInfo As RibbonViewInfo, ByVal pageGroup As RibbonPageGroup)
            MyBase.New(viewInfo, CType(pageGroup, IRibbonItem))
        End Sub

        Public Function NewCalcViewInfo(ByVal bounds As Rectangle, ByVal rAX As Integer) As Integer
            If Object.Equals(Me.OwnerPageGroup.PageGroup.Tag, "AlignRight") Then
                Dim offset As Integer
                If rAX = 0 Then
                    offset = MyBase.ViewInfo.Bounds.Right - bounds.Right
                Else
                    offset = rAX - bounds.Right
                End If
                If offset > 5 Then bounds.Offset(offset, 0)
            End If
            Me.ItemCalculator.ViewInfo.CalcViewInfo(bounds)
            Return bounds.X
        End Function
    End Class

    Public Class MyRibbonPageGroupViewInfo
        Inherits RibbonPageGroupViewInfo

        Public Sub New(ByVal viewInfo As RibbonViewInfo, ByVal pageGroup As RibbonPageGroup)
            MyBase.New(viewInfo, pageGroup)
        End Sub

        Public Function NewCalcViewInfo(ByVal bounds As Rectangle, ByVal rAX As Integer) As Integer
            ' An rAX of 0 means no tagged group has been placed yet, so the group aligns to the
            ' ribbon's right edge; otherwise its right edge meets the left edge of the tagged
            ' group placed before it.
            If Object.Equals(MyBase.PageGroup.Tag, "AlignRight") Then
                Dim offset As Integer
                If rAX = 0 Then
                    offset = MyBase.ViewInfo.Bounds.Right - bounds.Right
                Else
                    offset = rAX - bounds.Right
                End If
                ' A shift of 5 pixels or less, or a leftward one, leaves the group at its flow
                ' position.
                If offset > 5 Then bounds.Offset(offset, 0)
            End If
            CalcViewInfo(bounds)
            Return bounds.X
        End Function

        Public Overrides Sub CalcViewInfo(ByVal bounds As Rectangle)
            MyBase.CalcViewInfo(bounds)
        End Sub
    End Class

    Public Class MyRibbonPanelComplexLayoutCalculator
        Inherits RibbonPanelComplexLayoutCalculator

        Public Sub New(ByVal panelInfo As RibbonPanelViewInfo)
            MyBase.New(panelInfo)
        End Sub

        Public Overrides Sub UpdatePanelLayout()
            ' x is the next free left position and rightX is the left edge of the last
            ' right-aligned group. Example: the ribbon's bounds end at 500, there is no scroll and
            ' the indent is 4. Untagged A is 100 wide, followed by tagged B at 80 and tagged C at
            ' 60. A sits at 0, B moves from 104 to 420, and C moves from 104 to 360, so tagged
            ' groups stack leftward in their order.
            Dim x As Integer = ContentBounds.Left - PanelInfo.PanelScrollOffset
            Dim rightX As Integer = 0
            Dim pageGroup As RibbonPageGroup
            Dim groupX As Integer
            Dim groupInfo As MyRibbonPageGroupViewInfo
            For i As Integer = 0 To PanelInfo.Groups.Count - 1
                pageGroup = PanelInfo.Groups(i).PageGroup
                groupInfo = CType(PanelInfo.Groups(i), MyRibbonPageGroupViewInfo)
                groupX = groupInfo.NewCalcViewInfo(New Rectangle(x, ContentBounds.Top, PanelInfo.Groups(i).PrecalculatedWidth, ContentBounds.Height), rightX)
                If Object.Equals(pageGroup.Tag, "AlignRight") Then
                    ' Tagged groups do not advance x, so later untagged groups take the space
                    ' those groups would have used.
                    rightX = groupX
                Else
                    x += PanelInfo.Groups(i).PrecalculatedWidth + PanelInfo.DefaultIndentBetweenGroups
                End If
            Next
        End Sub
    End Class
End Class
