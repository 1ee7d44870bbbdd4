' Seeds the shared DateInfo with a start date, shows frmDate modally, then returns DateInfo's date
' if its Action is True, otherwise False.
Option Strict Off
Option Explicit On
Module Calendar
	
	Public DateInfo As DateInfoType
	
	
	Structure DateInfoType
		Dim thisDate As Object
		Dim Action As Object
	End Structure
	
	Structure RECT
		Dim left_Renamed As Short
		Dim top As Short
		Dim right_Renamed As Short
		Dim bottom As Short
	End Structure
	
	Function GetDate(ByRef d As Object) As Object
		
		Dim aForm As New frmDate
		
		' Null or empty input falls back to Now, and DateValue drops the time of day.
		If IsDBNull(d) Then
			d = Now
		ElseIf d = "" Then
			d = Now
		End If
		
		DateInfo.thisDate = DateValue(d)
		aForm.ShowDialog()
		aForm.Dispose()
		
		If DateInfo.Action = True Then
			GetDate = DateValue(DateInfo.thisDate)
		Else
			GetDate = False
		End If
		
	End Function
	
End Module
