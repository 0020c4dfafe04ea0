' Builds and refreshes sensor gauge and battery controls on a form, one control per AnaSensor,
' keyed by the sensor's primary key. LoadForm creates the controls, lays them out with
' LocationCreator and initialises them in a fixed order inside a suspended layout. The refresh
' methods later redraw the existing controls from fresh database rows. A single lazily created
' instance is reached through Inst.
Imports NMApp
Imports DAL.OBJ
Imports ControlPos.Rects

Namespace Sensors
Public Class SensorHandler
	Private Shared _inst As SensorHandler
	Public Shared ReadOnly Property Inst As SensorHandler
		Get
			If _inst Is Nothing Then
				_inst = New SensorHandler()
			End If
			Return _inst
		End Get
	End Property
	Public Function LoadSensorForm2(scat As SensorCategory, frm As IContextParent, clientrect As Rectangle) As Dictionary(Of Integer, ASControl)
		Dim lst As List(Of AnaSensor) = AnaSensor.DB.GetAnaSensors(scat)
		Dim sz As Size = ASControl.Gaugesize
		' The final argument passed through to SetTRec is 2 for sensor gauges, while
		' LoadBatteryForm passes 1.
		Return LoadForm(Of ASControl)(lst, frm, sz, clientrect, 2)
	End Function
	Public Function LoadBatteryForm(frm As Form, clientrect As Rectangle) As Dictionary(Of Integer, BatteryControl)
		Dim lst As List(Of AnaSensor) = AnaSensor.DB.Getall()
		Dim sz As Size = BatteryControl.GaugeSize
		Return LoadForm(Of BatteryControl)(lst, frm, sz, clientrect, 1)
	End Function


	''' <summary>
	''' Redraws only the sensors that already have a control. Sensors that are new in the database
	''' are skipped, and controls whose sensors are gone keep their last drawing.
	''' </summary>
	Public Sub RefreshSensors(dictsc As Dictionary(Of Integer, ASControl), sc As SensorCategory)
		Dim lst As List(Of AnaSensor) = AnaSensor.DB.GetAnaSensors(sc)
		For Each ans In lst
			If (dictsc.ContainsKey(ans.PrimaryKey)) Then
				dictsc(ans.PrimaryKey).Redraw(ans, False)
			End If
		Next
	End Sub
	Public Sub RefreshBatteries(dictsc As Dictionary(Of Integer, BatteryControl))
		Dim lst As List(Of AnaSensor) = AnaSensor.DB.Getall()
		For Each ans In lst
			If (dictsc.ContainsKey(ans.PrimaryKey)) Then
				dictsc(ans.PrimaryKey).Redraw(ans, False)
			End If
		Next
	End Sub

	Public Sub SetLocationsofAsControl(dict As Dictionary(Of Integer, ASControl), sz As Size, clientrect As Rectangle)
		Dim lc As New LocationCreator()
		' Positions are assigned only when the dictionary has controls.
		lc.SetTRec(clientrect, sz, 10, dict.Values.Count, 2)
		If dict.Values.Count > 0 Then
			lc.SetLocationsHZ(dict, sz)
		End If
	End Sub

	Public Sub SetLocationsofBatteryControl(dict As Dictionary(Of Integer, BatteryControl), sz As Size, clientrect As Rectangle)
		Dim lc As New LocationCreator()
		lc.SetTRec(clientrect, sz, 10, dict.Values.Count, 1)
		If dict.Values.Count > 0 Then
			lc.SetLocationsHZ(dict, sz)
		End If
	End Sub

	''' <summary>
	''' Primary keys must be unique, because Dictionary.Add throws on a duplicate. The calls run in
	''' order for all controls: CreateControls, InitLayout, positioning, InitGauge, AddControls,
	''' EndInit, and after layout resumes, InitAns.
	''' </summary>
	Public Function LoadForm(Of t As {New, IControl(Of AnaSensor)})(lst As List(Of AnaSensor), frm As IContextParent, sz As Size, clientrect As Rectangle, Optional minhtcount As Integer = 1) As Dictionary(Of Integer, t)
		Dim dict As New Dictionary(Of Integer, t)
		Dim auc As t
		Dim ht As Integer
		Dim lc As New LocationCreator()
		lc.SetTRec(clientrect, sz, 10, lst.Count, minhtcount)

		For Each ans In lst
			auc = New t()
			auc.Contextparent = frm
			auc.Ans = ans
			auc.CreateControls()
			dict.Add(ans.PrimaryKey, auc)
		Next
		For Each ascon In dict.Values
			ascon.InitLayout()
		Next
		' Suspending the parent form's layout keeps it from re-laying out for every control added,
		' until ResumeLayout runs.
		frm.ParentForm.SuspendLayout()

		If lst.Count > 0 Then
			lc.SetLocationsHZ(dict, sz)
		End If
		ht = 0
		For Each ascon In dict.Values
			' Each control gets a running index starting at 0, in dictionary enumeration order.
			ascon.InitGauge(ht)
			ht = ht + 1
		Next

		For Each ascon In dict.Values
			ascon.AddControls(frm)
		Next
		For Each ascon In dict.Values
			ascon.EndInit()
		Next
		frm.ParentForm.ResumeLayout(False)

		' InitAns runs after the controls are on the form and layout has resumed.
		For Each ans In lst
			If dict.ContainsKey(ans.PrimaryKey) Then
				auc = dict(ans.PrimaryKey)
				auc.InitAns(ans)
			End If
		Next
		Return dict

	End Function
End Class
End Namespace
