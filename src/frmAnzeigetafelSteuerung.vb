Option Strict Off
Option Explicit On

''' <summary>
''' Schreibt die Remote-Anzeigedatei (Einstellung RemoteAnzeigeDateiname), die frmAnzeigetafel liest:
''' Zeilen "Schlüssel=Inhalt", zuerst FORM=frmAnzeigetafel00x, dann die Zeilen aus txtInhalt
''' (z.B. TITLE1=..., HTEXT1=..., P01=...). Während des Schreibens liegt daneben die .lock-Datei,
''' damit die Anzeigetafel keine halbe Datei liest.
''' </summary>
Friend Class frmAnzeigetafelSteuerung
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Writes "FORM=" plus the selected form name, then only those txtInhalt lines containing "=".
	''' For example, lines "TITLE1=Finale" and "Hinweis" produce FORM=frmAnzeigetafel001 and
	''' TITLE1=Finale.
	''' </summary>
	Private Sub cmdAnzeigen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnzeigen.Click
		Dim hDateiname As String
		Dim hDateinameLock As String
		Dim hDateiHandle As Short
		Dim hZeile As Object

		hDateiname = PrivIniLesen("RemoteAnzeigeDateiname", "", "")
		' A blank or whitespace-only setting stops here, before any lock file is created.
		If Trim(hDateiname) = "" Then
			lblMeldung.Text = "Einstellung RemoteAnzeigeDateiname ist leer!"
			Exit Sub
		End If
		hDateinameLock = FileNewExtension(hDateiname, "lock")

		' The lock exists before the data file is opened and is removed in Finally even when
		' writing throws; the exception still propagates, so the status line below is not updated.
		System.IO.File.WriteAllText(hDateinameLock, "")
		Try
			hDateiHandle = SeqFileOpen(hDateiname, "OUTPUT", "WRITE")
			SeqFileWrite(hDateiHandle, "FORM=" & cboFormular.Text)
			For Each hZeile In txtInhalt.Lines
				' Empty lines and lines without "=" are dropped.
				If InStr(hZeile, "=") > 0 Then SeqFileWrite(hDateiHandle, hZeile)
			Next hZeile
			SeqFileClose(hDateiHandle)
		Finally
			System.IO.File.Delete(hDateinameLock)
		End Try

		lblMeldung.Text = cboFormular.Text & " -> " & hDateiname & " (" & Format(Now, "HH:mm:ss") & ")"
	End Sub

	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub

	Private Sub frmAnzeigetafelSteuerung_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		FensterPosLesen(Me, Nothing, Nothing)
		cboFormular.Items.Add("frmAnzeigetafel001")
		cboFormular.Items.Add("frmAnzeigetafel002")
		cboFormular.Items.Add("frmAnzeigetafel004")
		' Preselecting the first entry means the first write already has a form name.
		cboFormular.SelectedIndex = 0
		lblMeldung.Text = ""
	End Sub

	Private Sub frmAnzeigetafelSteuerung_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Saves the window position that FensterPosLesen restores on the next load.
		FensterPosSchreiben(Me, Nothing)
	End Sub
End Class
