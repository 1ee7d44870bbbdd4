' Stands in for CrystalDecisions.Windows.Forms.CrystalReportViewer (Crystal Reports for .NET), not to
' be had here. No layout is rendered: a report handed to ReportSource shows its bound rows in a
' read-only grid, with the formula texts set by the program in a list above it.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly mGrid As New System.Windows.Forms.DataGridView
        Private ReadOnly mFormulas As New System.Windows.Forms.ListBox
        Private mReportSource As Object

        Public Sub New()
            MyBase.New()
            With mGrid
                .Dock = System.Windows.Forms.DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowHeadersVisible = False
                .SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
                .AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
            End With
            With mFormulas
                .Dock = System.Windows.Forms.DockStyle.Top
                .IntegralHeight = False
                .Visible = False
            End With
            Controls.Add(mGrid)
            Controls.Add(mFormulas)
        End Sub

        Public Property ActiveViewIndex As Integer = -1
        ''' <summary>
        ''' Both selection formulas are only stored here; unlike in the Crystal viewer, they never
        ''' filter the rows shown.
        ''' </summary>
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                ' A value that is not a ReportDocument, such as a report file path that the
                ' Crystal viewer would load, empties the grid here.
                ShowReport(TryCast(value, ReportDocument))
            End Set
        End Property

        Private Sub ShowReport(ByVal report As ReportDocument)
            mFormulas.Items.Clear()
            If report Is Nothing Then
                mGrid.DataSource = Nothing
                mFormulas.Visible = False
                Return
            End If
            For Each f As FormulaFieldDefinition In report.DataDefinition.FormulaFields.Defined
                mFormulas.Items.Add(f.Name & ": " & f.Text)
            Next
            mFormulas.Height = (Math.Min(mFormulas.Items.Count, 6) + 1) * mFormulas.ItemHeight
            mFormulas.Visible = mFormulas.Items.Count > 0
            mGrid.DataSource = report.BoundTable()
        End Sub
    End Class

End Namespace
