' Translates the selection settings of an RILogic into a ReportDefinition whose FieldFilter list
' ReportEvaluator later checks record by record. BuildDefinition walks the zone, notify, weekday
' and member settings in turn. It adds an InList, NotEmpty or NotEqualsTo filter only when a
' setting narrows the result, and a selection that covers every entry adds nothing. Zone and group
' selections are checked against the current counts in the dictionaries held by
' MessageDataDirectFiller.Inst.
Namespace CallModel

    ''' <summary>
    ''' Converts existing RILogic selection data + OverrideObjects filters
    ''' into a ReportDefinition that ReportEvaluator can apply.
    ''' </summary>
    Public Class RILogicFilterAdapter

        ''' <summary>
        ''' Build a ReportDefinition from an existing RILogic's selection criteria,
        ''' operating on in-memory CallRecord fields.
        ''' </summary>
        Public Shared Function BuildDefinition(ri As WelneRia.OverrideObjects.RILogic) As ReportDefinition
            ' Starts empty, so when no setting narrows the selection the definition has no filters
            ' and ReportEvaluator passes every record.
            Dim def As New ReportDefinition

            '------------------------------------------------------------------------
            ' 1. Filter ZoneIds (skip if zone filter matches count of total zones
            '    — "all zones" is treated as no filter)
            '------------------------------------------------------------------------
            If Not ri.ZoneInts Is Nothing AndAlso ri.ZoneInts.Length > 0 Then
                Dim zoneList = CR.PropertyConverter.GetIntlistFromString(ri.ZoneInts)
                ' Only the count is compared: with 12 zones in ZoneDict, selecting all 12 adds no
                ' filter, while selecting 5 adds an InList of those 5 ids.
                If zoneList.Count <> DataSourceBuilding.MessageDataDirectFiller.Inst.ZoneDict.Count Then
                    ' Ids become strings because Matches compares the record's text form against
                    ' trimmed filter values.
                    def.Filters.Add(New FieldFilter("ZoneId", FilterOperator.InList, _
                        zoneList.Select(Function(i) i.ToString())))
                End If
            End If

            '------------------------------------------------------------------------
            ' 2. Filter NotifyEventIds (direct events) OR NotifyGroupIds (via group)
            '------------------------------------------------------------------------
            If ri.NotifyInts <> "" Then
                ' Direct event ids take precedence, so when NotifyInts is non-empty the group
                ' settings are ignored entirely, and no all-selected check is made for events.
                Dim notifyList = CR.PropertyConverter.GetIntlistFromString(ri.NotifyInts)
                def.Filters.Add(New FieldFilter("NotifyEventId", FilterOperator.InList, _
                    notifyList.Select(Function(i) i.ToString())))
            ElseIf Not ri.NotGroupInts Is Nothing AndAlso ri.NotGroupInts.Length > 0 Then
                Dim groupList = CR.PropertyConverter.GetIntlistFromString(ri.NotGroupInts)
                ' As with zones, a group selection whose count equals NotifyGroupDict.Count means
                ' all groups and adds no filter.
                If groupList.Count <> DataSourceBuilding.MessageDataDirectFiller.Inst.NotifyGroupDict.Count Then
                    def.Filters.Add(New FieldFilter("NotifyGroupId", FilterOperator.InList, _
                        groupList.Select(Function(i) i.ToString())))
                End If
            End If

            '------------------------------------------------------------------------
            ' 3. Filter DayOfWeek (only if not all 7 days selected)
            '------------------------------------------------------------------------
            If ri.DayOfWeekEnumVals <> "" Then
                Dim dayList = CR.PropertyConverter.GetIntlistFromString(ri.DayOfWeekEnumVals)
                ' A list of 3 days yields an InList on DayOfWeekNumber, while 7 or more entries
                ' are treated as every day and add nothing.
                If dayList.Count < 7 Then
                    def.Filters.Add(New FieldFilter("DayOfWeekNumber", FilterOperator.InList, _
                        dayList.Select(Function(i) i.ToString())))
                End If
            End If

            '------------------------------------------------------------------------
            ' 4. MemberId handling
            '------------------------------------------------------------------------
            If ri.IncludeOnlyMembers Then
                ' Filters combine with AND, so these two together drop records whose MemberId is
                ' empty as well as those whose text form is exactly 0.
                def.Filters.Add(New FieldFilter("MemberId", FilterOperator.NotEmpty))
                def.Filters.Add(New FieldFilter("MemberId", FilterOperator.NotEqualsTo, New String() {"0"}))
                ' The tier filter applies to member-only selections and, through the branch below,
                ' to member-activity reports even when non-members are included.
                AddTierFilter(ri, def)
            ElseIf ri.ReportType = NMApp.Reports.ReportTypes.MemberActivity Then
                AddTierFilter(ri, def)
            End If

            Return def
        End Function

        ''' <summary>
        ''' Adds a MemberGroupId InList for the chosen tiers; an empty TierInts adds nothing, so
        ''' every tier passes.
        ''' </summary>
        Private Shared Sub AddTierFilter(ri As WelneRia.OverrideObjects.RILogic, def As ReportDefinition)
            If ri.TierInts <> "" Then
                Dim tierList = CR.PropertyConverter.GetIntlistFromString(ri.TierInts)
                def.Filters.Add(New FieldFilter("MemberGroupId", FilterOperator.InList, _
                    tierList.Select(Function(i) i.ToString())))
            End If
        End Sub

    End Class

End Namespace
