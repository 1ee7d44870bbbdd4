<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAutoPaareKopieren
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents cmdKopieren As System.Windows.Forms.Button
    Public WithEvents grdPaare As AxMSFlexGridLib.AxMSFlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAutoPaareKopieren))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdKopieren = New System.Windows.Forms.Button
        Me.grdPaare = New AxMSFlexGridLib.AxMSFlexGrid
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        CType(Me.grdPaare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "--- Klasse ---"
        Me.ClientSize = New System.Drawing.Size(555, 255)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.ShowInTaskbar = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmAutoPaareKopieren"
        Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAbbrechen.Text = "&abbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(137, 25)
        Me.cmdAbbrechen.Location = New System.Drawing.Point(408, 216)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.CausesValidation = True
        Me.cmdAbbrechen.Enabled = True
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.TabStop = True
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdKopieren.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdKopieren.Text = "&kopieren"
        Me.cmdKopieren.Size = New System.Drawing.Size(121, 25)
        Me.cmdKopieren.Location = New System.Drawing.Point(8, 216)
        Me.cmdKopieren.TabIndex = 1
        Me.cmdKopieren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKopieren.CausesValidation = True
        Me.cmdKopieren.Enabled = True
        Me.cmdKopieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKopieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKopieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKopieren.TabStop = True
        Me.cmdKopieren.Name = "cmdKopieren"
        Me.grdPaare.OcxState = CType(resources.GetObject("grdPaare.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdPaare.Size = New System.Drawing.Size(537, 201)
        Me.grdPaare.Location = New System.Drawing.Point(8, 8)
        Me.grdPaare.TabIndex = 0
        Me.grdPaare.Name = "grdPaare"
        Me.Controls.Add(cmdAbbrechen)
        Me.Controls.Add(cmdKopieren)
        Me.Controls.Add(grdPaare)
        CType(Me.grdPaare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
