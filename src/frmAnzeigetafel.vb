''' <summary>
''' A display-board window that uses a timer to poll a display file, whose path comes from the
''' private INI settings, and switches which board form is on screen. Each tick does nothing while a
''' matching ".lock" file exists. It acts only when the file's last-write time differs from the time
''' remembered at the previous change. It then refreshes the current round from the current-state
''' file if that file exists. It reads the display file up to the "FORM" record, disposes the form
''' shown before and shows the named one on top.
''' </summary>
Public Class frmAnzeigetafel

    Private hRemoteAnzeigeDateiname As String
    Private hRemoteAnzeigeDateinameLock As String
    Private hRemoteAktuellDateiname As String
    ''' <summary>
    ''' Starts as the default Date value, so the first display file that can be read always counts
    ''' as changed.
    ''' </summary>
    Private hRADnDatumZuletzt As Date
    ''' <summary>
    ''' Form shown at the previous change, kept so the next change can dispose it.
    ''' </summary>
    Private hFormularZuletzt As String

    Dim hDateiHandle As Integer
    Dim hDateiHandleAktuell As Integer
    Dim hDateiHandleLock As Integer

    Dim hKey As String
    Dim hInhalt As String
    Dim hFormular As String

    Private Sub Anzeigetafel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FensterPosLesen(Me, Nothing, Nothing)

        timerAnzeigetafel.Enabled = True
        ' The setting is in seconds and defaults to "1"; for example "2.5" gives 2.5 * 1000 = 2500
        ' ms.
        timerAnzeigetafel.Interval = CInt(Val(PrivIniLesen("RemoteAnzeigeInterval", "1", "")) * 1000)
        ' Form 003 stays open the whole time; each change only sets it TopMost again.
        frmAnzeigetafel003.Show()
        Dim hColor As System.Drawing.Color = System.Drawing.Color.LightBlue

    End Sub

    Private Sub timerAnzeigetafel_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerAnzeigetafel.Tick
        ' Paths are read again on every tick, so changed INI entries take effect without a
        ' restart.
        hRemoteAnzeigeDateiname = PrivIniLesen("RemoteAnzeigeDateinameLokal", "", "")
        hRemoteAnzeigeDateinameLock = FileNewExtension(hRemoteAnzeigeDateiname, "lock")
        hRemoteAktuellDateiname = PrivIniLesen("RemoteAktuellDateinameLokal", "", "")

        'Solange die LOCK-Datei existiert, Timer ablaufen lassen
        If System.IO.File.Exists(hRemoteAnzeigeDateinameLock) Then
            Exit Sub
        End If

        'wenn Datum der RemoteanzeigeDatei sich seit letztem Timer-Termin geändert hat
        Dim hDateityp As Date = My.Computer.FileSystem.GetFileInfo(hRemoteAnzeigeDateiname).LastWriteTime
        ' The test is inequality, so a file that gets an older write time also counts as a change.
        If hRADnDatumZuletzt <> hDateityp Then

            'Wenn noch keine AktuellDatei angelegt wurde
            If My.Computer.FileSystem.FileExists(hRemoteAktuellDateiname) = False Then
            Else
                ' The number, line and round are read in "LESEN" mode, then written as the current
                ' round and put into the headline, in that order.
                Call RemoteAktuellDateiname("LESEN", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)
                Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)
                Call AktuelleRundeInHeadline(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)
            End If

            'RemoteDatei Öffnen:
            hDateiHandle = SeqFileOpen(hRemoteAnzeigeDateiname, "INPUT", "READ")

            'RemoteDatei vollständig lesen und das Formular speichern:
            Try
                ' Reading stops at the first FORM record. If no such record exists, hFormular
                ' keeps the name from the previous change.
                Do Until EOF(hDateiHandle)
                    Dim hS As String = SeqFileNextRecord(hDateiHandle, "")

                    hKey = ExtractFldFromStr(hS, 1, "E")     'record: Key:Inhalt
                    hInhalt = ExtractFldFromStr(hS, 2, "E")  'record: Key:Inhalt

                    Select Case hKey
                        Case "FORM"
                            hFormular = hInhalt
                            Exit Do
                    End Select
                Loop
            Catch
                ' Finally still closes the file. The stored time is not updated, so the next tick
                ' tries the read again.
                Exit Sub
            Finally
                Call SeqFileClose(hDateiHandle)
            End Try

            frmAnzeigetafel003.TopMost = True

            'Falls frmAnzeigetafel00x geöffnet ist, dann dieses formular schließen:
            Select Case hFormularZuletzt
                Case "frmAnzeigetafel001"
                    Try
                        frmAnzeigetafel001.Dispose()
                    Catch
                    Finally
                    End Try
                Case "frmAnzeigetafel002"
                    Try
                        frmAnzeigetafel002.Dispose()
                    Catch
                    Finally
                    End Try
                Case "frmAnzeigetafel004"
                    Try
                        frmAnzeigetafel004.Dispose()
                    Catch
                    Finally
                    End Try

                Case Else
            End Select

            'Das ausgewählte Formular in der RemoteAnzeigeDatei darstellen:
            Select Case hFormular
                Case "frmAnzeigetafel001"
                    Try
                        frmAnzeigetafel001.Show()
                        frmAnzeigetafel001.TopMost = True
                    Catch
                    Finally
                    End Try
                Case "frmAnzeigetafel002"
                    Try
                        frmAnzeigetafel002.Show()
                        frmAnzeigetafel002.TopMost = True
                    Catch
                    Finally
                    End Try
                Case "frmAnzeigetafel004"
                    Try
                        frmAnzeigetafel004.Show()
                        frmAnzeigetafel004.TopMost = True
                    Catch
                    Finally
                    End Try

                Case Else
            End Select

            'Datum für den nächsten Timer-Aufruf:
            hRADnDatumZuletzt = hDateityp
            hFormularZuletzt = hFormular

        End If

    End Sub
End Class
