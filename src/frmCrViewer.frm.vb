' Shows or prints a Crystal Reports document whose path, SQL statement and options the caller sets
' in the public fields before the form loads. Load fills a DataSet from SQLStmt through OLE DB or
' ODBC, depending on Aktuell.DbAnbindungArt. It then loads the report, binds the first result
' table, and fills formula fields from the tournament master data and the caller's text. Next it
' adjusts sections, lets FeldFormatieren lay out the fields of one named certificate report, and
' hands logon info to every subreport table. Finally it either prints and closes or hands the
' document to crvReport, which FormClosed later disposes.
Partial Public Class frmCRViewer
    ''' <summary>
    ''' Used only inside FeldFormatieren, where each call opens and closes it, so it holds no state
    ''' between calls.
    ''' </summary>
    Dim rsUrkundendefinitionen As DAO.Recordset
	''' <summary>
	''' Must be set before Load; the first table of its result becomes the report data, and that
	''' table's row count appears in the window title.
	''' </summary>
	Public SQLStmt As String
	''' <summary>
	''' Full path of the report file; Load replaces it with the bare file name when only that form
	''' of the name exists on disk.
	''' </summary>
	Public strReportName As String
	Public WindowTitel As String
	''' <summary>
	''' Applied only when greater than 0, as the height of PageHeaderSection1.
	''' </summary>
	Public AbstandOben As Long

	''' <summary>
	''' Assigned as formula text without adding quotes, unlike the tournament fields, so the caller
	''' must pass a complete formula expression.
	''' </summary>
	Public FreierText As String
	''' <summary>
	''' Val of this value equal to 1 prints directly; any other value, including empty, shows the
	''' viewer.
	''' </summary>
	Public ReportDestination As String
	''' <summary>
	''' Read as up to three '#'-separated parts: section name, function and value, so
	''' "Section2#Suppress#True" suppresses Section2.
	''' </summary>
	Public FreieVariable01 As String
	Public FreieVariable02 As String

    ''' <summary>
    ''' Only one of the two adapters is created per load, chosen by the connection mode; both fill
    ''' the same DS.
    ''' </summary>
    Private DA_OleDb As System.Data.OleDb.OleDbDataAdapter
    Private DA As System.Data.Odbc.OdbcDataAdapter
    Private DS As DataSet

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region
	
	
	''' <summary>
	''' Fires on every activation, not just the first, so one viewer can log several entries.
	''' </summary>
	Private Sub frmCRViewer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Logging.LogPerformanceWrite("CRViewer_Activated - " & strReportName, 0)
	End Sub
	
	Private Sub frmCRViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		Logging.LogPerformanceWrite("CRViewer_FormClosed - " & strReportName, 0)
        ' ReportSource is only assigned in display mode; after direct printing or a missing
        ' report, TryCast yields Nothing and nothing is disposed here.
        Dim rptAnzeige As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(crvReport.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        If rptAnzeige IsNot Nothing Then
            rptAnzeige.Dispose()
        End If

	End Sub

    Private Sub frmCRViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FormulaFields As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinitions
        Dim FormulaField, FormulaFieldToDelete, FormulaFieldOutdoor, FormulaField03, xFormulaFeld As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition
        Dim rpt_Dokument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ParameterFields As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
        Dim infTurnierstammdaten As New cTurnierstammdaten
        Dim xSection As String, xFunktion As String, xWert As String, xFileName As String
        Dim strReportPath, strReportFileName As String
        Dim intLoop As Integer
        Dim intLoop2 As Integer
        Dim oCRStuff As CrystalDecisions.Shared.TableLogOnInfo
        Dim OLDBConnection As System.Data.OleDb.OleDbConnection
        Dim strOLDBConnection As String
        Dim ODBCConnection1 As System.Data.Odbc.OdbcConnection
        Dim strODBCConnection1 As String
        Dim strODBCDriver, strODBCServer, strODBCDatabase, strODBCUID, strODBCPassword, strODBCOption As String
        Dim dbAnbindungArt As String

        Logging.LogPerformanceWrite("CRViewer_Load - " & strReportName, 0)

        'Kontakt zu OLDB-Dataset herstellen
        strODBCDriver = Utilities.PrivIniLesen("DbODBCDriver", "{MySQL ODBC 3.51 Driver}", "")
        ' Defaults apply when the INI key is absent; these values are read in every mode but only
        ' used to build the ODBC connection string.
        strODBCServer = Utilities.PrivIniLesen("DbODBCServer", "localhost", "")
        strODBCDatabase = Utilities.PrivIniLesen("DbODBCDatabase", "***UNDEFINIERT***", "")
        strODBCUID = Utilities.PrivIniLesen("DbODBCUID", "***UNDEFINIERT***", "")
        strODBCPassword = Utilities.PrivIniLesen("DbODBCPassword", "***UNDEFINIERT***", "")
        strODBCOption = Utilities.PrivIniLesen("DbODBCOption", "", "")

        rpt_Dokument = New CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' Load relies on this being DIREKT or ODBC, since only those branches create DS, which is
        ' read without a check further down.
        dbAnbindungArt = Aktuell.DbAnbindungArt

        'wenn direkte DB-Anbindung dann müssen Report-Connections sein
        If dbAnbindungArt = "DIREKT" Then
            ' DRANOVANDbName is used as a folder prefix, so "C:\DRANOVAN\" gives "C:\DRANOVAN\DRANOVAN.mdb".
            strOLDBConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Global_Renamed.DRANOVANDbName & "DRANOVAN.mdb;User Id=admin;Password=;"
            OLDBConnection = New System.Data.OleDb.OleDbConnection(strOLDBConnection)
            DA_OleDb = New System.Data.OleDb.OleDbDataAdapter(SQLStmt, OLDBConnection)
            DS = New DataSet
            ' Fill opens and closes the connection itself, so no explicit Open or Close is needed.
            DA_OleDb.Fill(DS)

            'wenn ODBC-Anbindung dann müssen Report-Connections sein
        ElseIf dbAnbindungArt = "ODBC" Then
            ' With default INI values this yields a string such as
            ' "DRIVER={...};SERVER=localhost;DATABASE=...;UID=...;PASSWORD=...;OPTION=".
            strODBCConnection1 = "DRIVER=" & strODBCDriver & ";" & _
                        "SERVER=" & strODBCServer & ";" & _
                        "DATABASE=" & strODBCDatabase & ";" & _
                        "UID=" & strODBCUID & ";" & _
                        "PASSWORD=" & strODBCPassword & ";" & _
                        "OPTION=" & strODBCOption
            ODBCConnection1 = New System.Data.Odbc.OdbcConnection(strODBCConnection1)
            DA = New System.Data.Odbc.OdbcDataAdapter(SQLStmt, ODBCConnection1)
            DS = New DataSet
            DA.Fill(DS)
        End If

        'Test ob Report vorhanden ist: 
        If Not System.IO.File.Exists(strReportName) Then
            ' After this warning the full path is cut back to its file name and tried again
            ' relative to the working directory.
            MsgBox("Report kann nicht gefunden werden:" & Chr(13) & Chr(10) & strReportName)
            strReportPath = Utilities.ExtractPfad(strReportName)
            ' If ExtractPfad returns "C:\Reports\" (11 chars) for "C:\Reports\a.rpt" (16 chars),
            ' Mid starts at 12 for 5 chars and yields "a.rpt".
            strReportFileName = Mid(strReportName, strReportPath.Length + 1, strReportName.Length - strReportPath.Length)
            If Not System.IO.File.Exists(strReportFileName) Then
                MsgBox("Auch nur die Datei nicht gefunden: " & Chr(13) & Chr(10) & strReportFileName)
                ' When both names are missing, Load leaves without a report source, so the viewer
                ' stays empty.
                Me.Finalize()
                rpt_Dokument.Dispose()
                Exit Sub
            Else
                strReportName = strReportFileName
            End If
        End If

        Logging.LogPerformanceWrite("CRViewer_Load[vor .Load]  - " & strReportName, 0)

        ' strReportName may now be the bare file name chosen above.
        rpt_Dokument.Load(strReportName)

        ' Only the first table is bound; further result sets of SQLStmt are ignored.
        rpt_Dokument.SetDataSource(DS.Tables(0))

        'Zuerst die Formelfelder-Section bearbeien ============
        Logging.LogPerformanceWrite("CRViewer_Load[vor Feldübergabe] - " & strReportName, 0)
        FormulaFields = rpt_Dokument.DataDefinition.FormulaFields

        'Turnierstammdaten auslesen
        With infTurnierstammdaten
            ' Loads the master data of the current tournament, which feeds the formula fields
            ' below.
            .Nr = Aktuell.Nr
            .SeekNr()
        End With

        'So werden die current-Felder immer aktuell versorgt:
		Try
            ' Each formula field sits in its own Try with an empty Catch, so a report lacking that
            ' field simply skips it and the following ones still run.
            FormulaField = FormulaFields.Item("xSprache")
            ' Wrapped in single quotes so Crystal reads it as a string literal; unlike the next
            ' two fields, apostrophes are not doubled here.
            FormulaField.Text = "'" & infTurnierstammdaten.SpracheAbk & "'"
        Catch
        Finally
        End Try
        Try
            FormulaField = FormulaFields.Item("xTurnierbezeichnung")
            ' Doubling apostrophes keeps the literal intact: Club's Cup becomes 'Club''s Cup'.
            FormulaField.Text = "'" & Replace(infTurnierstammdaten.Bezeichnung, "'", "''") & "'"
        Catch
        Finally
        End Try
        Try
            FormulaField = FormulaFields.Item("xTurnierzeitraum")
            FormulaField.Text = "'" & Replace(infTurnierstammdaten.Zeitraum, "'", "''") & "'"
        Catch
        Finally
        End Try
        'wird ein vereinfachter Text, der für die Siegerurkunden allgemein gleich lautet
        Try
            ' Searching without the first letter matches the word whether it starts upper or lower
            ' case; only then is HatBeim overwritten.
            If InStr(infTurnierstammdaten.Bezeichnung, "eisterschaft") > 0 Then
                FormulaFieldOutdoor = FormulaFields.Item("HatBeim")
                FormulaFieldOutdoor.Text = "'" & "hat bei der'"
            End If
        Catch
        Finally
        End Try
        Try
            FormulaFieldOutdoor = FormulaFields.Item("xFreierText")
            FormulaFieldOutdoor.Text = FreierText
        Catch
        Finally
        End Try

        'Parameter für Section in Reports, die beim Drucken entfernt werden sollen
        Try
            ' A zero or negative value leaves the section height as designed in the report.
            If AbstandOben > 0 Then
                rpt_Dokument.ReportDefinition.Sections("PageHeaderSection1").Height = AbstandOben
            End If
        Catch
        Finally
        End Try

        'es werden hier die "freien variablen" concrete sections und funtions entsprechend bestimmt
        Try
            ' An empty value means no section instruction; a missing section or a bad value raises
            ' an error that the empty Catch swallows.
            If FreieVariable01 <> "" Then
                xSection = Utilities.ExtractFldFromStr(FreieVariable01, 1, "#")
                xFunktion = Utilities.ExtractFldFromStr(FreieVariable01, 2, "#")
                xWert = Utilities.ExtractFldFromStr(FreieVariable01, 3, "#")
                Select Case xFunktion
                    Case "Suppress" 'Section als Suppress
                        ' xWert is converted implicitly to Boolean, so "True" or "False" work and
                        ' other text throws into the Catch.
                        rpt_Dokument.ReportDefinition.Sections.Item(xSection).SectionFormat.EnableSuppress = xWert
                    Case "Height" 'Höhe eines Sections vorgeben
                        ' Val reads the leading number: "500" gives 500, "abc" gives 0.
                        rpt_Dokument.ReportDefinition.Sections.Item(xSection).Height = Val(xWert)
                    Case Else
                        ' Unknown function names only warn, so the report still opens.
                        System.Windows.Forms.MessageBox.Show("Unbekannte Funktion [" & xFunktion & "] mit Wert [" & xWert & "] in Report angefordert.", "DRANOVAN-Report", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                End Select
            End If
        Catch
        Finally
        End Try
        'es werden hier die "freien variablen" concrete sections und funtions entsprechend bestimmt
        Try
            ' Runs after FreieVariable01, so if both target the same section and function, this
            ' value wins.
            If FreieVariable02 <> "" Then
                xSection = Utilities.ExtractFldFromStr(FreieVariable02, 1, "#")
                xFunktion = Utilities.ExtractFldFromStr(FreieVariable02, 2, "#")
                xWert = Utilities.ExtractFldFromStr(FreieVariable02, 3, "#")
                Select Case xFunktion
                    Case "Suppress" 'Section als Suppress
                        rpt_Dokument.ReportDefinition.Sections.Item(xSection).SectionFormat.EnableSuppress = xWert
                    Case "Height" 'Höhe eines Sections vorgeben
                        rpt_Dokument.ReportDefinition.Sections.Item(xSection).Height = Val(xWert)
                    Case Else
                        System.Windows.Forms.MessageBox.Show("Unbekannte Funktion [" & xFunktion & "] mit Wert [" & xWert & "] in Report angefordert.", "DRANOVAN-Report", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                End Select
            End If
        Catch
        Finally
        End Try

        'FieldDefinition veändern mit Datenbank-Formaten wenn das Formatieren verlangt wird
        xFileName = Utilities.ExtractFileName(strReportName)
        ' Only a report whose extracted name is "urkunde101-dynamisch" gets database-driven
        ' layout; its six fields are looked up under the definition name "urkunde101".
        Select Case xFileName
            Case "urkunde101-dynamisch"
                FeldFormatieren(rpt_Dokument, "urkunde101", "NamePartner1")
                FeldFormatieren(rpt_Dokument, "urkunde101", "NamePartner2")
                FeldFormatieren(rpt_Dokument, "urkunde101", "Klasse")
                FeldFormatieren(rpt_Dokument, "urkunde101", "Platzierung")
                FeldFormatieren(rpt_Dokument, "urkunde101", "Datum")
                FeldFormatieren(rpt_Dokument, "urkunde101", "Veranstaltung")
            Case Else
        End Select

        Logging.LogPerformanceWrite("CRViewer_Load[vor Subreport-Login] - " & strReportName, 0)
        'Logindaten der SubReports bereitstellen
        If rpt_Dokument.Subreports.Count > 0 Then
            ' Every table of every subreport gets its own fresh logon object.
            For intLoop = 0 To rpt_Dokument.Subreports.Count - 1
                For intLoop2 = 0 To rpt_Dokument.Subreports(intLoop).Database.Tables.Count - 1
                    oCRStuff = New CrystalDecisions.Shared.TableLogOnInfo

                    ' In DIREKT mode the database name comes from the open DAO database; in ODBC
                    ' mode all connection values are blanked.
                    Select Case Aktuell.DbAnbindungArt
                        Case "DIREKT"
                            oCRStuff.ConnectionInfo.DatabaseName = Global_Renamed.dbDRANOVAN.Name
                            oCRStuff.ConnectionInfo.UserID = ""
                            oCRStuff.ConnectionInfo.Password = ""

                        Case "ODBC"
                            oCRStuff.ConnectionInfo.ServerName = ""
                            oCRStuff.ConnectionInfo.DatabaseName = ""
                            oCRStuff.ConnectionInfo.UserID = ""
                            oCRStuff.ConnectionInfo.Password = ""

                    End Select
                    ' Debug output is prepended, so the newest table name appears at the top of
                    ' the label.
                    If Aktuell.Entwicklung > 1 Then
                        Global_Renamed.glbDebugForm.lblMeldungen.Text = Now & " - Details: TableName: " & rpt_Dokument.Subreports(intLoop).Database.Tables(intLoop2).Name & Chr(13) & Chr(10) & Global_Renamed.glbDebugForm.lblMeldungen.Text
                    End If
                    'Nur damit die Logninfos bereitgestellt werden
                    rpt_Dokument.Subreports(intLoop).Database.Tables(intLoop2).ApplyLogOnInfo(oCRStuff)
                Next intLoop2
            Next intLoop
        End If
        
        Logging.LogPerformanceWrite("CRViewer_Load[nach Subreport-Login] - " & strReportName, 0)

        ' Val returns a number that is compared with "1", so "1" and "01" both print, while ""
        ' gives 0 and shows the viewer.
        If Val(ReportDestination) = "1" Then
            ' Prints one collated copy of pages 1 to 999 to the report's printer.
            rpt_Dokument.PrintToPrinter(1, True, 1, 999)
            rpt_Dokument.Dispose()
            ' After Close the code below still runs and sets the title of the closing form.
            Close()
        Else
            crvReport.ReportSource = rpt_Dokument
		End If
        ' For example, "Urkunden/12/C:\Reports\a.rpt" for a query that returned 12 rows.
        Text = WindowTitel & "/" & DS.Tables(0).Rows.Count.ToString & "/" & strReportName
    End Sub

    ''' <summary>
    ''' Looks up one layout row for a field and applies its font, position, width and alignment to
    ''' the report object of the same name.
    ''' </summary>
    Public Sub FeldFormatieren(ByVal xrptDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument, _
                               ByVal xReportname As String, _
                               ByVal xName As String)

        Dim xSQLStmt As String
        Dim wReportFieldDefinition As CrystalDecisions.CrystalReports.Engine.FieldObject
        Dim wFont As System.Drawing.Font
        Dim xFontName As String, xAusrichtung As String, xFeldbreite As String, xFontschnitt As String
        Dim nSchriftgroesse As Integer, nPosX As Integer, nPosY As Integer


        ' The stored report name carries a "###" prefix, so "urkunde101" is looked up as
        ' '###urkunde101'; apostrophes in both names are doubled.
        xSQLStmt = "SELECT * FROM urkundendefinitionen WHERE urkundenname = '###" & Replace(xReportname, "'", "''") & "'  AND feldname = '" & Replace(xName, "'", "''") & "';"

        rsUrkundendefinitionen = Utilities.DbXOpenRecordset(Global_Renamed.dbDRANOVAN, xSQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

        ' With no row found, the defaults put the field at the origin with width 0 and size-1
        ' Arial, which hides it in practice.
        If rsUrkundendefinitionen.RecordCount = 0 Then
            System.Windows.Forms.MessageBox.Show("Es wurde im Report [" & xReportname & "] für den Parameter [" & xName & "] kein Datensatz gefunden. Das Feld wird daher unsichtbar gemacht!", "DRANOVAN", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            nSchriftgroesse = 1 'damit kein Fehler entsteht beim Font.
            xFontName = "Arial"
            nPosX = 0
            nPosY = 0
            xAusrichtung = "left"
            xFeldbreite = 0
            xFontschnitt = "normal"
        Else
            ' Reads the named columns of the found row into the local variables.
            Utilities.DbTblToKon(rsUrkundendefinitionen, nSchriftgroesse, "schriftgroesse")
            Utilities.DbTblToKon(rsUrkundendefinitionen, xFontName, "fontname")
            Utilities.DbTblToKon(rsUrkundendefinitionen, nPosX, "positionx")
            Utilities.DbTblToKon(rsUrkundendefinitionen, nPosY, "positiony")
            Utilities.DbTblToKon(rsUrkundendefinitionen, xAusrichtung, "ausrichtung")
            Utilities.DbTblToKon(rsUrkundendefinitionen, xFeldbreite, "feldbreite")
            Utilities.DbTblToKon(rsUrkundendefinitionen, xFontschnitt, "fontschnitt")
        End If
        Utilities.DbXCloseRecordset(rsUrkundendefinitionen)
        ' A zero size from the table would make the Font constructor throw, so it is raised to 1.
        If nSchriftgroesse = 0 Then
            nSchriftgroesse = 1
            System.Windows.Forms.MessageBox.Show("Die Schriftgröße darf nicht 0 sein, daher wurde sie auf 1 gesetzt!", "DRANOVAN", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If

        ' The report object must carry exactly the field name; the result is treated as a
        ' FieldObject.
        wReportFieldDefinition = xrptDocument.ReportDefinition.ReportObjects.Item(xName)

        wFont = New System.Drawing.Font("", 10, System.Drawing.FontStyle.Regular)
        ' Style names are accepted in English or German; any other value falls back to regular.
        Select Case xFontschnitt
            Case "regular", "normal"
                wFont = New System.Drawing.Font(xFontName, nSchriftgroesse, System.Drawing.FontStyle.Regular)
            Case "bold", "fett"
                wFont = New System.Drawing.Font(xFontName, nSchriftgroesse, System.Drawing.FontStyle.Bold)
            Case "italic", "kursiv"
                wFont = New System.Drawing.Font(xFontName, nSchriftgroesse, System.Drawing.FontStyle.Italic)
            Case Else
                wFont = New System.Drawing.Font(xFontName, nSchriftgroesse, System.Drawing.FontStyle.Regular)
        End Select

        wReportFieldDefinition.ApplyFont(wFont)

        wReportFieldDefinition.Left = nPosX
        wReportFieldDefinition.Top = nPosY
        ' "seitenbreite" stretches the field to the page content width; any other value is
        ' converted implicitly to a number.
        Select Case xFeldbreite
            Case "seitenbreite"
                wReportFieldDefinition.Width = xrptDocument.PrintOptions.PageContentWidth
            Case Else
                wReportFieldDefinition.Width = xFeldbreite
        End Select
        ' Unknown alignment values fall back to left.
        Select Case xAusrichtung
            Case "left", "links"
                wReportFieldDefinition.ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.LeftAlign
            Case "right", "rechts"
                wReportFieldDefinition.ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.RightAlign
            Case "center", "zentriert"
                wReportFieldDefinition.ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.HorizontalCenterAlign
            Case Else
                wReportFieldDefinition.ObjectFormat.HorizontalAlignment = CrystalDecisions.Shared.Alignment.LeftAlign
        End Select

    End Sub
End Class
