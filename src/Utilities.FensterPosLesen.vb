' Restores a form's saved position and size from the private ini file, then applies the shared
' FontCommand font settings to its controls. The saved entry is looked up under "PosFrm" plus
' xName and holds top, left, height and width in twips, which are converted to pixels. The form
' name is recorded once in the global glbGeladeneFenster list. Afterwards the form width, and the
' widths and some tops of its controls, are scaled by FontCommand.FontFaktor, and fonts are set
' according to each control's type name.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Utilities
#Region "FensterPosLesen"
    ''' <summary>
    ''' liest die die Position und Größe aller Fenster aus den privaten ini-Datei
    ''' </summary>
    ''' <param name="xForm">das zu bearbeitende Fenster</param>
    ''' <param name="xName">Bezeichung zur Trennung von zusammengehörenden Teilen</param>
    ''' <param name="xOption">0 ... liest Größe und Position; 1 ... nur Position</param>
    Public Sub FensterPosLesen(ByRef xForm As System.Windows.Forms.Form, Optional ByRef xName As Object = Nothing, _
                            Optional ByRef xOption As Object = Nothing)

        ' Declared as Object so the Select Case below can reach Font, Width and other members
        ' through late binding, whatever the control's class.
        Dim xCtl As Object
        Dim i As Short = My.Application.OpenForms.Count - 1
        While i >= 0
            i = i - 1
        End While

        ' xName forms part of the ini key and of the glbGeladeneFenster entry, so forms given the
        ' same name share one saved position.
        If IsNothing(xName) Then xName = ExtractFormName(xForm)  'den Fenstertitel ermitteln
        If IsNothing(xOption) Then xOption = 0 'Standard
        ' A factor of 0 would scale the form and control widths below to 0 pixels, so it is
        ' treated as 1, meaning no scaling.
        If FontCommand.FontFaktor = 0 Then FontCommand.FontFaktor = 1

        ' "unbekannt" acts as the marker for "no saved entry". In that case the form keeps its
        ' current position and size.
        Dim wert As String = PrivIniLesen("PosFrm" & xName, "unbekannt", "")
        ' The original state is remembered so that it can be put back later. A minimized form is
        ' set to Normal so that the position and size assignments act on a visible window.
        Dim Status As Short = CShort(xForm.WindowState)
        If xForm.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            xForm.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If

        If Not wert = "unbekannt" Then
            ' Val returns 0 for a missing or non-numeric field, so a broken entry moves the form
            ' to 0. With 1440 twips per inch, a value of 1440 becomes 96 pixels on a 96 DPI
            ' screen.
            xForm.Top = CInt(VB6.TwipsToPixelsY(Val(ExtractFldFromStr(wert, 1, "C"))))
            xForm.Left = CInt(VB6.TwipsToPixelsX(Val(ExtractFldFromStr(wert, 2, "C"))))
            ' Any value other than 1, including the default 0, also restores the height and width.
            If xOption <> 1 Then
                xForm.Height = CInt(VB6.TwipsToPixelsY(Val(ExtractFldFromStr(wert, 3, "C"))))
                xForm.Width = CInt(VB6.TwipsToPixelsX(Val(ExtractFldFromStr(wert, 4, "C"))))
            End If
        End If

        ' The system colour for button faces, so the background follows the Windows theme instead
        ' of a fixed RGB value.
        xForm.BackColor = System.Drawing.SystemColors.Control

        Dim gefunden As Short = 0
        ' From here to the end, error 9 is handled by creating the list. Any other error skips
        ' only the failing statement, for example a late-bound property that a control does not
        ' have.
        On Error GoTo ErrorHandler
        ' Index 0 of glbGeladeneFenster is never used. If the array has not been dimensioned yet,
        ' UBound raises error 9 here.
        For i = 1 To UBound(glbGeladeneFenster)
            If glbGeladeneFenster(i) = xName Then
                ' True stored in a Short becomes -1. The test below only checks for 0, so any
                ' match counts.
                gefunden = True
            End If
        Next i

        If gefunden = 0 Then
            ' An empty last slot, as left by the handler's ReDim (1), is filled. Otherwise the
            ' array grows by one, so each name is stored only once.
            If Not glbGeladeneFenster(UBound(glbGeladeneFenster)) = "" Then
                ReDim Preserve glbGeladeneFenster(UBound(glbGeladeneFenster) + 1)
            End If
            glbGeladeneFenster(UBound(glbGeladeneFenster)) = xName
        End If

        If Not Status = xForm.WindowState Then xForm.WindowState = CType(Status, System.Windows.Forms.FormWindowState)
        ' The twips round trip amounts to pixels times the factor. For example, 400 px with a
        ' factor of 1.25 gives 500 px. The height is left unscaled.
        xForm.Width = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(xForm.Width) * FontCommand.FontFaktor))

        ' Form.Controls holds only the direct children, so controls inside containers are not
        ' visited. TypeName returns the runtime class name that the cases match against.
        For Each xCtl In xForm.Controls
            Select Case TypeName(xCtl)
                ' Buttons and DateTimePickers take bold and italic from FontCommand. The other
                ' font-changing cases force regular style.
                Case "CommandButton", "Button"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, FontCommand.bold)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, FontCommand.italic)
                    xCtl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(xCtl.Width) * FontCommand.FontFaktor)

                Case "TextBox"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)
                    ' A disabled text box gets the Control background so that it looks like a
                    ' label.
                    If xCtl.Enabled = False Then xCtl.BackColor = System.Drawing.SystemColors.Control
                    xCtl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(xCtl.Width) * FontCommand.FontFaktor)
                    ' Text boxes and labels also have their Top scaled, which moves rows apart as
                    ' the controls grow.
                    xCtl.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(xCtl.Top) * FontCommand.FontFaktor)

                Case "Label"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)
                    xCtl.BackColor = System.Drawing.SystemColors.Control
                    xCtl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(xCtl.Width) * FontCommand.FontFaktor)
                    xCtl.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(xCtl.Top) * FontCommand.FontFaktor)

                Case "ComboBox"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)
                    xCtl.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(xCtl.Width) * FontCommand.FontFaktor)

                Case "CheckBox"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)
                    xCtl.BackColor = System.Drawing.SystemColors.Control

                Case "OptionButton", "RadioButton"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)
                    xCtl.BackColor = System.Drawing.SystemColors.Control

                Case "MSFlexGrid"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)

                Case "StatusBar", "AxStatusBar", "StatusStrip"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, False)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, False)
                    xCtl.BackColor = System.Drawing.SystemColors.Control

                ' Cases with no statements leave those control types unchanged. Their only purpose
                ' is to keep such types out of the Case Else message.
                Case "ImgScan"
                Case "ImgEdit"
                    xCtl.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(xCtl.Top) * FontCommand.FontFaktor)

                Case "Menu"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)

                Case "CommonDialog"

                Case "PictureBox"

                Case "Frame"
