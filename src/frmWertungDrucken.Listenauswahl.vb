' Enables the dance-range inputs and checkbox when the list combo box is left with item data 8 or
' 10 selected, defaulting the range to 1–99; the cancel button closes the form.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmWertungDrucken
    Inherits System.Windows.Forms.Form

    Private Sub cboListen_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboListen.Leave


        ' With no selection, nothing changes.
        If cboListen.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Values 8 and 10 enable the same controls and differ only in the checkbox caption; other
        ' values leave earlier enabled states untouched.
        If VB6.GetItemData(cboListen, cboListen.SelectedIndex) = 8 Then
            txtTanzVon.Enabled = True
            txtTanzBis.Enabled = True
            lblTanzVon.Enabled = True
            lblTanzBis.Enabled = True
            chkEinzeltaenze.Enabled = True
            ' The integers convert implicitly to text because Option Strict is off.
            txtTanzVon.Text = 1
            txtTanzBis.Text = 99
            chkEinzeltaenze.Text = "Tänze einzeln?"
        End If
        If VB6.GetItemData(cboListen, cboListen.SelectedIndex) = 10 Then
            txtTanzVon.Enabled = True
            txtTanzBis.Enabled = True
            lblTanzVon.Enabled = True
            lblTanzBis.Enabled = True
            chkEinzeltaenze.Enabled = True
            txtTanzVon.Text = 1
            txtTanzBis.Text = 99
            chkEinzeltaenze.Text = "Wertungsrichter einzeln?"
        End If

    End Sub

    Private Sub cmdAbbrechen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
        Me.Dispose()
    End Sub

End Class
