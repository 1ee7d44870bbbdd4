' Shows a grid in a resizable window, keeping a fixed margin between grid and form as the window
' changes size. Load records form and grid sizes as a baseline, and each Resize scales the grid
' from that baseline, then updates it. FensterPosLesen runs at load and FensterPosSchreiben at
' close.
Option Strict Off
Option Explicit On
Imports AxMSDBGrid
Friend Class frmTaenzeBrowse
    Inherits System.Windows.Forms.Form
    Private IsInitializing As Boolean
    Dim hFormWeiteAlt As Integer
    Dim hFormHoeheAlt As Integer
    Dim hGridWeiteAlt As Integer
    Dim hGridHoeheAlt As Integer

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub frmTaenzeBrowse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height
        hGridWeiteAlt = DBGrid1.Width
        hGridHoeheAlt = DBGrid1.Height
        FensterPosLesen(Me, Nothing, Nothing)
    End Sub

    Private Sub frmTaenzeBrowse_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' WeiteDiff is the margin around the grid; with form 800 and grid 700 it is 100, and
        ' widening the form to 1000 gives a grid of 700*900/700 = 900.
        Dim WeiteDiff, HoeheDiff As Short

        If IsInitializing Then
            Exit Sub
        End If
        ' Stays zero until Load stores the baseline, so earlier resizes are ignored.
        If hFormWeiteAlt <> 0 Then
            WeiteDiff = CShort(hFormWeiteAlt - hGridWeiteAlt)
            HoeheDiff = CShort(hFormHoeheAlt - hGridHoeheAlt)
            ' Skips shrinking below the margin, which would give a zero or negative grid size.
            If Me.Width - WeiteDiff <= 0 OrElse Me.Height - HoeheDiff <= 0 Then
                Exit Sub
            End If
            DBGrid1.Width = CInt((DBGrid1.Width * (Me.Width - WeiteDiff) / (hFormWeiteAlt - WeiteDiff)))
            DBGrid1.Height = CInt((DBGrid1.Height * (Me.Height - HoeheDiff) / (hFormHoeheAlt - HoeheDiff)))
            ' Rebase so the next resize scales from the current sizes.
            hFormWeiteAlt = Me.Width
            hFormHoeheAlt = Me.Height
            hGridWeiteAlt = DBGrid1.Width
            hGridHoeheAlt = DBGrid1.Height
            cmdAbbrechen.Top = Me.Height - (cmdAbbrechen.Height + 50) - 500
            cmdAbbrechen.Left = Me.Width - (cmdAbbrechen.Width + 50)
        End If
    End Sub

    Private Sub frmTaenzeBrowse_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FensterPosSchreiben(Me, Nothing)
    End Sub
End Class
