' Lets the user edit the participant rows of one tournament class in a grid, and renumber their
' places around rows marked 'L'. The class is picked by Nr from the settings and by Zeile from the
' combo. Load reads the connection settings, fills the combo, then fills the shared DataSet
' through an OleDb or ODBC adapter chosen by Aktuell.DbAnbindungArt and binds it to the grid.
' Retrieve and Save-and-close write DS back through the adapter that filled it, so Load must run
' before them. Start works apart from the grid, through DAO recordsets on dbDRANOVAN.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Windows.Forms

Friend Class frmSonderzustand
	Inherits System.Windows.Forms.Form
    'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFD31D-03D5-4130-9B1E-E4B20391F58D"'
	Dim dsTurnierteilnehmer As DAO.Recordset
	''' <summary>
	''' Whichever of DA_OleDb and DA filled DS is the one whose Update writes it back, so the
	''' adapter and DS are replaced together on each load.
	''' </summary>
	Dim DA_OleDb As System.Data.OleDb.OleDbDataAdapter
	Dim DA As Data.Odbc.OdbcDataAdapter
	Dim DS As DataSet
	''' <summary>
	''' Connection parts read from the private settings in Load and joined into a connection string
	''' on each ODBC fill.
	''' </summary>
	Dim hODBCDriver As String
	Dim hODBCServer As String
	Dim hODBCDatabase As String
	Dim hODBCUID As String
	Dim hODBCPassword As String
	Dim hODBCOption As String
	Dim SQLStmt As String
	
	Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Saves the grid edits first, then re-queries for the current Nr and Zeile and rebinds. In the
	''' other order, the edits would be lost when DS is replaced.
	''' </summary>
	Private Sub cmdRetrieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetrieve.Click
		Select Case Aktuell.DbAnbindungArt
			Case "DIREKT"
				' The builder attaches itself to the adapter and generates its insert, update and
				' delete commands from the select query. The variable is not used again.
				Dim cb As New System.Data.OleDb.OleDbCommandBuilder(DA_OleDb)
                DA_OleDb.Update(DS)
			Case "ODBC"
				Dim cb As New System.Data.Odbc.OdbcCommandBuilder(DA)
				' The server names no key for the view's columns; the rows are written to their table by its key.
				DA.UpdateCommand = New OdbcCommand("UPDATE Turnier_Teilnehmer SET gesetzt_fuer_runde = ?, Platz = ?, PlatzBis = ?, Runde = ?, Aufstieg = ?, Sonderzustand = ?, Reihenfolge = ?, Platz_Urkunde = ? WHERE Nr = ? AND Zeile = ? AND Paar = ?", DA.SelectCommand.Connection)
				For Each hSpalte As String In New String() {"gesetzt_fuer_runde", "Platz", "PlatzBis", "Runde", "Aufstieg", "Sonderzustand", "Reihenfolge", "Platz_Urkunde", "Nr", "Zeile", "Paar"}
					' The count is read after Add. So the eight SET parameters take the edited
					' values, and Nr, Zeile and Paar take the row's original values to find it.
					' Size 0 lets the value set the length.
					DA.UpdateCommand.Parameters.Add(hSpalte, OdbcType.VarChar, 0, hSpalte).SourceVersion = If(DA.UpdateCommand.Parameters.Count > 8, DataRowVersion.Original, DataRowVersion.Current)
				Next
                DA.Update(DS)
			' Any other connection kind takes the same OleDb path as DIREKT.
			Case Else
				Dim cb As New System.Data.OleDb.OleDbCommandBuilder(DA_OleDb)
                DA_OleDb.Update(DS)
		End Select
        ' Val turns a blank or non-numeric Nr into 0 instead of raising an error. Zeile comes from
        ' the selected combo entry's item data.
        SQLStmt = "SELECT Nr, Zeile, Paar, CONCAT(EinzelpersonHerr_Zuname, ' ', EinzelpersonHerr_Vorname) AS Herr_Name, CONCAT(EinzelpersonDame_Zuname, ' ', EinzelpersonDame_Vorname) AS Dame_Name, gesetzt_fuer_runde, Platz, PlatzBis, Runde, Aufstieg, Sonderzustand, Reihenfolge, Platz_Urkunde FROM qTurnierteilnehmer WHERE Nr = " & Val(Trim(txtNr.Text)) & " AND Zeile = " & Trim(CStr(Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " ORDER BY Paar;"
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                ' The Jet file DRANOVAN.mdb is appended directly to the folder text in
                ' DRANOVANDbName.
                Dim ADO_Conn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DRANOVANDbName & "DRANOVAN.mdb;User Id=admin;Password=;"
                Dim DBConnection As New System.Data.OleDb.OleDbConnection(ADO_Conn)
                DA_OleDb = New System.Data.OleDb.OleDbDataAdapter(SQLStmt, DBConnection)
                DS = New DataSet()
                DA_OleDb.Fill(DS)
            Case "ODBC"
                Dim hODBCConn As String = "DRIVER=" & hODBCDriver & ";SERVER=" & hODBCServer & ";DATABASE=" & hODBCDatabase & ";UID=" & hODBCUID & ";PASSWORD=" & hODBCPassword & ";OPTION=" & hODBCOption
                Dim DBConnection As New System.Data.Odbc.OdbcConnection(hODBCConn)
                DA = New System.Data.Odbc.OdbcDataAdapter(SQLStmt, DBConnection)
                DS = New DataSet()
                DA.Fill(DS)
        End Select
        ' The grid is rebound to the fresh table, so it shows the values now in the database.
        DBGrid1.DataSource = DS.Tables(0)
    End Sub
	
	''' <summary>
	''' Moves rows marked 'L' to a shared block of last places and closes the gaps above them.
	''' Example with 6 pairs where places 2 and 4 are 'L': Anz=2 and Anz2=5. Places 1,3,5,6 become
	''' 1,2,3,4, and both 'L' rows get Platz 5, PlatzBis 6.
	''' </summary>
	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
		' An error in any step, such as MoveLast on an empty result, is passed over and the next
		' statement runs.
		On Error Resume Next
		
		Dim Anz As Short
		Dim Anz2 As Short
		Dim strSonderzustand As String
		Dim intPlatz As Short
		Dim intPlatzBis As Short
		Dim hAnzGeloescht As Short
        Dim hPaare As Short

        'ermitteln der Anzahl der zu löschenden Turnierteilnehmer...
        Dim hSQL As String = "SELECT * FROM qTurnierteilnehmer WHERE "
        hSQL = hSQL & "Nr = " & Val(Trim(txtNr.Text)) & " AND Zeile = " & Trim(CStr(Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)))
        hSQL = hSQL & " AND Sonderzustand = 'L'"
        ' This snapshot serves only to count 'L' rows. MoveLast is needed because a DAO
        ' RecordCount covers only the rows visited so far.
        dsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
        dsTurnierteilnehmer.MoveLast()
        Anz = dsTurnierteilnehmer.RecordCount

        'ermitteln der Anzahl der Paare...
        hSQL = "SELECT * FROM qTurnierteilnehmer WHERE "
        hSQL = hSQL & "Nr = " & Val(Trim(txtNr.Text)) & " AND Zeile = " & Trim(CStr(Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex)))
        hSQL = hSQL & " ORDER BY Platz"
        ' An editable dynaset ordered by Platz. When a row is reached, hAnzGeloescht counts only
        ' the 'L' rows ranked above it.
        dsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        dsTurnierteilnehmer.MoveLast()
        hPaare = dsTurnierteilnehmer.RecordCount
        dsTurnierteilnehmer.MoveFirst()

        hAnzGeloescht = 0
        ' First place of the bottom block, for example 6 pairs minus 2 'L' plus 1 gives 5.
        Anz2 = (hPaare - Anz) + 1

        Do While Not dsTurnierteilnehmer.EOF
            DbTblToKon(dsTurnierteilnehmer, strSonderzustand, "Sonderzustand")
            DbTblToKon(dsTurnierteilnehmer, intPlatz, "Platz")
            DbTblToKon(dsTurnierteilnehmer, intPlatzBis, "PlatzBis")

            dsTurnierteilnehmer.Edit()
            ' Every 'L' row gets the same range Anz2 to hPaare, whatever its old place was.
            If strSonderzustand = "L" Then
                hAnzGeloescht = hAnzGeloescht + 1
                intPlatz = Anz2
                intPlatzBis = hPaare
            Else
                ' Shifts up by the 'L' rows seen so far. For example, old Platz 5 after two 'L'
                ' rows becomes 3.
                intPlatz = intPlatz - hAnzGeloescht
                intPlatzBis = intPlatzBis - hAnzGeloescht
                ' A negative place is set to 0, and a negative PlatzBis falls back to the adjusted
                ' Platz.
                If intPlatz < 0 Then
                    intPlatz = 0
                End If
                If intPlatzBis < 0 Then
                    intPlatzBis = intPlatz
                End If
            End If
            DbKonToTbl(dsTurnierteilnehmer, intPlatz, "Platz")
            DbKonToTbl(dsTurnierteilnehmer, intPlatzBis, "PlatzBis")
            DbXUpdate(dsTurnierteilnehmer)
            dsTurnierteilnehmer.MoveNext()
        Loop
    End Sub
	
	''' <summary>
	''' Order matters here: settings and Nr first, then the combo, then the Zeile selection, because
	''' the grid query reads both Nr and the selected item data.
	''' </summary>
	Private Sub frmSonderzustand_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim hStr As String
		Dim i As Short
		Dim dsTurnierkl As DAO.Recordset
		
		Call FensterPosLesen(Me, Nothing, Nothing)


		' Each setting has a default used when the stored value is absent.
		hODBCDriver = PrivIniLesen("DbODBCDriver", "{MySQL ODBC 3.51 Driver}", "")
		hODBCServer = PrivIniLesen("DbODBCServer", "localhost", "")
		hODBCDatabase = PrivIniLesen("DbODBCDatabase", "***UNDEFINIERT***", "")
		hODBCUID = PrivIniLesen("DbODBCUID", "***UNDEFINIERT***", "")
		hODBCPassword = PrivIniLesen("DbODBCPassword", "***UNDEFINIERT***", "")
		hODBCOption = PrivIniLesen("DbODBCOption", "", "")

		txtNr.Text = PrivIniLesen("Nr", "", "")

        hStr = "SELECT DISTINCTROW Turnier_Klassen.Nr, Turnier_Klassen.Zeile, AbkAlter.Abk AS AbkAlterAbk, AbkKlasse.Text AS AbkKlasseText, AbkDisziplin.Abk AS AbkDisziplinAbk FROM (((Turnier_Klassen LEFT JOIN Abkuerzung AS AbkAlter ON Turnier_Klassen.Alter = AbkAlter.Nr) LEFT JOIN Abkuerzung AS AbkKlasse ON Turnier_Klassen.Klasse = AbkKlasse.Nr) LEFT JOIN Abkuerzung AS AbkTurnierart ON Turnier_Klassen.Turnierart = AbkTurnierart.Nr) LEFT JOIN Abkuerzung AS AbkDisziplin ON Turnier_Klassen.Disziplin = AbkDisziplin.Nr WHERE Turnier_Klassen.Nr = " & Val(Trim(txtNr.Text)) & ";"
        dsTurnierkl = DbXOpenRecordset(dbDRANOVAN, hStr, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
        DbTableToCombo(dsTurnierkl, cboZeile, "Zeile;AbkAlterAbk;AbkKlasseText;AbkDisziplinAbk", "Zeile", "", "")
		
		
		' Stored Zeile, defaulting to 1.
		hStr = PrivIniLesen("Zeile", "1", "")
		' Preselects the combo entry whose item data matches the stored Zeile. If no entry
		' matches, the first entry is selected.
		For i = 0 To cboZeile.Items.Count - 1
			If Compatibility.VB6.GetItemData(cboZeile, i) = CDbl(hStr) Then
                cboZeile.SelectedIndex = i
                Exit For
            End If
		Next 
		If cboZeile.SelectedIndex < 0 And cboZeile.Items.Count > 0 Then cboZeile.SelectedIndex = 0
        ' Same query as the reload in Retrieve, plus the wdsf_rls_rang column.
        hStr = "SELECT Nr, Zeile, Paar, CONCAT(EinzelpersonHerr_Zuname, ' ', EinzelpersonHerr_Vorname) AS Herr_Name, CONCAT(EinzelpersonDame_Zuname, ' ', EinzelpersonDame_Vorname) AS Dame_Name, gesetzt_fuer_runde, Platz, PlatzBis, Runde, Aufstieg, Sonderzustand, Reihenfolge, Platz_Urkunde, wdsf_rls_rang FROM qTurnierteilnehmer WHERE Nr = " & Val(Trim(txtNr.Text)) & " AND Zeile = " & Trim(CStr(Compatibility.VB6.GetItemData(cboZeile, cboZeile.SelectedIndex))) & " ORDER BY Paar;"
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                Dim ADO_Conn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DRANOVANDbName & "DRANOVAN.mdb;User Id=admin;Password=;"
                Dim DBConnection As New System.Data.OleDb.OleDbConnection(ADO_Conn)
                DA_OleDb = New System.Data.OleDb.OleDbDataAdapter(hStr, DBConnection)
                DS = New DataSet()
                DA_OleDb.Fill(DS)
            Case "ODBC"
                Dim hODBCConn As String = "DRIVER=" & hODBCDriver & ";SERVER=" & hODBCServer & ";DATABASE=" & hODBCDatabase & ";UID=" & hODBCUID & ";PASSWORD=" & hODBCPassword & ";OPTION=" & hODBCOption
                Dim DBConnection As New System.Data.Odbc.OdbcConnection(hODBCConn)
                DA = New System.Data.Odbc.OdbcDataAdapter(hStr, DBConnection)
                DS = New DataSet()
                DA.Fill(DS)
        End Select

        DBGrid1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells    'nach dem abfüllen der Spaltenbreite in den -10-tel Modus setzen
        DBGrid1.DataSource = DS.Tables(0)
        DBGrid1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None          'wieder in den Normal-Modus setzen, sonst kann der Benutzer die Spaltenbreite nicht mehr selber einstellen
        DBGrid1.Columns(0).Visible = False                'ausblenden der Spalte mit den Schlüsselfeldern
        DBGrid1.Columns(1).Visible = False                'ausblenden der Spalte mit den Schlüsselfeldern

	End Sub
	
	''' <summary>
	''' Stores the window position read by FensterPosLesen in Load.
	''' </summary>
	Private Sub frmSonderzustand_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Call FensterPosSchreiben(Me, Nothing)
	End Sub

    ''' <summary>
    ''' Writes the grid edits through the adapter that filled DS and then closes. Abbrechen closes
    ''' without writing.
    ''' </summary>
    Private Sub cmdSpeichernBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichernBeenden.Click
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                Dim cb As New System.Data.OleDb.OleDbCommandBuilder(DA_OleDb)
                DA_OleDb.Update(DS)
            Case "ODBC"
                ' "Aktualisieren" sets the update command the view needs and writes the edits.
                cmdRetrieve_Click(cmdRetrieve, New System.EventArgs())
            Case Else
                Dim cb As New System.Data.OleDb.OleDbCommandBuilder(DA_OleDb)
                DA_OleDb.Update(DS)
        End Select
        ' In the ODBC case the grid has just been reloaded by Retrieve before the form closes.
        Me.Close()
    End Sub
End Class
