Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Module PDA

    ''' <summary>
    ''' Writes one fixed-length judge mark at slot xIndex behind the 1000-char status header.
    ''' Returns the written record, or "" if error 1 occurs.
    ''' </summary>
    Public Function WertungDbSchreiben(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByVal xWRNr As Long, _
    ByVal xIndex As Integer, ByVal xTanz As Integer, ByVal xHeat As Integer, ByVal xStartnummer As Integer, ByVal xWertung As Double, _
    ByVal xMerkpunkte As Integer, ByVal xSummeWertung As Double, ByVal xFeldAktiv As Integer, Optional ByVal xZeileOrig As Long = 1000, Optional ByVal xRundeOrig As Long = 1000) As String

        'Schreibt vom Gesichtspunkt der PDA in die WertungDb.txt_rec welche vom DRANOVAN in einen virtuellen Container geschrieben wird
        ' xNr, xZeile, xRunde, xWRNr bilden als Parometer das Verzeichnis und die Datei in welche geschrieben werden soll
        ' Daten die aus DRANOVAN-Sicht geändert werden, also anders sein könnten als sonst hier in der PDA bekannt
        ' sind die Index-Nr. in der DB, die Tanzzugehörigkeit: Tanz,Heat,Startnummer, ferner hat der User ZeilenOriginal,
        ' RundeOriginal und Zeile bzw. Runde kann nach Wechsel auch anders sein

        On Error GoTo ERR_WertungDbSchreiben

        'DB open
        Dim FILE_NAME As String
        Dim fs As System.IO.FileStream
        ' The first w chars of the file are the status header that StatusSetzen rewrites, so
        ' records start at offset w.
        Dim w As Integer = 1000 ' Packagegröße in Block
        Dim WBData As String ' Zieldaten
        Dim txtData As String = "" ' Textinformationen für Datensatz
        Dim SrcData As Char() ' Ausgangsdaten

        WertungDbSchreiben = ""

        ' Parameter holen
        Dim datadir As String = PrivIniLesen("DataDir", "%AppPath", "")

        Dim binaryWriter As System.IO.BinaryWriter

        'DB open
        FILE_NAME = datadir & xNr.ToString("00") & xZeile.ToString("00") & xRunde.ToString("00") & xWRNr.ToString("00") & "DRANOVAN_WertungDB.txt"

        ' The record is 35 chars, counting the closing vbLf, only while every value fits its
        ' format width. The slot offset below depends on that length.
        txtData = xNr.ToString("0000") 'Nr des Turniers
        txtData = txtData & xZeileOrig.ToString("000") 'Ursprungszeile
        txtData = txtData & xRundeOrig.ToString("000") 'Ursprungsrunde
        txtData = txtData & xWRNr.ToString("000") 'Wertungsrichternummer logisch
        txtData = txtData & xTanz.ToString("00") 'Tanz
        txtData = txtData & xHeat.ToString("00") 'Heat
        txtData = txtData & xStartnummer.ToString("0000") 'Startnummer
        txtData = txtData & xWertung.ToString("00.00") 'Wertung
        txtData = txtData & xMerkpunkte.ToString("0") 'Merkpunkte
        txtData = txtData & xSummeWertung.ToString("000.00") 'Summe
        txtData = txtData & xFeldAktiv.ToString("0") '0 = frei;1 = aktiv
        txtData = txtData & vbLf

        'convert to char #
        SrcData = txtData.ToCharArray

        'Datei öffnen
        fs = New IO.FileStream(FILE_NAME, IO.FileMode.OpenOrCreate)
        binaryWriter = New System.IO.BinaryWriter(fs)

        'Position auf Index stellen
        binaryWriter.Seek((xIndex * (txtData.Length)) + w, IO.SeekOrigin.Begin)
        binaryWriter.Write(SrcData)

        binaryWriter.Close()
        fs.Close()

        WertungDbSchreiben = txtData

        Exit Function

