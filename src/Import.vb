' Module-level import state and the fixed-width record used for one field mapping, pairing the
' Quell_ fields (start, length, content, type) with the Ziel_, Norm_ and condition fields; other
' code fills and reads these values.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Module Import
	
	Public ImportDB As String
	''' <summary>
	''' Both variables are Short, because in VB.NET a type after a comma-separated list applies to
	''' every name in it.
	''' </summary>
	Public ImportEnde, ImportDatei As Short
	
	''' <summary>
	''' The VBFixedString and SizeConst values fix each field's width (50 characters, or 1 for
	''' Normalisieren and Ziel_Key) for record file I/O and marshalling; the declaration itself
	''' leaves the arrays unallocated.
	''' </summary>
	Structure typeIF_Feld
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Quell_Feld() As Char
		Dim Quell_Start As Integer
		Dim Quell_Laenge As Integer
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Quell_Inhalt() As Char
		Dim Quell_Type As Integer
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Ziel_Tabelle() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Ziel_Feld() As Char
		''' <summary>
		''' Ziel_Type is Short while Quell_Type is Integer, so the two codes have different widths
		''' in the record layout.
		''' </summary>
		Dim Ziel_Type As Short
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Dim Normalisieren() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Norm_Tabelle() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Norm_Feld() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Norm_Key() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Dim Ziel_Key() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Beginn_Bedingung() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Ende_Bedingung() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=50), VBFixedString(50)> Dim Norm_Unique() As Char
	End Structure
	
End Module