'Not used
                Case "GroupBox"
                Case "SSTab"
'Not used

                Case "CrystalReport", "AxCrystalReport"
'Not used
                Case "Data"

                Case "DBGrid", "AxDBGrid"

                Case "Grid", "AxMSGrid.AxGrid", "AxGrid", "AxMSFlexGrid"

                Case "Toolbar"
'Not used
                Case "MAPIMessages"
'Not Used
                Case "MAPISession"
'Not Used
                Case "ImageList"
'Not Used
                Case "Image"
'Not Used
                Case "Timer"
'Not Used
                Case "Line"
'Not Used
                Case "Shape"
'Not Used
                Case "Winsock"
'Not Used
                Case "AxWinsock"
'Not Used
                Case "TreeView"
'Not Used
                Case "Inet"
                Case "AxInet"
                Case "WebBrowser"
                Case "MenuStrip"
                Case "DataGridView"
                    ' The grid's default cell style is replaced by a new one that sets only the
                    ' FontCommand name and size.
                    Dim xStyle As New DataGridViewCellStyle()
                    With xStyle
                        .Font = New Font(FontCommand.name, FontCommand.Size)
                    End With
                    xCtl.DefaultCellStyle = xStyle

                Case "CrystalReportViewer"
                Case "DateTimePicker"
                    xCtl.Font = VB6.FontChangeName(xCtl.Font, FontCommand.name)
                    xCtl.Font = VB6.FontChangeSize(xCtl.Font, FontCommand.Size)
                    xCtl.Font = VB6.FontChangeBold(xCtl.Font, FontCommand.bold)
                    xCtl.Font = VB6.FontChangeItalic(xCtl.Font, FontCommand.italic)
                Case "TabControl"
                Case Else
                    ' This shows a message box for every unrecognised control, then the loop goes
                    ' on with the next control.
                    MsgBox("FensterPosLesen: Unbekannter Type: " & TypeName(xCtl))

            End Select
        Next


        Exit Sub
ErrorHandler:
        Select Case Err.Number
            ' Error 9 (subscript out of range) means glbGeladeneFenster was never dimensioned. It
            ' is created with slots 0 and 1, and Resume re-runs the statement that failed.
            Case 9
                ReDim glbGeladeneFenster(1)
                Resume
            Case Else
                ' Any other error skips only the statement that raised it, so one failing control
                ' does not stop the rest from being processed.
                Resume Next
        End Select


    End Sub
#End Region

End Module
