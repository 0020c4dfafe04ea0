' Describes a facial recognition event payload read with Newtonsoft.Json: a ticket plus the event,
' whose Data carries visit, person, visitor, groups and camera. FacialRecogEventData turns this
' payload into FRNotification and FREvent records, joining group categories with commas. It also
' pulls out the camera id and the visitor image.
Imports Newtonsoft.Json

Namespace Database.DeserialObjects
	Public Class Recoginition
		Property ticket As String
		''' <summary>
		''' Maps the JSON key "event" onto Fevent.
		''' </summary>
		<JsonProperty("event")>
		Property Fevent As FacialRecogEventData
	End Class
	Public Class FacialRecogEventData
		Property type As String
		Property data As Data
		''' <summary>
		''' Returns Nothing when data or visitor is absent.
		''' </summary>
		Function GetImagebases6() As ImageInfo
			If data IsNot Nothing AndAlso data.visitor IsNot Nothing Then
				Dim iminfo As New ImageInfo(data.visitor.imageBase64)
				Return iminfo
			End If
			Return Nothing
		End Function

		Friend Function GetFRNot(frc As LogicObjects.FrCamera) As CompAPI.Database.FacialRec.FRNotification
			Dim fnot As New FacialRec.FRNotification
			fnot.Zone_Id = frc.Zone_ID
			fnot.Camera_ID = frc.ID
			fnot.PersonName = Me.data?.person?.name.SetMaxLen(300)
			Dim cnt As Integer
			' Joins categories in list order, so "A" and "B" become "A,B"; when groups is missing
			' the loop runs zero times and Categories stays unset.
			For Each grp As Group In If(Me.data?.groups, New List(Of Group))
				If cnt = 0 Then
					fnot.Categories = grp.category
				Else
					fnot.Categories = fnot.Categories & "," & grp.category
				End If
				cnt = cnt + 1
			Next
			Return fnot
		End Function

		Friend Function GetFrevent() As FacialRec.FREvent
			Dim fEvent As New FacialRec.FREvent
			fEvent.visitId = Me.data?.visitId
			fEvent.person_id = Me.data?.person?.person_id
			fEvent.visitId = Me.data?.visitId
			fEvent.employeeId = Me.data?.person?.employeeId
			' Unlike the other fields, this reads data.visitor without a null check, so data and
			' visitor must both be present.
			fEvent.VisitTime = Me.data.visitor.iso_time
			fEvent.PersonName = Me.data?.person?.name.SetMaxLen(300)
			Dim cnt As Integer
			For Each grp As Group In If(Me.data?.groups, New List(Of Group))
				If cnt = 0 Then
					fEvent.Groups = grp.category
				Else
					fEvent.Groups = fEvent.Groups & "," & grp.category
				End If
				cnt = cnt + 1
			Next

			Return fEvent
		End Function
		''' <summary>
		''' Returns -1 when the camera or its id is absent.
		''' </summary>
		Function GetCameraId() As Integer
			If data IsNot Nothing AndAlso data.camera IsNot Nothing AndAlso data.camera.camera_id.HasValue Then
				Return data.camera.camera_id
			End If
			Return -1
		End Function

	End Class
	Public Class Data
		Property visitId As Long?
		Property person As person
		Property visitor As Vistor
		Property groups As List(Of Group)
		Public camera As Camera
	End Class
	Public Class Group
		Public group_id As Long?
		Public category As String
	End Class
	''' <summary>
	''' The camera that saw the visitor; camera_id is matched against FRCameras.Identifier.
	''' </summary>
	Public Class Camera
		Property camera_id As Integer?
	End Class
	Public Class person
		Property person_id As Long?
		Property name As String
		Property employeeId As Long?
		Property image As String
	End Class

End Namespace
