' About dialog that fills its labels from assembly metadata and a serial-number helper when it
' loads. It can launch the system information tool, whose path is read from the registry, and it
' closes on OK.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmAbout
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdSysInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSysInfo.Click
		Dim Ret As String
        Ret = RegistryHandling.RegistryQueryValue("Software\Microsoft\shared tools\MSINFO", "Path")
		' A null or empty path shows a warning box instead of launching anything. Otherwise Shell
		' starts that path minimized with focus.
		If String.IsNullOrEmpty(Ret) Then
			MsgBox("Systeminformationen sind nicht verfügbar.", MsgBoxStyle.Exclamation)
		Else
			Shell(Ret, AppWinStyle.MinimizedFocus)
		End If
	End Sub
	
	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		ProgName.Text = My.Application.Info.ProductName
		' The version text shows Major.Minor.Revision and skips Build. The suffix rearranges a
		' fixed eight-character literal as characters 7–8, then 5–6, then 1–4, joined by ". ".
		ProgVersion.Text = "Version " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " vom " & VB.Right("20141006", 2) & ". " & Mid("20141006", 5, 2) & ". " & VB.Left("20141006", 4)
		ProgAutor.Text = My.Application.Info.Copyright
		
		lblSeriennummer.Text = "Seriennummer: " & Utilities.SeriennummerExtrahieren(Global_Renamed.Aktuell.Seriennummer)
	End Sub
	
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        Me.Close()
    End Sub
End Class
