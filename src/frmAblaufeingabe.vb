' Shows the Turnier_Abfolge rows of the current tournament with a nonzero Stream in an editable
' grid and writes edits back when Speichern is clicked. On load, Aktuell.DbAnbindungArt selects
' either an ODBC adapter built from ini settings ("ODBC") or an OLE DB adapter (any other value).
' The adapter and the filled DataSet are kept in fields so that the save handler updates through
' the same adapter. The window position is read on load and written on close. Resizing rescales
' the grid so that it keeps its margin to the window, using the sizes stored after the previous
' layout.
Option Strict Off
Option Explicit On
Friend Class frmAblaufeingabe
	Inherits System.Windows.Forms.Form

	' Lokale Variable(n) zur Speicherung der aktuellen Fensterposition

	Private IsInitializing As Boolean
	''' <summary>
	''' Set while Load lays out the form, so that Resize events raised meanwhile are ignored instead
	''' of scaling against baseline sizes that are not yet stored.
	''' </summary>
	Private hFormWirdGeladen As Boolean
    ''' <summary>
    ''' Last form and grid sizes; Resize derives the fixed margin from them and updates them after
    ''' every rescale.
    ''' </summary>
    Private hFormWeiteAlt As Integer
    Private hFormHoeheAlt As Integer
    Private hGridWeiteAlt As Integer
    Private hGridHoeheAlt As Integer
    Private Connection As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Used only by the Case Else branch; the ODBC branch declares a local with the same name, so
    ''' that branch reads Me.strConnection.
    ''' </summary>
    Dim strConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                          "Data Source=" & DRANOVANDbName & "DRANOVAN.mdb;" & _
                                          "User Id=admin;" & _
                                          "Password=;"
    ''' <summary>
    ''' DA_OleDb is filled for DIREKT and for every other value, DA only for ODBC; the save handler
    ''' chooses by the same value, so it must be unchanged since load.
    ''' </summary>
    Private DA_OleDb As OleDb.OleDbDataAdapter
    Private DA As Odbc.OdbcDataAdapter
	Private DS As DataSet

   Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
		Me.Close()
	End Sub

    Private Sub frmAblaufeingabe_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ODBCDriver, ODBCServer, ODBCDatabase, ODBCUid, ODBCPassword, ODBCOption As String
        ODBCDriver = Utilities.PrivIniLesen("DbODBCDriver", "{MySQL ODBC 3.51 Driver}", "")
        ODBCServer = Utilities.PrivIniLesen("DbODBCServer", "localhost", "")
        ODBCDatabase = Utilities.PrivIniLesen("DbODBCDatabase", "***UNDEFINIERT***", "")
        ODBCUid = Utilities.PrivIniLesen("DbODBCUID", "***UNDEFINIERT***", "")
        ODBCPassword = Utilities.PrivIniLesen("DbODBCPassword", "***UNDEFINIERT***", "")
        ODBCOption = Utilities.PrivIniLesen("DbODBCOption", "", "")
        ' Rows with Stream 0 are excluded, and the ordering lists each stream's entries in
        ' Reihenfolge sequence.
        Dim strSQL As String = "SELECT * FROM Turnier_Abfolge Where (((Stream) <> 0)) AND Nr = " & Aktuell.Nr & " ORDER BY Nr, Stream, Reihenfolge;"
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                Dim logonString As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                          "Data Source=" & DRANOVANDbName & "DRANOVAN.mdb;" & _
                                          "User Id=admin;" & _
                                          "Password=;"
                Connection = New OleDb.OleDbConnection(logonString)

                Connection = New OleDb.OleDbConnection(logonString)
                DA_OleDb = New OleDb.OleDbDataAdapter(strSQL, Connection)
                DS = New DataSet
                ' Fill opens and closes the closed connection itself and creates the table
                ' Tables(0) that the grid binds to.
                DA_OleDb.Fill(DS)
            Case "ODBC"
                Dim strConnection As String = "DRIVER=" & ODBCDriver & ";" & _
                                       "SERVER=" & ODBCServer & ";" & _
                                       "DATABASE=" & ODBCDatabase & ";" & _
                                       "UID=" & ODBCUid & ";" & _
                                       "PASSWORD=" & ODBCPassword & ";" & _
                                       "OPTION=" & ODBCOption
                Dim OdbcConnection As Odbc.OdbcConnection = New Odbc.OdbcConnection(strConnection)
                DA = New Odbc.OdbcDataAdapter(strSQL, OdbcConnection)
                DS = New DataSet
                Me.DA.Fill(DS)
            Case Else
                Connection = New OleDb.OleDbConnection(Me.strConnection)
                DA_OleDb = New OleDb.OleDbDataAdapter(strSQL, Connection)
                DS = New DataSet
                DA_OleDb.Fill(DS)
        End Select
		
		' Fensterposition einlesen

        hFormWirdGeladen = True
        Utilities.FensterPosLesen(Me, Nothing, Nothing)
		
		' Gitter mit Daten laden
        ' Columns are sized once bound: sizing all cells while the bound columns are added fails on Mono.
        Me.DBGrid1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        Me.DBGrid1.DataSource = Me.DS.Tables(0)
        Me.DBGrid1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        ' The grid takes 97% of the window width and 80% of its height, e.g. an 800 px wide window
        ' gives a 776 px grid, and the cancel button is right-aligned to the grid edge.
        Me.DBGrid1.Width = Me.Width * 0.97
        Me.DBGrid1.Height = Me.Height * 0.8
        Me.cmdAbbrechen.Left = Me.DBGrid1.Width - Me.cmdAbbrechen.Width
		hFormWirdGeladen = False
		
		' Größe des Formulars sichern
		hFormWeiteAlt = Me.Width
		hFormHoeheAlt = Me.Height
		hGridWeiteAlt = Me.DBGrid1.Width
		hGridHoeheAlt = Me.DBGrid1.Height
	End Sub
	
	Private Sub frmAblaufeingabe_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
	    ' Größe Differenz Gitter <=> Fenster
	    
	    Dim hDifferenz As Short, hDifferenzH As Short
	    
		If IsInitializing Then
		Else
			If Me.WindowState = FormWindowState.Minimized Then Exit Sub
			If hFormWirdGeladen Then Exit Sub
			' The margin stays constant, e.g. window 800 and grid 776 give margin 24; widening the
			' window to 1000 gives 776*(1000-24)/(800-24) = 976, again a 24 px margin.
			hDifferenz = hFormWeiteAlt - hGridWeiteAlt
			hDifferenzH = hFormHoeheAlt - hGridHoeheAlt
			
			' Ensures a nonzero baseline before it is used as a divisor below.
			If hFormWeiteAlt = 0 Then
				hFormWeiteAlt = Me.Width
			End If
			If hFormHoeheAlt = 0 Then
				hFormHoeheAlt = Me.Height
			End If
			
			Me.DBGrid1.Width = ((Me.DBGrid1.Width * (Me.Width - hDifferenz)) / (hFormWeiteAlt - hDifferenz))
			' When the window becomes shorter than the height margin, scaling would give a
			' negative height, so the previous grid height is kept.
			If hDifferenzH > Me.Height Then
				Me.DBGrid1.Height = hGridHoeheAlt
			Else
				Me.DBGrid1.Height = ((Me.DBGrid1.Height * (Me.Height - hDifferenzH)) / (hFormHoeheAlt - hDifferenzH))
			End If
			
			' Stores the new sizes so the next Resize scales relative to this layout.
			hFormWeiteAlt = Me.Width
			hFormHoeheAlt = Me.Height
			hGridWeiteAlt = Me.DBGrid1.Width
			hGridHoeheAlt = Me.DBGrid1.Height
			Me.cmdAbbrechen.Left = Me.DBGrid1.Width - Me.cmdAbbrechen.Width
			glbCheckInWinState = 1
		End If
	End Sub
	
	Private Sub frmAblaufeingabe_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Fensterpositionen sichern
		Utilities.FensterPosSchreiben(Me, Nothing)
	End Sub
	
	Private Sub DBGrid1_RowLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DBGrid1.RowLeave
		
	End Sub
	
	Private Sub cmdSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpeichern.Click
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                ' Creating the builder attaches it to the adapter, which then generates the
                ' insert, update and delete commands from the select; Update writes the changed
                ' rows of the DataSet back.
                Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(DA_OleDb)
                DA_OleDb.Update(DS)
            Case "ODBC"
                Dim cb As Odbc.OdbcCommandBuilder = New Odbc.OdbcCommandBuilder(DA)
                DA.Update(DS)
            Case Else
                Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(DA_OleDb)
                DA_OleDb.Update(DS)
        End Select
		
	End Sub
	
End Class
