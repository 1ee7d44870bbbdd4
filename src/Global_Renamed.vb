' Holds the definitions shared by the program's forms and modules: project identity constants, the
' open DAO database and ADODB connection, data and report paths, references to the main forms, and
' record structures. Aktuell is the single module-wide typeAktuell instance, whose fields include
' tournament Nr, Zeile, Runde, Tanz and database connection settings. Object references such as
' dbDRANOVAN, cnDRANOVAN and the form fields start as Nothing, so other code must assign them
' before they are read.
Option Strict Off
Option Explicit On


Imports System.Runtime.InteropServices
Imports DAO.DbEngine

''' <summary>
''' Members of a Module are implicitly Shared and can be used without qualification from any form,
''' so every change to these fields is seen program-wide.
''' </summary>
Module Global_Renamed
    '---------------------------------------------------------------------------------------
    ' Definitionen die für alle Makro-Module und Formulare gelten
    '---------------------------------------------------------------------------------------

    'Constants for version information
    Public Const ProjektVersion As String = "11.15"
    ''' <summary>
    ''' Kept as a Double beside the string ProjektVersion so it can be compared numerically; both
    ''' hold the same number and change together.
    ''' </summary>
    Public Const ProjektVersionNum As Double = 11.15
    Public Const ProjektDatum As String = "20141006"
    Public Const ProjektBezeichnung As String = "Turnier-Abwicklungs-System"
    Public Const ProjektCopyright As String = "Copyright (c) by Max Mustermann 1994 - 2014"
    Public Const ProjektAbk As String = "DRANOVAN"
    Public Const ProjektPlattform As String = "Win32"

    'Globale Datenbank:
    Public dbDRANOVAN As DAO.Database
    ''' <summary>
    ''' ADODB connection kept next to the DAO database dbDRANOVAN. Both are module-wide, so every form
    ''' works with the same open handles.
    ''' </summary>
    Public cnDRANOVAN As ADODB.Connection
    Public DRANOVANDbName As String 'z.B.: F:\Programme\DRANOVAN\Tanzdaten.mdb
    Public DRANOVANReportPfad As String  'z.B.: F:\Programme\DRANOVAN\Report
    Public PalmBackupDir As String  'z.B.: Netzwerkfreigabe

    Public xEntwicklung As Short

    Public xFunkDebug As Integer
    Public xFunkLog As Integer

    Public glbDebugForm As frmDebug


    'Common global Forms
    Public glbWertungForm As frmWertung
    ''' <summary>
    ''' These form references are Nothing until assigned elsewhere and hold one shared instance per
    ''' form type for all callers.
    ''' </summary>
    Public glbDRANOVANForm As frmDRANOVAN
    Public glbTurnierstammdatenForm As frmTurnierstammdaten
    Public glbCheckInForm As frmCheckIn

    ''' <summary>
    ''' Because typeAktuell is a Structure, copying Aktuell into a local and changing the copy
    ''' leaves the global unchanged; fields must be set on Aktuell itself.
    ''' </summary>
    Public Structure typeAktuell
        Dim Nr As Integer 'Turnier-Nr.
        Dim Zeile As Short
        Dim Runde As Short
        Dim Stream As Short
        Dim Tanz As Integer 'Technische Nr.
        Dim AnzPaare As Short
        Dim Stichrunde As Short
        Dim RundenWeiter As String
        Dim PaareWeiter As Short
        Dim PaareWeiterLR As Short
        Dim Status As String
        Dim IPAdrMainPort As Integer
        Dim WRZettelnElektronisch As Short
        Dim Seriennummer As String
        Dim StopNach As String
        ''' <summary>
        ''' In VB.NET Long is 64-bit, Integer 32-bit and Short 16-bit, so fields such as Zeile,
        ''' Runde and AnzPaare hold at most 32767.
        ''' </summary>
        Dim CheckInType As Long
        Dim LogPerformance As Long
        Dim DbAnbindungArt As String
        Dim DbODBCString As String
        Dim StartNetShareScan As String
        Dim PDAWertungenErzeugen As String
        Dim Entwicklung As Integer 'ab 10.12.ldb: TST=bei laufendem Turnier in dieser Workstation getestet

        Dim WorkstationType As String 'ab 01.01.ldb: Tablet, Desktop !
    End Structure
    Public Aktuell As typeAktuell

    Public glbCheckInWinState As Integer
    Public glbCheckInZeile As Integer
    Public glbAutoPaareKopierenZeile As String
    Public Structure typeMarkWertung
        Dim Startnummer As Short
        Dim AnzMarks As Double ' Single
        Dim AnzMarksTats As Double ' Single
        Dim Plazierung As Short
        Dim Spalte As Short
        Dim SZ As String
    End Structure

    ''' <summary>
    ''' Sequential layout keeps the 13 Integer fields in declaration order, 4 bytes each, 52 bytes
    ''' in all, so reordering, adding or resizing fields changes any marshalled or byte-level
    ''' representation.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure typePalmWertung
        Dim WRNr As Integer
        Dim TurnierNr As Integer
        Dim KlasseNr As Integer
        Dim RundeNr As Integer
        Dim StreamNr As Integer
        Dim TanzNr As Integer
        Dim Heat As Integer
        Dim reihenfolge As Integer
        Dim Startnummer As Integer
        Dim Art As Integer
        Dim Wertung_Renamed As Integer
        Dim MaxWertung As Integer
        Dim Hinweis As Integer
    End Structure

    Public Structure typeTaenze
        Dim Abk As String
        Dim Text As String
        Dim AbkWDSF As String
    End Structure

    Public Structure WRTabelle
        Dim Flaeche As Short
        Dim Buchstabe As String
        Dim name As String
    End Structure

    Public glbWRTurnierNr As Integer
    Public glbNennungenNr As Integer
    Public glbNennungenZeile As Integer
    Public glbWertungTanzTag As String

    Public glbDruckenNr As Integer
    Public glbDruckenZeile As Integer
    Public glbDruckenRunde As Integer
    ''' <summary>
    ''' A VB array bound of 100 gives 101 elements, indices 0 through 100.
    ''' </summary>
    Public glbPDAMessage(100) As String
    Public glbPDAStatusNeuLesen As Boolean = False

    Public glbStopAlleSchleifen As Boolean = False

    'Common Liste der boolean Einstellungen
    Public Const IniEintraege As String = "DataDir,KVPDataDir,SysDir,BackupDir,ReportDir,AutoAblauf,StichRPaareWeiter,MinDiffPaareMarks,StichRVon,StichRBis,StichROrigRunde,Nr,Zeile,Runde,KVPAbk_Klub,ReportDestination,ReportPrintFileName,ReportPrintFileType,MaxVersucheRuEinteilung,WertungsartStichrunde,NameWertungHeader,SizeWertungHeader,DDELaden,KZ_Redance,Stream,MinutenDbBackup,IPAdrMain,PortMain,WRZettelnElektronisch,CheckInMehrtaegig,Startnummernvergabe,FunkBindToIP,FunkBindToPort,AutoAblaufNonStop,RemoteAnzeigeDateiname,RemoteAnzeigeDateinameLokal,CheckInAnwesend,PDASDKarteLaufwerk,StartTimer1,StartSDScan,StartInterprogrammkommunikation,PDADatenSchreiben,PalmDatenSchreiben,DbODBCDriver,DbODBCServer,DbODBCDatabase,DbODBCUID,DbODBCPassword,DbODBCOption, StartNetShareScan, PDAWertungenErzeugen"
End Module
