Imports DAL.OBJ
Imports SQLLib
Imports Xunit

Namespace SQLLibTests

    ''' <summary>
    ''' The table-class mapper: which classes it registers, what stops a class from registering, and
    ''' the query text and parameters it builds from joins and conditions.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MapperTests

        ''' <summary>A table class whose XProp names a column it has no property for.</summary>
        Public Class Gadget
            Inherits SqlObject
            ''' <summary>
            ''' Gadget's only property is DisplayName; it has none called GadgetName.
            ''' </summary>
            Public Property DisplayName As String
            Public Class XProp
                Inherits PropListBase
                ''' <summary>
                ''' The field's value names the column GadgetName, which TypewithMembers looks for
                ''' as a property of Gadget.
                ''' </summary>
                Public GadgetName As String = "GadgetName"
            End Class
            Public Overrides ReadOnly Property GetTableName As String = "Gadgets"
            Public Overrides ReadOnly Property PrimaryKeyName As String = "Gadget_ID"
        End Class

        <Fact>
        Public Sub AFieldWithoutItsPropertyStopsTheClassRegistering()
            Dim ex = Assert.Throws(Of Exception)(Function() New TypewithMembers(GetType(Gadget), "XProp"))
            Assert.Equal("Gadget property Not found GadgetName", ex.Message)
            Assert.Equal("Gadget property Not found GadgetName" & vbCrLf, New TypewithMembers(GetType(Gadget), "XProp", False).BuildAllProps(GetType(Gadget), True))
        End Sub

        <Fact>
        Public Sub TableClassesWithXPropOrLPropRegister_BpobjectClassesDoNot()
            Dim asm = GetType(Zone).Assembly
            ' Zone and MobileAppResponses count as table classes for the assembly, while BPZone
            ' does not.
            Assert.True(InitOld.TWMHolder.IsDbClass(asm, GetType(Zone)))
            Assert.True(InitOld.TWMHolder.IsDbClass(asm, GetType(MobileAppResponses)))
            Assert.False(InitOld.TWMHolder.IsDbClass(asm, GetType(BPZone)))
        End Sub

        <Fact>
        Public Sub Conditions_NullsListsAndJoinedTableConditionsWithTop()
            ' The table classes are registered when their first service starts.
            Assert.NotNull(ServiceDevice.DB)
            Dim sd As New ServiceDevice
            With sd.SqlData
                .Top(5)
                ' A Nothing value becomes "IS NULL" with no parameter, yet the numbering here
                ' starts at @value1 while the next test starts at @value0.
                .Where(ServiceDevice.Prop.NMUser_Parent, Nothing)
                ' Each list entry gets its own parameter, and the asserts read the enum values 1
                ' and 3 back.
                .WhereIn(ServiceDevice.Prop.DeviceType, {NMApp.DeviceTypes.Pager, NMApp.DeviceTypes.Dect})
                .WhereIn(ServiceDevice.Prop.DeviceName, New List(Of String))
                ' OuterJoin adds tab1, joined on NMConnection_ID, and the Where after it is
                ' written against tab1.
                .OuterJoin(ServiceDevice.Prop.NMConnection_Parent).Where(NMConnection.Prop.DeviceName, "Base")
            End With
            Dim cmd = sd.SqlData.GetCommand()
            ' Line breaks become spaces so each assert can match one line; the double spaces in
            ' the expected text are part of the generated SQL.
            Dim sql = cmd.CommandText.Replace(vbCrLf, " ")

            Assert.StartsWith("Select TOP 5 tab0.*,tab1.*  From ServiceDevices as tab0 left outer join NMConnections as tab1 ON tab0.NMConnection_ID = tab1.NMConnection_ID", sql)
            Assert.Contains(" Where tab0.NMUser_ID IS NULL  and tab0.DeviceType in (@value1,@value2)  and tab1.DeviceName = @value3", sql)
            Assert.DoesNotContain("DeviceName in", sql)
            Assert.Equal(1, cmd.Parameters("@value1").Value)
            Assert.Equal(3, cmd.Parameters("@value2").Value)
            Assert.Equal("Base", cmd.Parameters("@value3").Value)
        End Sub

        <Fact>
        Public Sub TwoJoinedTableConditionsGetTheirOwnParameters()
            Assert.NotNull(ServiceDevice.DB)
            Dim sd As New ServiceDevice
            With sd.SqlData
                .OuterJoin(ServiceDevice.Prop.NMConnection_Parent).Where(NMConnection.Prop.DeviceName, "Base")
                ' A second join gets alias tab2, and parameters are numbered across the whole
                ' query, so its condition gets @value1 and not @value0.
                .OuterJoin(ServiceDevice.Prop.NMUser_Parent).Where(NMUser.Prop.NMUserName, "Ann")
            End With
            Dim cmd = sd.SqlData.GetCommand()
            Dim sql = cmd.CommandText.Replace(vbCrLf, " ")

            Assert.Contains("tab1.DeviceName = @value0", sql)
            Assert.Contains("tab2.NMUserName = @value1", sql)
            Assert.Equal("Base", cmd.Parameters("@value0").Value)
            Assert.Equal("Ann", cmd.Parameters("@value1").Value)
        End Sub

        <Fact>
        Public Sub ByteArrayPropertiesCompareByTheirBytes()
            ' ImageBytes arrays compare by content: equal bytes pass, and for a difference serr
            ' begins with the property's name.
            Dim tw As New TypewithMembers(GetType(Zone), "XProp")
            Dim serr = ""
            Assert.True(tw.CompareDBPlainProperties(New Zone With {.ImageBytes = {1, 2}}, New Zone With {.ImageBytes = {1, 2}}, serr))
            Assert.False(tw.CompareDBPlainProperties(New Zone With {.ImageBytes = {1, 2}}, New Zone With {.ImageBytes = {1, 3}}, serr))
            Assert.StartsWith("ImageBytes", serr)
        End Sub

    End Class

End Namespace
