' Button and checkbox handlers of the scoring form. They set the Einstellig and EinsWeiter flags,
' open the print, single-score, re-entry and heat dialogs, clear the grid, and step between
' sheets. The stepping handlers first save the current sheet through cmdSpeichern_Click. They then
' move the cursor that fits Wertung.Wertungsart (dance index iTanz for PO/PE, the couple recordset
' with iStartnummer for PV, the judge recordset with iWR for PZ) and reload with WertungLesen. The
' mask-clear handler zeroes the tabGPP slice picked by those same indexes, so they are state
' shared across the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmWertung
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdPDADatenLesen As System.Windows.Forms.Button
    Public WithEvents cmdPDADatenAuto As System.Windows.Forms.Button
    Public WithEvents cmdWeiter As System.Windows.Forms.Button

    Private WithEvents _EditingTextbox As System.Windows.Forms.DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Checking Einstellig also turns EinsWeiter on, and unchecking turns both off; the
    ''' indeterminate state counts as checked.
    ''' </summary>
    Private Sub chkEinstellig_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEinstellig.CheckStateChanged
        Select Case chkEinstellig.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                Einstellig = False
                EinsWeiter = False
            Case System.Windows.Forms.CheckState.Checked
                Einstellig = True
                EinsWeiter = True
            Case Else
                Einstellig = True
                EinsWeiter = True
        End Select

    End Sub

    ''' <summary>
    ''' Only EinsWeiter changes here; Einstellig keeps its value. Unchecked clears the flag, while
    ''' checked and indeterminate both set it.
    ''' </summary>
    Private Sub chkEinsWeiter_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEinsWeiter.CheckStateChanged
        Select Case chkEinsWeiter.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                EinsWeiter = 0
            Case System.Windows.Forms.CheckState.Checked
                EinsWeiter = True
            Case Else
                EinsWeiter = True
        End Select
    End Sub


    ''' <summary>
    ''' When DatenGespeichert is False, DoMsg 31045 asks first and a No answer keeps the form open;
    ''' when it is True the form closes without asking.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        If Not DatenGespeichert Then
            X = DoMsg(31045)
            If X = vbNo Then
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Wertungsart, Auswertungsart and AnzFinalPaare are copied before the print dialog and written
    ''' back after it, so whatever the dialog leaves in these fields is discarded.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDrucken.Click
        Dim Wertungsart, Auswertungsart As String
        Dim AnzFinalPaare As Short
        Dim frmWertDrucken As frmWertungDrucken

        Wertungsart = Wertung.Wertungsart
        Auswertungsart = Wertung.Auswertungsart
        AnzFinalPaare = Wertung.AnzFinalPaare

        frmWertDrucken = New frmWertungDrucken
        frmWertDrucken.ShowDialog()
        frmWertDrucken.Dispose()

        Wertung.Wertungsart = Wertungsart
        Wertung.Auswertungsart = Auswertungsart
        Wertung.AnzFinalPaare = AnzFinalPaare
    End Sub
    Private Sub cmdEinzelwertungen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEinzelwertungen.Click
        Dim Wertungsart As String
        Dim frmWertTanz As frmWertungTanz

        Wertungsart = Wertung.Wertungsart
        ' Only M and A open the single-score dialog; after it closes, WertungLesen reloads the
        ' sheet so the grid shows its changes.
        Select Case Wertungsart
            Case "M", "A"
                frmWertTanz = New frmWertungTanz
                frmWertTanz.ShowDialog()
                frmWertTanz.Dispose()
                Call WertungLesen()
            Case Else
                MessageBox.Show("Einzelwertungen nur für Wertungsart M oder A zulässig!")
        End Select
    End Sub
    Private Sub cmdEinzelwertungNacherfassung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEinzelwertungNacherfassung.Click
        ' The tag holds "NACHERFASSUNG" only while the default frmWertungTanz instance is shown
        ' modally, and is reset to empty afterwards; the sheet is reloaded once the dialog closes.
        Global_Renamed.glbWertungTanzTag = "NACHERFASSUNG"
        frmWertungTanz.ShowDialog()
        frmWertungTanz.Dispose()
        Global_Renamed.glbWertungTanzTag = ""
        Call WertungLesen()
    End Sub

    Private Sub cmdMaskeLoeschen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMaskeLoeschen.Click
        'Löscht die gesamte Maske
        Dim CountRows As Integer
        Dim CountColumns As Object
        Dim SGPP, GPP, Paare As Short
        Dim Wertungsart As String

        ' Column 0 is left as it is; every other cell in every row becomes an empty string.
        For CountColumns = 1 To Grid1.ColumnCount - 1
            For CountRows = 0 To Grid1.RowCount - 1
                Grid1.Item(CountColumns, CountRows).value = ""
            Next
        Next
        Grid1.Focus()
        ' Focus goes back to the first cleared cell, row 0 of column 1.
        Grid1.CurrentCell = Grid1(1, 0)

        'Zwischenergebnisse löschen
        Wertungsart = Wertung.Wertungsart
        ' Only the tabGPP plane of the sheet now shown is zeroed; M and A leave tabGPP untouched.
        Select Case Wertungsart
            Case "M", "A"
            ' PO fixes the first index at the current dance iTanz and zeroes every entry of that
            ' plane.
            Case "PO"
                'Punkte aller Tanzgruppen löschen
                For GPP = 1 To UBound(tabGPP, 3)
                    For SGPP = 1 To UBound(tabGPP, 2)
                        tabGPP(iTanz, SGPP, GPP) = 0
                    Next SGPP
                Next GPP
            ' PV fixes the second index at the current couple iStartnummer.
            Case "PV"
                'Punkte aller Tanzgruppen löschen
                For GPP = 1 To UBound(tabGPP, 3)
                    For Paare = 1 To UBound(tabGPP, 1)
                        tabGPP(Paare, iStartnummer, GPP) = 0
                    Next Paare
                Next GPP
            ' PZ fixes the third index at the current judge iWR.
            Case "PZ"
                'Punkte aller Tanzgruppen löschen
                For Paare = 1 To UBound(tabGPP, 1)
                    For SGPP = 1 To UBound(tabGPP, 2)
                        tabGPP(Paare, SGPP, iWR) = 0
                    Next SGPP
                Next Paare
            ' PE zeroes the same iTanz plane as PO, only with the loops nested the other way
            ' round.
            Case "PE"
                For SGPP = 1 To UBound(tabGPP, 2)
                    For GPP = 1 To UBound(tabGPP, 3)
                        tabGPP(iTanz, SGPP, GPP) = 0
                    Next GPP
                Next SGPP

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Saving comes first, so the sheet being left is written before any cursor moves; the cursor
    ''' then advances by Wertungsart and WertungLesen reloads.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        Dim Wertungsart As String

        'Save contents of cuurent sheet to Database
        Call cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())

        Wertungsart = Wertung.Wertungsart
        Select Case Wertungsart
            Case "PO", "PE"
                iTanz = iTanz + 1
                ' Clamped at the last dance: with AnzTaenze 5 and iTanz 5, Next stays on dance 5.
                If iTanz > Wertung.AnzTaenze Then iTanz = Wertung.AnzTaenze
                txtTanz.Text = Taenze(iTanz).Text

            Case "PV"

                dsTurnierteilnehmer.MoveNext()
                ' Past the end the recordset is moved back to its last record, so Next on the last
                ' couple shows that couple again.
                If Not dsTurnierteilnehmer.EOF Then
                    txtStartnummer.Text = Str(dsTurnierteilnehmer.Fields("Paar").Value)
                Else
                    dsTurnierteilnehmer.MoveLast()
                    txtStartnummer.Text = Str(dsTurnierteilnehmer.Fields("Paar").Value)
                End If
                ' iStartnummer moves in step with the recordset and is clamped to AnzPaare, so
                ' both stay on the final couple.
                iStartnummer = iStartnummer + 1
                If iStartnummer > Aktuell.AnzPaare Then iStartnummer = Aktuell.AnzPaare

            Case "PZ"
                dsWertungsrichter.MoveNext()
                If dsWertungsrichter.EOF Then
                    dsWertungsrichter.MoveLast()
                End If
                ' The current judge record supplies hWRNr from its Name field and iWR from its
                ' Buchstabe field.
                Call DbTblToKon(dsWertungsrichter, hWRNr, "Name")
                Call DbTblToKon(dsWertungsrichter, iWR, "Buchstabe")
                EP.Nr = hWRNr
                EP.SeekNr()
                ' A Proc_Status of 0 is taken as a successful SeekNr. Chr(iWR + 64) turns the
                ' judge number into a letter, e.g. 1 gives "A" and 3 gives "C".
                If EP.Proc_Status = 0 Then
                    txtTanz.Text = EP.GesName
                    txtStartnummer.Text = Chr(iWR + 64)
                Else
                    ' On a failed lookup only the name box shows "???"; the letter box keeps its
                    ' previous text.
                    txtTanz.Text = "???"
                End If

            Case Else
                ' Any other Wertungsart only raises DoMsg 31010 with the handler name;
                ' WertungLesen still runs afterwards.
                X = DoMsg(31010, "Wertung / Next_Click")
        End Select

        'Daten lesen 
        Call WertungLesen()
    End Sub
    ''' <summary>
    ''' Mirrors cmdNext_Click: it saves first, steps back, and clamps at the first entry instead of
    ''' the last.
    ''' </summary>
    Private Sub cmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        Dim Wertungsart As String

        'Save contents of cuurent sheet to Database
        Call cmdSpeichern_Click(cmdSpeichern, New EventArgs())

        Wertungsart = Wertung.Wertungsart
        Select Case Wertungsart
            Case "PO", "PE"
                iTanz = iTanz - 1
                ' Stepping back from dance 1 gives 0, which is reset to 1.
                If iTanz = 0 Then iTanz = 1
                txtTanz.Text = Taenze(iTanz).Text
                txtTanz.Refresh()

            Case "PV"
                dsTurnierteilnehmer.MovePrevious()
                ' Before the first record the recordset is moved back to its first record.
                If Not dsTurnierteilnehmer.BOF Then
                    txtStartnummer.Text = Str(dsTurnierteilnehmer.Fields("Paar").Value)
                Else
                    dsTurnierteilnehmer.MoveFirst()
                    txtStartnummer.Text = Str(dsTurnierteilnehmer.Fields("Paar").Value)
                End If
                iStartnummer = iStartnummer - 1
                If iStartnummer = 0 Then iStartnummer = 1

            Case "PZ"
                dsWertungsrichter.MovePrevious()
                If dsWertungsrichter.BOF Then
                    dsWertungsrichter.MoveFirst()
                End If
                Call DbTblToKon(dsWertungsrichter, hWRNr, "Name")
                Call DbTblToKon(dsWertungsrichter, iWR, "Buchstabe")
                EP.Nr = hWRNr
                EP.SeekNr()
                If EP.Proc_Status = 0 Then
                    txtTanz.Text = EP.GesName
                    txtStartnummer.Text = Chr(iWR + 64)
                Else
                    ' Unlike cmdNext_Click, a failed lookup here also sets the letter box to "?".
                    txtTanz.Text = "???"
                    txtStartnummer.Text = "?"
                End If

            Case Else
                X = DoMsg(31010, "Wertung / cmdPrev_Click")
        End Select

        Call WertungLesen()
    End Sub

    Private Sub cmdRundeneinteilung_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRundeneinteilung.Click
        ' The default frmHeatErstellen instance is shown modally, and no reload follows.
        frmHeatErstellen.ShowDialog()
    End Sub
    
End Class
