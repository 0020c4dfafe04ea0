' Supplies ratio-style custom summaries for a grid view, both per group and in the footer totals.
' A subclass registers, by summary field name, which two columns form the numerator and the
' divisor. The grid's CustomSummaryCalculate event drives each calculator through Start, then one
' Incvalues per row, then getvalue on Finalize. Summaries for field names that were never
' registered are ignored.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data

Namespace GridUtilities
	Public MustInherit Class CustomSummaryDict
		Public Interface ISummaryCalcer
			Sub Start()
			Sub Incvalues(ByVal view As GridView, ByVal e As DevExpress.Data.CustomSummaryEventArgs)
			Function getvalue() As Object
		End Interface

		Private WithEvents GridView1 As GridView

		Private _dictgroup As Dictionary(Of String, ISummaryCalcer)
		Private _dicttotal As Dictionary(Of String, ISummaryCalcer)

		''' <summary>
		''' Sums two columns over the rows of one summary pass and returns their ratio. For example,
		''' numerator rows 10 and 20 with divisor rows 4 and 6 give 30 / 10 = 3.
		''' </summary>
		Public Class SummaryCalcer
			Implements ISummaryCalcer
			Dim Sum1 As Double = 0
			Dim Sum2 As Double = 0
			Dim col1 As String
			Dim col2 As String
			Public Sub New(ByVal col1 As String, ByVal col2 As String)
				Me.col1 = col1
				Me.col2 = col2
			End Sub
			Friend Sub Start() Implements ISummaryCalcer.Start
				Sum1 = 0
				Sum2 = 0
			End Sub
			Friend Sub Incvalues(ByVal view As GridView, ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements ISummaryCalcer.Incvalues
				Dim v1 As Object = view.GetRowCellValue(e.RowHandle, view.Columns(col1))
				Dim v2 As Object = view.GetRowCellValue(e.RowHandle, view.Columns(col2))
				' Nothing and DBNull cells are skipped rather than counted as zero. Any other
				' value must convert to Double.
				If v1 IsNot Nothing AndAlso Not IsDBNull(v1) Then Sum1 += Convert.ToDouble(v1)
				If v2 IsNot Nothing AndAlso Not IsDBNull(v2) Then Sum2 += Convert.ToDouble(v2)
			End Sub

			Public Overridable Function getvalue() As Object Implements ISummaryCalcer.getvalue
				' A zero divisor total returns 0 instead of dividing. Note that this 0 is a boxed
				' Integer, not a Double.
				If Sum2 <> 0 Then
					Return Sum1 / Sum2
				Else
					Return 0
				End If
			End Function
		End Class

		Protected Class SummaryDicts
			Public _dictgroup As Dictionary(Of String, ISummaryCalcer)
			Public _dicttotal As Dictionary(Of String, ISummaryCalcer)
			Public Sub New()
				_dictgroup = New Dictionary(Of String, ISummaryCalcer)
				_dicttotal = New Dictionary(Of String, ISummaryCalcer)
			End Sub
			''' <summary>
			''' Dictionary.Add throws if the same column is registered twice in the same dictionary.
			''' </summary>
			Public Sub AddGroupSummary(ByVal column As String, ByVal numerator As String, ByVal divisor As String)
				_dictgroup.Add(column, GetNewSumCalcer(column, numerator, divisor))
			End Sub
			Public Sub AddTotalSummary(ByVal column As String, ByVal numerator As String, ByVal divisor As String)
				_dicttotal.Add(column, GetNewSumCalcer(column, numerator, divisor))
			End Sub
			Protected Overridable Function GetNewSumCalcer(ByVal column As String, ByVal numerator As String, ByVal divisor As String) As SummaryCalcer
				Return New SummaryCalcer(numerator, divisor)
			End Function

		End Class

		''' <summary>
		''' This is called from the base constructor, before a derived class's field initializers
		''' and constructor body have run. The returned dictionaries therefore must not depend on
		''' state set there.
		''' </summary>
		Protected MustOverride Function Getdicts() As SummaryDicts

		Public Sub New(ByVal gv As GridView)
			GridView1 = gv
			Dim sd As SummaryDicts = Getdicts()
			_dictgroup = sd._dictgroup
			_dicttotal = sd._dicttotal
		End Sub
		''' <summary>
		''' One calcer instance serves every group of a field. This works only because Start resets
		''' its sums before each group's rows are fed in.
		''' </summary>
		Private Sub GridView1_CustomSummaryCalculate(ByVal sender As System.Object, ByVal e As DevExpress.Data.CustomSummaryEventArgs) Handles GridView1.CustomSummaryCalculate
			Dim view As GridView = TryCast(sender, GridView)
			Dim cd As ISummaryCalcer = Nothing
			If (e.IsGroupSummary) Then
				Dim gis As GridGroupSummaryItem = TryCast(e.Item, GridGroupSummaryItem)
				If _dictgroup.ContainsKey(gis.FieldName) Then
					cd = _dictgroup(gis.FieldName)
				Else
					Return
				End If

				Select Case e.SummaryProcess
					Case DevExpress.Data.CustomSummaryProcess.Start
						cd.Start()
					Case DevExpress.Data.CustomSummaryProcess.Calculate
						cd.Incvalues(view, e)
					Case DevExpress.Data.CustomSummaryProcess.Finalize
						e.TotalValue = cd.getvalue
				End Select
			ElseIf (e.IsTotalSummary) Then
				Dim gridSummaryItem As GridColumnSummaryItem = TryCast(e.Item, GridColumnSummaryItem)
				If _dicttotal.ContainsKey(gridSummaryItem.FieldName) Then
					cd = _dicttotal(gridSummaryItem.FieldName)
				Else
					Return
				End If
				Select Case e.SummaryProcess
					Case DevExpress.Data.CustomSummaryProcess.Start
						cd.Start()
					Case DevExpress.Data.CustomSummaryProcess.Calculate
						cd.Incvalues(view, e)
					Case DevExpress.Data.CustomSummaryProcess.Finalize
						e.TotalValue = cd.getvalue
				End Select

			End If
		End Sub
	End Class
End Namespace