ERR_WertungDbSchreiben:

        ' Error 1 leaves the function with "". Any other error is shown, then the function is left
        ' with "".
        Select Case Err.Number
            Case 1

                Exit Function

            Case Else

                MsgBox(Err.Number & " - " & Err.Description)

                If Not fs Is Nothing Then fs.Close()
                WertungDbSchreiben = ""
                Exit Function
        End Select

    End Function

    ''' <summary>
    ''' Returns the value of the first "key=value" entry in the 1000-char header whose key equals
    ''' xParameter, or "" if none matches.
    ''' </summary>
    Public Function StammdatenLesen(ByVal xParameter As String, ByVal xStammdatendatei As String) As String

        'liest vom Parameter vom Feld mit Nummer FeldNr die StammDaten.txt_rec aus dem virtuellen Container
        ' eine Fnktion die gleichen das von stammdaten.vb lokal hier in PDA, DRANOVAN sieht die StammDaten.txt_rec nicht

        Dim txtBlock As String = ""
        Dim txtTab() As String

        Dim d As Integer

        'Status default
        StammdatenLesen = ""

        Dim wice As Boolean = System.IO.File.Exists(xStammdatendatei)

        If wice = True Then

            'DB open
            Dim fs As New IO.FileStream(xStammdatendatei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim r As New IO.BinaryReader(fs)

            '#### Status laden ####
            Dim w As Integer = 1000 ' Packagegröße in Block
            Dim p As Char() = r.ReadChars(w)

            ' An empty file, like a missing one, counts as a new tournament: "status" gives "NEU".
            If p.GetUpperBound(0) = -1 Then

                r.Close()
                fs.Close()

                If xParameter = "status" Then
                    StammdatenLesen = "NEU"
                Else
                    StammdatenLesen = ""
                End If

            Else

                'DB close / open
                r.Close()
                fs.Close()

                txtBlock = ""

                ' Expects the block to hold all w chars.
                For d = 0 To w - 1

                    txtBlock = txtBlock & p(d)

                Next

                txtTab = txtBlock.Split(CType("#", Char))

                Dim PatSatzAnzahl As Integer = UBound(txtTab)
                StammdatenLesen = ""

                ' The last part after the final "#" is the "leer=" padding and is never searched.
                For d = 0 To PatSatzAnzahl - 1

                    Dim subtxt() As String = txtTab(d).Split(CType("=", Char))

                    If subtxt(0) = xParameter Then
                        StammdatenLesen = subtxt(1)

                        Exit For

                    End If

                Next

            End If

        Else

            If xParameter = "status" Then
                StammdatenLesen = "NEU"
            Else
                StammdatenLesen = ""
            End If

        End If

    End Function

    ''' <summary>
    ''' Replaces the value of the "status" entry in the header of DRANOVAN_WertungDB.txt. Returns 1 if
    ''' the file does not exist, otherwise 0. If there is no "status" entry, the header is written
    ''' back without one.
    ''' </summary>
    Public Function StatusSetzen(ByVal xParameter As String) As Integer

        Dim xStammdatendatei As String

        StatusSetzen = 0
        Dim txtBlock As String = ""
        Dim txtTab() As String

        'In DB stehen je Zeile nacheinander die Datensätze
        '(HauptmenueDbNutzung.txt_rec, WichtungxProdukt.text, wichtungsrichter, Zeilenname, TurnierKopf, WertungDb

        ' Parameter holen
        Dim datadir As String = PrivIniLesen("DataDir", "%AppPath", "")
        xStammdatendatei = datadir & "DRANOVAN_WertungDB.txt"

        '#### Status laden ####
        Dim w As Integer = 1000 ' Packagegröße in Block
        Dim d As Integer

        Dim wice As Boolean = System.IO.File.Exists(xStammdatendatei)


        If wice = True Then

            'DB open
            Dim fs As New IO.FileStream(xStammdatendatei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim r As New IO.BinaryReader(fs)

            Dim p As Char() = r.ReadChars(w)

            'DB close
            r.Close()
            fs.Close()

            txtBlock = ""

            For d = 0 To w - 1
                txtBlock = txtBlock & p(d)
            Next

            txtTab = txtBlock.Split(CType("#", Char))

            Dim PatSatzAnzahl As Integer = UBound(txtTab)

            txtBlock = ""

            ' The old "leer=" padding after the last "#" is dropped here and rebuilt below.
            For d = 0 To PatSatzAnzahl - 1

                Dim subtxt() As String = txtTab(d).Split(CType("=", Char))

                If subtxt(0) = "status" Then
                    txtTab(d) = "status=" & xParameter
                End If

                txtBlock = txtBlock & txtTab(d) & "#"

            Next

            txtBlock = txtBlock & "leer="

            Dim txtLength As Integer = txtBlock.Length + 1

            ' Pads with dots to 999 chars. For example, a 200-char block gets 799 dots.
            For d = txtLength To w - 1
                txtBlock = txtBlock & "."
            Next

            ' In VB "\n" is two literal characters. After 999 chars, only the backslash falls
            ' within the w chars written.
            txtBlock = txtBlock & "\n"

            StatusSetzen = 0

            'Schreibt ab der ersten Satzposition in die Datei
            Dim SrcData As Char()

            SrcData = txtBlock.ToCharArray

            'Datei öffnen mit Block lesen

            fs = New IO.FileStream(xStammdatendatei, IO.FileMode.Open)
            Dim ww As New System.IO.BinaryWriter(fs)

            ww.Write(SrcData, 0, w)

            ww.Close()
            fs.Close()

        Else
            StatusSetzen = 1
        End If

    End Function

    ''' <summary>
    ''' Fills the grid row whose index is the judge number with round, dance state and battery level
    ''' for the current tournament, row and round.
    ''' </summary>
    Public Sub WRStatusAusDbLesen()

        Dim xIPAdresse, xAkkuStatus, xPDAMem, xHWKennung As String
        Dim xTanzAbgeschlossen As Long
        Dim xWRnr As Integer
        Dim sSql As String
        Dim rsWR As DAO.Recordset

        'Recordset WR aufmachen
        sSql = "SELECT * FROM Turnier_WR_aktion WHERE Nr = " & Aktuell.Nr & _
            "  AND Zeile = " & Aktuell.Zeile & _
            "  AND Runde = " & Aktuell.Runde & _
            " ORDER BY WRichter;"

        rsWR = DbXOpenRecordset(dbDRANOVAN, sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot, "", Nothing, 0, Nothing)

        While rsWR.EOF = False

            DbTblToKon(rsWR, xWRnr, "WRichter")
            DbTblToKon(rsWR, xIPAdresse, "ipadresse")
            DbTblToKon(rsWR, xAkkuStatus, "akkustatus")
            DbTblToKon(rsWR, xPDAMem, "mem")
            DbTblToKon(rsWR, xTanzAbgeschlossen, "TanzAbgeschlossen")
            DbTblToKon(rsWR, xHWKennung, "HWKennung")

            glbDRANOVANForm.grdPDAStatus(xWRnr, 2).Value = Aktuell.Zeile
            glbDRANOVANForm.grdPDAStatus(xWRnr, 3).Value = Aktuell.Runde
            glbDRANOVANForm.grdPDAStatus(xWRnr, 4).Value = xTanzAbgeschlossen
            glbDRANOVANForm.grdPDAStatus(xWRnr, 4).ToolTipText = xPDAMem
            glbDRANOVANForm.grdPDAStatus(xWRnr, 5).Value = xAkkuStatus
            ' A zero or non-numeric battery value leaves the cell colour as it was. Otherwise the
            ' thresholds are >50 green, >30 yellow, >10 orange, else red; for example, 45 gives
            ' LightYellow.
            If Val(xAkkuStatus) <> 0 Then
                If xAkkuStatus > 50 Then
                    glbDRANOVANForm.grdPDAStatus(xWRnr, 5).Style.BackColor = System.Drawing.Color.LightGreen
                Else
                    If xAkkuStatus > 30 Then
                        glbDRANOVANForm.grdPDAStatus(xWRnr, 5).Style.BackColor = System.Drawing.Color.LightYellow
                    Else
                        If xAkkuStatus > 10 Then
                            glbDRANOVANForm.grdPDAStatus(xWRnr, 5).Style.BackColor = System.Drawing.Color.Orange
                        Else
                            glbDRANOVANForm.grdPDAStatus(xWRnr, 5).Style.BackColor = System.Drawing.Color.Red
                        End If
                    End If
                End If
            End If
            glbDRANOVANForm.grdPDAStatus(xWRnr, 2).ToolTipText = xHWKennung & " / " & xIPAdresse

            rsWR.MoveNext()

        End While

        DbXCloseRecordset(rsWR)

    End Sub

End Module
