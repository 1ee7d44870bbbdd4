Imports System.Reflection
Imports DRANOVAN

''' <summary>
''' Test helpers: the program started as its users start it (frmDRANOVAN_Load against the
''' MariaDB database `dranovan`), the program's message boxes answered and recorded, and
''' plain SQL to make and read the data of a test.
''' </summary>
Friend Module Programm
    Public ReadOnly DatenOrdner As String = IO.Path.Combine(IO.Path.GetTempPath(), "dranovan-tests") & "/"
    Public ReadOnly ReportOrdner As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Programm).Assembly.Location), "..", "..", "src", "Reports")) & "/"
    Private Hauptfenster As frmDRANOVAN

    ''' <summary>Runs the program's start-up once (settings, database, version check).</summary>
    Public Function Starten() As frmDRANOVAN
        If Hauptfenster IsNot Nothing Then Return Hauptfenster
        IO.Directory.CreateDirectory(DatenOrdner)
        PrivIniSchreiben("DataDir", DatenOrdner, "")
        PrivIniSchreiben("ReportDir", ReportOrdner, "")
        PrivIniSchreiben("DbAnbindungArt", "ODBC", "")
        PrivIniSchreiben("DbODBCDriver", "{MySQL ODBC 5.1 Driver}", "")
        PrivIniSchreiben("DbODBCDatabase", "dranovan", "")
        PrivIniSchreiben("DbODBCUID", "root", "")
        PrivIniSchreiben("DbODBCPassword", "root", "")
        ' a server named by address: start-up then skips its Windows service check, as with MYSQLOK
        PrivIniSchreiben("DbODBCServer", "127.0.0.1", "")
        PrivIniSchreiben("DebugLevel", "0", "")
        PrivIniSchreiben("Entwicklung", "0", "")
        Meldungen.Beantworten(Sub()
                                  Hauptfenster = Global.DRANOVAN.My.MyProject.Forms.frmDRANOVAN
                                  Hauptfenster.Show()
                              End Sub)
        Return Hauptfenster
    End Function

    ''' <summary>Runs SQL on the test database and returns the first column of the first row.</summary>
    Public Function Sql(ByVal text As String, ByVal ParamArray werte() As Object) As Object
        Using con As New Odbc.OdbcConnection("DSN=DRANOVAN;UID=root;PWD=root")
            con.Open()
            Using cmd As New Odbc.OdbcCommand(text, con)
                For Each w In werte
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, If(w, DBNull.Value))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function
    ''' <summary>Opens a form shown with ShowDialog, works on it once it is shown and quiet (no message box open),
    ''' then closes and disposes it; a failure inside is thrown after the dialog has ended.</summary>
    Public Sub ImDialog(Of T As Form)(ByVal oeffnen As Action, ByVal arbeit As Action(Of T))
        Dim fehler As Exception = Nothing
        Dim ruhig As Integer = 0
        Dim f As T = Nothing
        Dim getan As Boolean = False
        Dim uhr As New Timer With {.Interval = 150}
        AddHandler uhr.Tick, Sub()
                                 ' the close is tried again until the window has closed: Mono drops a Close() while a box is up in it
                                 If getan Then
                                     If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                     Return
                                 End If
                                 f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                 Dim meldung = Application.OpenForms.Cast(Of Form)().Any(Function(m) m.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing)
                                 If f Is Nothing OrElse Not f.Visible OrElse Not f.Enabled OrElse meldung OrElse ImLaden() Then ruhig = 0 : Return
                                 ruhig += 1
                                 If ruhig < 2 Then Return
                                 uhr.Stop()
                                 Try
                                     arbeit(f)
                                 Catch ex As Exception
                                     fehler = ex
                                 End Try
                                 getan = True
                                 Try
                                     f.Close()
                                 Catch ex As Exception
                                     If fehler Is Nothing Then fehler = ex
                                     f.Dispose()
                                 End Try
                                 uhr.Start()
                             End Sub
        uhr.Start()
        Try
            oeffnen()
        Finally
            uhr.Stop()
            uhr.Dispose()
            ' a form shown with ShowDialog stays undisposed after Close
            If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Dispose()
        End Try
        If fehler IsNot Nothing Then Throw New Exception("im Dialog: " & fehler.Message, fehler)
    End Sub

    ''' <summary>True while a form's Load runs below this timer tick: its fill loops let timers in (DoEvents),
    ''' and a form worked on or closed there is not yet filled, and fails when its Load goes on.</summary>
    Public Function ImLaden() As Boolean
        Return New Diagnostics.StackTrace().GetFrames().Any(Function(s) s.GetMethod() IsNot Nothing AndAlso s.GetMethod().Name = "OnLoad")
    End Function
End Module

''' <summary>Answers the message boxes that an action shows and keeps their texts.</summary>
Friend Class Meldungen
    Public Shared ReadOnly Texte As New List(Of String)

    ''' <summary>Runs the action; every message box it shows is answered with the given result.</summary>
    Public Shared Function Beantworten(ByVal aktion As Action, Optional ByVal antwort As DialogResult = DialogResult.Yes) As List(Of String)
        Dim gesehen As New List(Of String)
        Dim uhr As New Timer With {.Interval = 100}
        AddHandler uhr.Tick, Sub()
                                 For Each f As Form In New ArrayList(Application.OpenForms)
                                     Dim feld = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                     If feld Is Nothing Then Continue For
                                     gesehen.Add(CStr(feld.GetValue(f)))
                                     f.DialogResult = antwort
                                     f.Close()
                                 Next
                             End Sub
        uhr.Start()
        Try
            aktion()
        Finally
            uhr.Stop()
            uhr.Dispose()
        End Try
        Texte.AddRange(gesehen)
        Return gesehen
    End Function
End Class
