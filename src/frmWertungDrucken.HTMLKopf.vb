' Writes the opening HTML of a print report, line by line, to a sequential file given by its file
' number. Every fragment goes through ConvertANSItoHTML before SeqFileWrite writes it.
' HTML_Stylesheet emits a style block whose font rules depend on a layout keyword. HMTL_MetaDaten
' emits three fixed META tags. HTML_Header opens the body and writes the report title, with markup
' chosen by the shared hHTMLOutput setting. Style and META output are head content, so under HTML
' rules they belong before the body that HTML_Header opens.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic

Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Writes one style block whose rules are picked by an exact match on xArt. The rules sit
    ''' inside an HTML comment, which keeps browsers that do not read CSS from showing them as text.
    ''' Any keyword not listed below falls through to Case Else.
    ''' </summary>
    Public Sub HTML_Stylesheet(ByRef xFNr As Short, ByRef xArt As String)
10:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("<style type='text/css'>"))
20:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("<!--"))
30:           Select Case xArt
               ' PROP sets Arial at 10pt for body, p, td and links, and 14pt for h1. It is the
               ' only case that has a rule for the a selector.
               Case "PROP"
40:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("body { font-size:10pt; "))
50:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
60:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("p    { font-size:10pt; "))
70:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
80:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("td   { font-size:10pt; "))
90:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
100:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("a    { font-size:10pt; "))
110:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
120:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("h1   { font-size:14pt; "))
130:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
               ' PROPSMALL is like PROP but shrinks table cells to 8pt. It has no a rule, so links
               ' take the browser's default styling.
               Case "PROPSMALL"
150:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("body { font-size:10pt; "))
160:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
170:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("p    { font-size:10pt; "))
180:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
190:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("td   { font-size:8pt; "))
200:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier, courier; }"))
210:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("h1   { font-size:14pt; "))
220:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
               ' FIXED puts table cells in Courier, a monospaced font, so each character has the
               ' same width and text lines up in columns; other text stays Arial.
               Case "FIXED"
240:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("body { font-size:10pt; "))
250:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
260:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("p    { font-size:10pt; "))
270:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
280:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("td   { font-size:10pt; "))
290:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Courier; }"))
300:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("h1   { font-size:14pt; "))
310:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
               ' FIXEDSMALL uses 8pt Courier New for table cells, with Courier as the fallback
               ' when Courier New is not installed.
               Case "FIXEDSMALL"
330:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("body { font-size:10pt; "))
340:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
350:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("p    { font-size:10pt; "))
360:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
370:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("td   { font-size:8pt; "))
380:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Courier new, courier; }"))
390:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("h1   { font-size:14pt; "))
400:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
               ' DECKBLATT raises all sizes: 12pt for body, p and td, and 24pt for h1.
               Case "DECKBLATT"
420:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("body { font-size:12pt; "))
430:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
440:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("p    { font-size:12pt; "))
450:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
460:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("td   { font-size:12pt; "))
470:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
480:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("h1   { font-size:24pt; "))
490:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("       font-family:Arial,Courier; }"))
               ' Case Else styles only p and td, so body and h1 keep the browser's own defaults.
               Case Else
510:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("p  { font-size:10pt; "))
520:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("     font-family:Arial,Courier; }"))
530:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("td { font-size:10pt; "))
540:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("     font-family:Arial,Courier; }"))
           End Select
590:       Call SeqFileWrite(xFNr, ConvertANSItoHTML("//-->"))
600:       Call SeqFileWrite(xFNr, ConvertANSItoHTML("</style>"))

       End Sub


    ''' <summary>
    ''' Writes Generator, Keywords and Robots META lines; NOINDEX,NOFOLLOW asks search engines not
    ''' to index the page or follow its links.
    ''' </summary>
    Public Function HMTL_MetaDaten(ByRef xFNr As Short) As Object
           'Metadaten
10:       Call SeqFileWrite(xFNr, ConvertANSItoHTML("<META NAME='Generator' CONTENT='DRANOVAN'>"))
20:        Call SeqFileWrite(xFNr, ConvertANSItoHTML("<META NAME='Keywords' CONTENT='Tanzen, Dance, DRANOVAN'>"))
30:        Call SeqFileWrite(xFNr, ConvertANSItoHTML("<META NAME='Robots' CONTENT='NOINDEX,NOFOLLOW'>"))

       End Function


    ''' <summary>
    ''' The layout comes from the shared hHTMLOutput value, not from a parameter. xArt is a label
    ''' key that Sprache.lblText turns into the title in the language held in Sprache_Renamed.
    ''' </summary>
    Public Function HTML_Header(ByVal xFNr As Short, ByVal xArt As String, ByVal xTabBreite As Integer) As String
           'Kopfdaten
10:       Select Case hHTMLOutput
               ' IDSF writes a tinted body, a small credit line, and a one-cell bordered table
               ' holding the title. xTabBreite sets that table's width in percent, so 80 gives
               ' WIDTH='80%'. The BODY and outer DIV opened here stay open for the content that
               ' follows.
               Case "IDSF"
                   'Fixe Breite
20:               Call SeqFileWrite(xFNr, ConvertANSItoHTML("<BODY BGCOLOR='#FFFFDD'><DIV STYLE='font-family: Arial; color: #000000'>"))
30:               Call SeqFileWrite(xFNr, ConvertANSItoHTML("<DIV STYLE='font-size: 8pt; color: #CC00CC'><I><CENTER>DRANOVAN - Turnier Abwicklungs System</CENTER></I></DIV>"))
                   'CP = Kopf
40:               Call SeqFileWrite(xFNr, ConvertANSItoHTML("<TABLE BORDER='1' ALIGN=CENTER CELLPADDING='1' CELLSPACING='1' WIDTH='" & xTabBreite & "%' STYLE='font-size: 12pt'>"))
50:               Call SeqFileWrite(xFNr, ConvertANSItoHTML("<TR><TD BGCOLOR='#CC00CC' ALIGN=CENTER STYLE='color: #FFFFDD'><B>"))
60:               Call SeqFileWrite(xFNr, ConvertANSItoHTML(Sprache.lblText(xArt, Sprache_Renamed)))
70:               Call SeqFileWrite(xFNr, ConvertANSItoHTML("</B></TD></TR></TABLE>&nbsp;<BR>"))
               ' Every other mode writes a plain body with a centered H1 title and opens a
               ' paragraph; xTabBreite is not used here.
               Case Else
80:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("<body>"))
90:           Call SeqFileWrite(xFNr, ConvertANSItoHTML("<center><H1>" & Sprache.lblText(xArt, Sprache_Renamed) & "</H1></center>"))
100:          Call SeqFileWrite(xFNr, ConvertANSItoHTML("<p>"))
           End Select

       End Function

End Class
