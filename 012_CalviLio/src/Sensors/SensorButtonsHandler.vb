' Binds ribbon buttons named with the BARVIEWSENSOR prefix to the sensor categories in the
' database, one button per category. Init collects the buttons once. UpdateSensorButtons then
' captions and shows one button per category and hides the rest, and it can be rerun to refresh
' against the same buttons.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports System.Windows.Forms
Imports DAL.OBJ
Imports SQLLib.Serv

Namespace Sensors
Public Class SensorButtonsHandler
	Inherits SensorHandler
	Private Shared _inst As SensorButtonsHandler
	''' <summary>
	''' Created lazily on first access and reused afterwards.
	''' </summary>
	Public Shared ReadOnly Property Inst() As SensorButtonsHandler
		Get
			If _inst Is Nothing Then
				_inst = New SensorButtonsHandler
			End If
			Return _inst
		End Get
	End Property
	Private _sensorButtons As New List(Of BarButtonItem)
	Public Sub Init(rcontrol As RibbonControl, ByRef bhascats As Boolean)
		_sensorButtons.Clear()
		GetallSensorButtions(rcontrol)
		UpdateSensorButtons(bhascats)
	End Sub
	Private Sub GetallSensorButtions(rcontrol As RibbonControl)
		Dim bbi As BarButtonItem

		For Each rItem In rcontrol.Items
			bbi = TryCast(rItem, BarButtonItem)
			' The prefix match ignores case; buttons keep ribbon Items order, which fixes which
			' category each one receives.
			If bbi IsNot Nothing AndAlso UCase(bbi.Name).StartsWith("BARVIEWSENSOR") Then
				_sensorButtons.Add(bbi)
			End If
		Next

	End Sub
	''' <summary>
	''' Categories beyond the button count get no button. bhascats is only ever set to True, so the
	''' caller's value is kept when there are no categories. Example: 3 buttons and 2 categories
	''' shows buttons 0 and 1 and hides button 2; with 4 categories the hide loop does not run.
	''' </summary>
	Public Sub UpdateSensorButtons(ByRef bhascats As Boolean)

		Dim lstsensorCats As List(Of SensorCategory) = SensorCategory.DB.Getall()
		Dim bbi As BarButtonItem
		Dim i As Integer = 0
		For Each sensorcat As SensorCategory In lstsensorCats
			If i < _sensorButtons.Count Then

				bbi = _sensorButtons(i)
				bbi.Tag = sensorcat
				bbi.Caption = "View " & sensorcat.CategoryName
				bbi.Visibility = DevExpress.XtraBars.BarItemVisibility.Always


			End If
			bhascats = True
			i += 1
		Next

		For i = lstsensorCats.Count To _sensorButtons.Count - 1
			_sensorButtons(i).Visibility = DevExpress.XtraBars.BarItemVisibility.Never
		Next
	End Sub

End Class
End Namespace
