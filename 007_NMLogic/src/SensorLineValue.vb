''' <summary>
''' Parses one semicolon-separated sensor line and applies it to analog sensor records. The first
''' three fields form a header. The remaining fields are letter-tagged and grouped by position, so
''' the nth field of each letter group lands in the SensorStateValues stored under n. UpdateSensors
''' then looks up each AnaSensor by its ConIndex and builds a TempAns from that entry. It saves
''' level, battery and error only when the sensor says it should update.
''' </summary>
Public Class SensorLineValue

	Dim _header As String
	Private _dict As New Dictionary(Of Integer, SensorStateValues)


	Public Sub New(ByVal str As String)
		Dim stra() As String

		Dim s As String = str
		stra = s.Split(";")
		' Fields 0 to 2 are joined, with a semicolon after fields 1 and 2 only, so "X;y;z;A:1"
		' gives the header "Xy;z;". With fewer than three fields, the header stays Nothing.
		If stra.Length > 2 Then
			For i = 0 To 2
				If i = 0 Then
					_header &= stra(i)
				Else
					_header &= stra(i) & ";"
				End If
			Next
		End If
		Dim c As Integer = 0
		Dim checkstring As SensorStateValues.StateIndex = SensorStateValues.StateIndex.A
		Dim ss As String
		' Groups must come in StateIndex order A, H, B, K. Each change of leading letter moves
		' only one step and resets the position counter, and the loop stops after K. An empty
		' field is skipped.
		For i As Integer = 3 To stra.Length - 1
			ss = stra(i)
			If ss.Length = 0 Then Continue For
			' The fields A:10, A:20, H:x, B:3.5 put A:10, H:x and B:3.5 under position 0, and A:20
			' under position 1.
			If Not ss(0) = checkstring.ToString Then
				checkstring += 1
				c = 0
				If checkstring > SensorStateValues.StateIndex.K Then Exit For

			End If
			GetSsv(ss, c, checkstring)
			c += 1
		Next
	End Sub
	Private Function GetSsv(ByVal stra As String, ByVal ncount As Integer, ByVal curstat As SensorStateValues.StateIndex) As SensorStateValues
		Dim ssv As SensorStateValues
		If _dict.ContainsKey(ncount) Then
			ssv = _dict(ncount)
			ssv.Addstr(stra, curstat)
		Else
			ssv = New SensorStateValues(stra, curstat)
			_dict.Add(ncount, ssv)
		End If
		Return ssv
	End Function
	Dim prop As DAL.OBJ.AnaSensor.XProp = DAL.OBJ.AnaSensor.Prop

	Public Sub UpdateSensors(ByVal lst As List(Of DAL.OBJ.AnaSensor))
		For Each asen As DAL.OBJ.AnaSensor In lst
			' A sensor whose ConIndex has no entry in the parsed line is skipped and not saved.
			If _dict.ContainsKey(asen.ConIndex) Then
				Dim ssv As SensorStateValues = _dict(asen.ConIndex)
				Dim tma As DAL.OBJ.AnaSensor.TempAns = ssv.GetTempans
				If asen.ShouldUpdate(tma) Then
					asen.SetAlarmstate()
					DAL.OBJ.AnaSensor.DB.SaveObjectThreeProperties(asen, prop.CurrentLevel, prop.BatteryLevel, prop.SError)
				End If
			End If
		Next
	End Sub

End Class

Public Class SensorResultHandler

End Class

''' <summary>
''' Has state A - K ie.
''' </summary>
''' <remarks></remarks>
Public Class SensorStateValues
	Public Enum StateIndex
		A
		H
		B
		K
	End Enum
	Private _dict As New Dictionary(Of StateIndex, String)
	Public Sub New()
	End Sub
	Public Sub New(ByVal aval As String, ByVal index As StateIndex)
		_dict.Add(index, aval)
	End Sub
	Public Sub Addstr(ByVal str As String, index As StateIndex)
		_dict.Add(index, str)
	End Sub
	Private Function GetValstr(ByVal si As StateIndex) As String
		Dim retstr As String
		If _dict.ContainsKey(si) Then
			' Takes the text between the first and second colon, so "A:12.5" gives "12.5"; a field
			' with no colon gives "".
			Dim stra() As String = _dict(si).Split(":")
			If stra.Count > 1 Then
				retstr = stra(1)
			Else
				retstr = ""

			End If
		Else
			retstr = ""
		End If
		Return retstr

	End Function
	Public Function GetTempans() As DAL.OBJ.AnaSensor.TempAns
		Dim tm As New DAL.OBJ.AnaSensor.TempAns
		Dim s As String = GetValstr(StateIndex.A)
		If IsNumeric(s) Then
			tm.CurrentLevel = CSng(s)
		End If
		s = GetValstr(StateIndex.B)
		If IsNumeric(s) Then
			tm.BatteryLevel = CSng(s)
		End If
		s = GetValstr(StateIndex.K)
		' H values are stored but not read here, and the K value is mapped through GetSensorState.
		Dim sstate As NMApp.Sensors.SensorState = DAL.OBJ.AnaSensor.GetSensorState(s)

		If tm.ErrorShort = NMApp.Sensors.SensorError.None Then
			tm.ErrorShort = sstate
		End If

		Return tm
	End Function
End Class
