Option Strict Off
Option Explicit On

Partial Module Utilities
    ''' <summary>
    ''' Shows the dialog for message number MsgNr and returns the button that MsgBox reports,
    ''' converted to a Short. After the dialog closes, the message is also written to the error
    ''' table if DefaultMode ended up equal to TypKrit or TypForm. An unknown number shows a generic
    ''' box, returns 0 and is still logged. MsgText1 and MsgAufruf are ByRef, so a variable the
    ''' caller passes for them receives the replacements made below.
    ''' </summary>
    Function DoMsg(ByRef MsgNr As Short, Optional ByRef MsgText1 As Object = Nothing, Optional ByRef MsgAufruf As Object = Nothing) As Short
        Dim MsgTxt As String
        ' TypKrit, TypForm and TypInfo are declared as Object. Under Option Strict Off the later
        ' test DefaultMode = TypKrit is therefore late-bound. Assigning these values to the Short
        ' DefaultMode converts them to their numeric style value.
        Dim TypKrit As Object : Dim TypForm As Object : Dim TypInfo As Object
        Dim TypFrage As Short : Dim TypDefault As Short : Dim TypRetry As Short
        Dim Retval As Short
        ' DefaultMode records the style class of the chosen message and is read only by the
        ' logging check after the Select. It need not match the style actually passed to MsgBox:
        ' 31008 shows TypRetry but records TypInfo.
        Dim DefaultMode As Short
        Dim MsgTxt2 As String

        ' MsgTxt2 puts the abort note on a new line. Only case 31016 appends it; the other abort
        ' messages write the same wording inline.
        MsgTxt2 = vbLf & "Das Programm wird abgebrochen!"

        ' Only TypKrit and TypForm take part in the logging decision. The numeric styles below are
        ' passed straight to MsgBox, and any of them recorded in DefaultMode keeps the message out
        ' of the log.
        TypKrit = MsgBoxStyle.Critical
        TypForm = MsgBoxStyle.Exclamation
        TypInfo = 64
        TypFrage = 35
        TypDefault = 36
        TypRetry = 5

        ' Replacing a missing MsgText1 with an empty string lets the cases concatenate it and
        ' compare it with "" (31010, 31051, 31079) without further checks. As a ByRef argument,
        ' the caller's variable becomes "" as well.
        If IsNothing(MsgText1) Then MsgText1 = ""
        ' MsgAufruf is shown only by 31022. When absent it becomes "", giving "I31022: ...". When
        ' given, e.g. "Edit", the added hyphen yields "I31022-Edit: ...". A variable passed by the
        ' caller gains one more hyphen on each call.
        If IsNothing(MsgAufruf) Then
            MsgAufruf = ""
        Else
            MsgAufruf = "-" & MsgAufruf
        End If

        Select Case MsgNr
            Case 31001
                ' E31001 and E31002 use TypForm, so besides being shown they are written to the
                ' log. MsgText1 is placed directly before the "-Datenbank" or "-Index" suffix.
                MsgTxt = "E31001: Fehler beim Öffnen der " + MsgText1 + "-Datenbank. Datei anlegen?"
                Retval = MsgBox(MsgTxt, TypForm, MsgHeader)
                DefaultMode = TypForm
            Case 31002
                MsgTxt = "E31002: Fehler beim Öffnen des " + MsgText1 + "-Index. Index anlegen?"
                Retval = MsgBox(MsgTxt, TypForm, MsgHeader)
                DefaultMode = TypForm
            Case 31003
                ' Question cases such as 31003, 31035, 31036, 31041, 31071 and 31097 record
                ' TypFrage. They are never logged, and the caller receives the chosen button
                ' through Retval.
                MsgTxt = "Q31003: Datensatz wirklich löschen?"
                Retval = MsgBox(MsgTxt, TypFrage, MsgHeader)
                DefaultMode = TypFrage
            Case 31004
                ' The critical cases are logged after the dialog. Their text announces that the
                ' program stops, but DoMsg itself only returns the button result and continues
                ' normally.
                MsgTxt = "F31004: Datei kann nicht erstellt werden. Das Programm wird abgebrochen!"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31005
                MsgTxt = "F31005: Index kann nicht erstellt werden. Das Programm wird abgebrochen!"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31006
                MsgTxt = "F31006: Das Programm wird abgebrochen!"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31007
                ' Plain information cases without MsgText1, such as 31007 and 31009, always show
                ' the same fixed text and are never logged.
                MsgTxt = "I31007: Kein weiterer Datensatz vorhanden"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31008
                ' 31008 passes TypRetry to MsgBox, so Retval carries the button chosen in that
                ' dialog. Because DefaultMode is set to TypInfo, this error text is not logged.
                MsgTxt = "I31008: Fehler " & MsgText1
                Retval = MsgBox(MsgTxt, TypRetry, MsgHeader)
                DefaultMode = TypInfo
            Case 31009
                MsgTxt = "I31009: Löschen wurde abgebrochen"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31010
                ' An empty MsgText1, including one that arrived as Nothing, gives the short form.
                ' Otherwise the detail goes in parentheses: "4711" yields "I31010: Datensatz nicht
                ' gefunden (4711)".
                If MsgText1 = "" Then
                    MsgTxt = "I31010: Datensatz nicht gefunden"
                Else
                    MsgTxt = "I31010: Datensatz nicht gefunden (" & MsgText1 & ")"
                End If
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31011
                MsgTxt = "F31011: Fehler beim Positionieren"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31012
                MsgTxt = "F31012: Letzt-Nummern-Datensatz nicht gefunden"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31013
                MsgTxt = "I31013: Diese Zeile kann nicht verändert werden"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31014
                MsgTxt = "I31014: Diese Zeile kann nicht gelöscht werden"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31015
                MsgTxt = "F31015: Fehler beim Schreiben der INI-Datei"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31016
                ' This is the only case that appends MsgTxt2, so the abort note appears on its own
                ' line after "Unbekannter Report".
                MsgTxt = "F31016: Unbekannter Report" & MsgTxt2
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit

            Case 31017
                MsgTxt = "I31017: Dieser Datensatz existiert nicht"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31018
                ' vbCrLf followed by Chr(9) starts the second sentence on a new, tab-indented
                ' line. MsgText1 names what is still referenced.
                MsgTxt = "I31018: Diese " & MsgText1 & " existiert noch in einem Datensatz." & vbCrLf & Chr(9) & "Ein Löschen ist daher nicht möglich!"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31019
                MsgTxt = "F31019: Wertung " & MsgText1 & " nicht gefunden!"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31020
                MsgTxt = "F31020: Text-Feld in einer Datenbank kann nicht 0 Zeichen lang sein"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31021
                MsgTxt = "Q31021: Änderungen speichern?"
                ' This case sets DefaultMode first and passes it to MsgBox. The effect is the same
                ' as in the cases that pass the style directly and copy it afterwards.
                DefaultMode = TypFrage
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31022
                ' MsgAufruf is inserted right after the code and before the colon. It already
                ' carries its leading hyphen from the check above, or it is empty.
                MsgTxt = "I31022" & MsgAufruf & ": Änderungen wurden nicht gespeichert"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31023
                MsgTxt = "I31023: Feld enthält ungültigen Wert"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31024
                MsgTxt = "I31024: Suchbegriff nicht gefunden"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31025
                MsgTxt = "F31025: Datensatz darf nicht gelöscht werden. Es existiert noch ein Verweis auf ihn!"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31026
                ' The text from MsgText1 becomes the subject of the delete question; an empty
                ' value leaves a double space after the colon.
                MsgTxt = "Q31026: " & MsgText1 & " wirklich löschen?"
                DefaultMode = TypFrage
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31027
                MsgTxt = "F31027: Fehler in der Datenbankstruktur (" & MsgText1 & ")"
                Retval = MsgBox(MsgTxt, TypKrit, MsgHeader)
                DefaultMode = TypKrit
            Case 31028
                MsgTxt = "I31028: Programm-Stammdaten Nr. " + MsgText1 + " nicht gefunden!"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31029
                MsgTxt = "I31029: Druck fehlgeschlagen. Grund: " & MsgText1
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31030
                MsgTxt = "I31030: Das Programm läuft bereits! Die vorhergehende Instanz wird aufgerufen."
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31031
                MsgTxt = "I31031: CASE " & MsgText1 & " im CASE ELSE Zweig!!!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31032
                MsgTxt = "I31032: Trigger für " & MsgText1 & " ungültig"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31033
                MsgTxt = "I31033: Max. Anzahl Iterationen überschritten. Bitte anderes Muster versuchen!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31034
                MsgTxt = "I31034: Angezeigte Klasse stimmt nicht mit Default-Daten überein"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31035
                MsgTxt = "Q31035: Gesamte Datenbank löschen?"
                Retval = MsgBox(MsgTxt, TypFrage, MsgHeader)
                DefaultMode = TypFrage
            Case 31036
                MsgTxt = "Q31036: W I R K L I C H   gesamte Datenbank löschen?"
                Retval = MsgBox(MsgTxt, TypFrage, MsgHeader)
                DefaultMode = TypFrage
            Case 31037
                MsgTxt = "I31037: Programm zuletzt nicht ordnungsgemäß beendet!"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31038
                MsgTxt = "I31038: Nummer des Wertungsrichters größer als Anzahl der Wertungsrichter in den Stammdaten angegeben!"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31039
                MsgTxt = "I31039: Das Feld " & MsgText1 & " darf nicht leer bleiben!"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31040
                MsgTxt = "I31040: Die Default-Daten stimmen nicht mit der angezeigten Wertung überein. Die Default-Daten werden daher auf die angezeigte Runde rückgesetzt."
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31041
                MsgTxt = "Q31041: Diesen Datensatz wirklich streichen?"
                Retval = MsgBox(MsgTxt, TypFrage, MsgHeader)
                DefaultMode = TypFrage
            Case 31042
                ' E31042 records TypForm, so a database reported as exclusively in use is also
                ' written to the log.
                MsgTxt = "E31042: Datenbank " & MsgText1 & " wird bereits exklusiv verwendet."
                DefaultMode = TypForm
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31043
                MsgTxt = "I31043: Keine " & MsgText1 & "-Einträge gefunden. Aufruf wird beendet!"
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31044
                MsgTxt = "Q31044: Kassetten-Nummer wirklich ändern?"
                Retval = MsgBox(MsgTxt, TypDefault, MsgHeader)
                DefaultMode = TypDefault
            Case 31045
                MsgTxt = "Q31045: Daten wurden noch nicht gespeichert! Aktion fortsetzen?"
                DefaultMode = TypDefault
                ' Adding MsgBoxStyle.DefaultButton2 makes the second button the preselected one,
                ' so Enter picks it rather than the first. DefaultMode itself stays TypDefault,
                ' and the flag plays no part in the logging check.
                Retval = MsgBox(MsgTxt, DefaultMode + MsgBoxStyle.DefaultButton2, MsgHeader)
            Case 31046
                MsgTxt = "Q31046: TSK-Kennzeichen stimmt nicht mit dem gespeicherten Kennzeichen im Datensatz überein! Datensatz trotzdem speichern?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31047
                ' Trim removes leading and trailing spaces before the text goes between the
                ' brackets, so "  Name " becomes "[Name]". The cases without Trim insert MsgText1
                ' exactly as given.
                MsgTxt = "I31047: Feld [" & Trim(MsgText1) & "] darf nicht leer sein!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31048
                MsgTxt = "F31048: Daten konnte nicht gespeichert werden! (Tabelle: " & MsgText1 & ")"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31049
                MsgTxt = "I31049: Bitte eine gültige Liste auswählen!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
            Case 31050
                MsgTxt = "I31050: Ungültiges Turnier (Nr) oder ungültige Klasse (Zeile) - " & Trim(MsgText1)
                Retval = MsgBox(MsgTxt, TypInfo, MsgHeader)
                DefaultMode = TypInfo
            Case 31051
                ' A non-empty MsgText1 is added in parentheses after the question; Nothing or ""
                ' gives the bare question, the same pattern as 31010 and 31079.
                If MsgText1 <> "" Then
                    MsgTxt = "Q31051: Weiter versuchen? (" & MsgText1 & ")"
                Else
                    MsgTxt = "Q31051: Weiter versuchen?"
                End If
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31052
                MsgTxt = "F31052: Tabelle [" & MsgText1 & "] ist gesperrt und kann nicht editiert werden!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31053
                MsgTxt = "F31053: Tabelle [" & MsgText1 & "] ist gesperrt und es kann kein Datensatz hinzugefügt werden!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31054
                MsgTxt = "Q31054: Paare auf die durchgeführte Klasse kopieren (" & MsgText1 & ")?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31055
                MsgTxt = "Q31055: " & Trim(MsgText1) & " Paare existieren bereits? Trotzdem kopieren?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31056
                ' 31056 is critical and therefore logged. Its question variant 31057 records
                ' TypDefault and is not logged.
                MsgTxt = "F31056: Zu viele Marks für die Anzahl der Paare vergeben - " & Trim(MsgText1) & "!" & vbCrLf & "Drucken der Wertungsrichterzettel wird abgebrochen!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31057
                MsgTxt = "Q31057: Wahrscheinlich zu viele Marks für die Anzahl der Paare vergeben - " & Trim(MsgText1) & "!" & vbCrLf & "Drucken der Wertungsrichterzettel fortsetzen?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31058
                MsgTxt = "I31058: Bitte nehmen Sie Kontakt mit dem Computerteam auf!" & vbCrLf & Trim(MsgText1)
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31059
                MsgTxt = "Q31059: Alle Wertungen sind erfasst - Wertung starten?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31060
                MsgTxt = "Q31060: Sie wollen gerade Wertungsrichterzettel für die im Fenster sichtbare Klasse (" & Trim(MsgText1) & ") drucken?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31061
                MsgTxt = "I31061: Datenbank " & MsgText1 & " nicht gefunden!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31062
                MsgTxt = "I31062: Soll der bestehende Datensatz (" & MsgText1 & ") überschrieben werden?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31063
                ' Although both start with F, 31063 and 31064 record TypDefault, ask the user a
                ' question and stay out of the log.
                MsgTxt = "F31063: Sie schicken gerade die Rundeneinteilung einer Runde zum Palm, die dort bereits existiert! Die Daten am Palm werden überschrieben! O.k.?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31064
                MsgTxt = "F31064: Wollen sie wirklich die am Palm existierenden Daten überschreiben?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31065
                MsgTxt = "I31065: Keine Paare für diese Runde gefunden!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31066
                MsgTxt = "I31066: Es steht kein Drucker zur Verfügung. Es können daher keine Reports ausgedruckt werden!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31067
                ' The text passed in MsgText1 is shown inside square brackets, and the case is
                ' logged because it records TypKrit.
                MsgTxt = "F31067: SQL-Execute erzeugt einen Fehler: [" & MsgText1 & "]!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31068
                MsgTxt = "I31068: Die 1. Runde eines Turnieres sollte immer ein Vorrunde ('V') sein!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31069
                MsgTxt = "I31069: Wenn es nur 1 Runde gibt, sollte dies ein Finale ('F') sein!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31070
                MsgTxt = "I31070: Eingabe von Wertungsrichtern nicht möglich, da Anzahl = 0 angegeben!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31071
                MsgTxt = "Q31071: Alle entschuldigten Paare dieser Klasse wirklich streichen?"
                Retval = MsgBox(MsgTxt, TypFrage, MsgHeader)
                DefaultMode = TypFrage
            Case 31072
                MsgTxt = "F31072: Für die aktuelle Runde gibt es keine Ablauf-Automatisationsdaten!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31073
                MsgTxt = "F31073: Ungültiges Datum!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31074
                MsgTxt = "F31074: Das Feld [Runde] muss einen gültigen Wert enthalten!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31075
                MsgTxt = "F31075: Die Verbindung zur Nennungsdatenbank konnte nicht hergestellt werden (" & MsgText1 & ")!"
                DefaultMode = TypKrit
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31076
                ' Another F-coded case that records TypDefault, so the duplicate-pair question is
                ' not logged.
                MsgTxt = "F31076: Paar " & MsgText1 & " mehrfach gefunden. Allen die gleiche externe (ÖTSV) ID zuordnen?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31077
                MsgTxt = "I31077: Tanz " & MsgText1 & " konnte bei den Tänzen der 1. Runde nicht gefunden werden." & vbCrLf & "Eine angepaßter Ausdruck ist daher nicht möglich."
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31078
                MsgTxt = "Q31078: Bereits " & MsgText1 & " Nennungen vorhanden. Trotzdem Daten importieren?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31079
                ' The action name replaces the generic word "Aktion": "Import" yields "I31079:
                ' Import wurde abgebrochen.", while an empty value keeps "Aktion".
                If MsgText1 = "" Then
                    MsgTxt = "I31079: Aktion wurde abgebrochen."
                Else
                    MsgTxt = "I31079: " & MsgText1 & " wurde abgebrochen."
                End If
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31080
                MsgTxt = "Q31080: PDA-HW-Kennung " & MsgText1 & " eintragen?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31081
                MsgTxt = "Q31081: Fehler in " & MsgText1 & " - Programm mit nächstem Befehl fortsetzen?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31082
                MsgTxt = "I31082: Bitte im Feld [Anmerkung] die dazugehörige Zeile eintragen und dann Status nochmals auf [L] setzen!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31083
                MsgTxt = "I31083: Fehlerhafte Wertung gefunden: " & MsgText1
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31084
                MsgTxt = "I31084: Paar mehrfach in einer Klasse genannt: " & MsgText1
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31085
                ' The message text from MsgText1 stays on the first line, and vbCrLf moves the
                ' question to the next line.
                MsgTxt = "Q31085: Errechnete Heats unterschiedlich zu Vorgabe: " & MsgText1 & vbCrLf & "Vorgabewert verwenden?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31086
                MsgTxt = "Q31086: Zumindest eine Wertung nicht lesbar. Sicherungsdatei verwenden?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31087
                MsgTxt = "I31087: Datei " & MsgText1 & " nicht gefunden."
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31088
                MsgTxt = "Q31088: INI-Eintrag " & MsgText1 & " ändern?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31089
                MsgTxt = "I31089: Keine gültige Verbindung zur Datenbank vorhanden!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31090
                MsgTxt = "Q31090: Programm beenden?"
                DefaultMode = TypDefault
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31091
                MsgTxt = "I31091: Turnier enthält Wertungen, aber noch keine Ergebnisse!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31092
                ' This is a free-text message: everything after the "I31092 (Allg.): " prefix
                ' comes from MsgText1.
                MsgTxt = "I31092 (Allg.): " & MsgText1
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31093
                ' 31093 to 31095 list the accepted field values. Although they begin with F, they
                ' record TypInfo and are never logged.
                MsgTxt = "F31093: Gültige Werte für die Wertungsart sind [A] = Sichtungsrunde, [M]arkwertung, [PE] = Platzwertung pro Tanz absammeln, [PO] = Platzwertung offen, [PV] = Platzwertung verdeckt, [PZ] = Platzwertung pro Wertungsrichterzettel."
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31094
                MsgTxt = "F31094: Gültige Werte für die Auswertungsart sind [M]arkwertung, [P]latzwertung, [S]kating"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31095
                MsgTxt = "F31095: Gültige Werte für die Rundenart sind [F]inale, [G]roßes Finale, [K]leines Finale, [H]offnungsrunde, [S]tichrunde, [V]orrunde, [Z]wischenrunde"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31096
                MsgTxt = "I31096: Bei einer Hoffnungsrunde/Redance sollten die [Anz. Runden weiter] zumindest 2 betragen (= Runde nach der Hoffnungsrunde)!"
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)
            Case 31097
                MsgTxt = "Q31097: DRANOVAN-Datenbank neu initialisieren?"
                Retval = MsgBox(MsgTxt, TypFrage, MsgHeader)
                DefaultMode = TypFrage
            Case 31098
                MsgTxt = "I31098: Keine Klasse gefunden, die durchgeführt wird! Wahrscheinlich nirgends Kennzeichen [Klasse wird durchgeführt] gesetzt."
                DefaultMode = TypInfo
                Retval = MsgBox(MsgTxt, DefaultMode, MsgHeader)

            ' An unmatched number discards the MsgBox result, so Retval keeps its initial value of
            ' 0. It records TypForm, so the unknown number is still logged with the text
            ' "Unbekannte Meldung".
            Case Else
                MsgBox("Unbekannte Meldung", TypForm, MsgHeader)
                MsgTxt = "Unbekannte Meldung"
                DefaultMode = TypForm
        End Select

        ' Logging runs only after the dialog has closed. Any failure below jumps to NoLog, whose
        ' Resume Next continues after the failing statement. A missing database or table therefore
        ' cannot stop DoMsg from returning the button result.
        If DefaultMode = TypKrit Or DefaultMode = TypForm Then
            On Error GoTo NoLog
            ' The file name is appended directly to the value returned for "SysDir", with
            ' "%AppPath" as the default argument. That value needs to end with a path separator
            ' for the joined path to be valid.
            sysDbName = PrivIniLesen("SysDir", "%AppPath", "") & "TASSYS.MDB"
            ' sysDbName, dbFehlerLog, tblFehlerLog and X are not declared in this function, so
            ' they are state held outside it. Each logged message opens the database here and
            ' closes it again below.
            dbFehlerLog = DbXOpenDatabase(sysDbName, Nothing, "DRANOVAN", "")
            tblFehlerLog = dbFehlerLog.OpenRecordset("Fehler", DAO.RecordsetTypeEnum.dbOpenTable)

            ' AddNew starts a new row. Its fields are filled next, and the row is stored by
            ' DbXUpdate before the recordset is closed.
            tblFehlerLog.AddNew()

            ' Adding the OLE Automation value of today (a whole number) to that of the current
            ' time (a fraction) gives one timestamp. For example, day value N.0 plus 0.75 for
            ' 18:00 gives N.75.
            tblFehlerLog.Fields("Datum").Value = Date.FromOADate(Today.ToOADate + TimeOfDay.ToOADate)
            tblFehlerLog.Fields("Fehler_Art").Value = "M"
            ' MsgNr is stored unchanged, including unknown numbers that reached Case Else.
            tblFehlerLog.Fields("Fehler_Nummer").Value = MsgNr
            ' Meldung starts with the "DataDir" value, or the default argument "*** nicht gefunden
            ' ***", on its own line. The message text follows with its outer spaces trimmed.
            tblFehlerLog.Fields("Meldung").Value = PrivIniLesen("DataDir", "*** nicht gefunden ***", "") & vbCrLf & Trim(MsgTxt)
            ' The order matters: the pending row is stored, then the recordset is closed, and the
            ' database connection is closed last.
            DbXUpdate(tblFehlerLog)
            tblFehlerLog.Close()
            X = DbXCloseDatabase(dbFehlerLog)
            ' Switches off the NoLog handler, so errors after this point are no longer skipped
            ' silently.
            On Error GoTo 0
        End If
        DoMsg = Retval
        ' Exit Function keeps normal flow from falling into NoLog. Reaching Resume Next without an
        ' active error would itself raise an error.
        Exit Function
NoLog:
        ' Resume Next returns to the statement after the failing one. A failed OpenRecordset, for
        ' example, makes AddNew and the field assignments fail in turn, each skipped the same way,
        ' until On Error GoTo 0.
        Resume Next
    End Function

End Module
