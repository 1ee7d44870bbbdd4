''' <summary>
''' Reads pair records from a CSV file one line at a time and exposes the current row's columns as
''' public string fields. OpenFile opens the file and loads the first row, and MoveNext loads each
''' further row or sets OePEOF when no line is left. CloseFile releases the handle held in hDateiNr.
''' Callers must call OpenFile first and check OePEOF after each read before using the fields.
''' </summary>
Class cGartaFenPaare
    Public HerrZuname As String
    Public HerrVorname As String
    Public DameZuname As String
    Public DameVorname As String
    Public Klub As String
    Public Bundesland As String
    Public Art As String
    Public Disziplin As String
    Public Altersklasse As String
    Public Altersgruppe As String
    Public Klasse As String
    Public TKIDHerr As String
    Public TKIDDame As String
    Public TKIDKlub As String
    Public TKIDBundesland As String
    Public TKPunkte As String
    Public TKAnzStarts As String
    ''' <summary>
    ''' Becomes True when MoveNext finds no line left to read; the other public fields then still
    ''' hold the last row that was read.
    ''' </summary>
    Public OePEOF As Boolean
    'Hilfsfelder
    Private iHerrZuname As Short
    Private iHerrVorname As Short
    Private iDameZuname As Short
    Private iDameVorname As Short
    Private iKlub As Short
    Private iBundesland As Short
    Private iArt As Short
    Private iDisziplin As Short
    Private iAltersklasse As Short
    Private iAltersgruppe As Short
    Private iKlasse As Short
    Private iTKIDHerr As Short
    Private iTKIDDame As Short
    Private iTKIDKlub As Short
    Private iTKIDBundesland As Short
    Private iTKPunkte As Short
    Private iTKAnzStarts As Short
    Private xNr As Integer
    Private xDateiname As String
    Private hDateiNr As Short
    Private hZeile As String
    Public Function OpenFile()
        xNr = Aktuell.Nr
        ' The file is read from the data folder (DataDir) the download writes it to.
        xDateiname = DRANOVANDbName & "gartafen_paare.csv"
        hDateiNr = SeqFileOpen(xDateiname, "INPUT", "READ")
        ' Cleared before the first read so that a new open starts unflagged; for an empty file,
        ' MoveNext sets it straight back to True.
        OePEOF = False
        MoveNext()
    End Function
    Public Function MoveNext()
        ' These are 1-based column numbers in the line. Columns 16 and 17 are skipped, so TKPunkte
        ' comes from column 18 and TKAnzStarts from column 19.
        iHerrZuname = 1
        iHerrVorname = 2
        iDameZuname = 3
        iDameVorname = 4
        iKlub = 5
        iBundesland = 6
        iArt = 7
        iDisziplin = 8
        iAltersklasse = 9
        iAltersgruppe = 10
        iKlasse = 11
        iTKIDHerr = 12
        iTKIDDame = 13
        iTKIDKlub = 14
        iTKIDBundesland = 15
        iTKPunkte = 18
        iTKAnzStarts = 19

        If Not EOF(hDateiNr) Then
            hZeile = SeqFileNextRecord(hDateiNr, " ")
            ' Only the Herr surname is trimmed; the other fields are stored exactly as
            ' ExtractFldFromStr returns them.
            HerrZuname = Trim(ExtractFldFromStr(hZeile, iHerrZuname, "T"))
            HerrVorname = ExtractFldFromStr(hZeile, iHerrVorname, "T")
            DameZuname = ExtractFldFromStr(hZeile, iDameZuname, "T")
            DameVorname = ExtractFldFromStr(hZeile, iDameVorname, "T")
            Klub = ExtractFldFromStr(hZeile, iKlub, "T")
            Bundesland = ExtractFldFromStr(hZeile, iBundesland, "T")
            Art = ExtractFldFromStr(hZeile, iArt, "T")
            Disziplin = ExtractFldFromStr(hZeile, iDisziplin, "T")
            Altersklasse = ExtractFldFromStr(hZeile, iAltersklasse, "T")
            Altersgruppe = ExtractFldFromStr(hZeile, iAltersgruppe, "T")
            Klasse = ExtractFldFromStr(hZeile, iKlasse, "T")
            TKIDHerr = ExtractFldFromStr(hZeile, iTKIDHerr, "T")
            TKIDDame = ExtractFldFromStr(hZeile, iTKIDDame, "T")
            TKIDKlub = ExtractFldFromStr(hZeile, iTKIDKlub, "T")
            TKIDBundesland = ExtractFldFromStr(hZeile, iTKIDBundesland, "T")
            TKPunkte = ExtractFldFromStr(hZeile, iTKPunkte, "T")
            TKAnzStarts = ExtractFldFromStr(hZeile, iTKAnzStarts, "T")
        Else
            OePEOF = True
        End If
    End Function
    Public Function CloseFile()
        ' Closes the handle that OpenFile stored, so it must only follow a call to OpenFile.
        SeqFileClose((hDateiNr))
    End Function
End Class
