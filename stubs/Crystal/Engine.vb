' Stands in for CrystalDecisions.CrystalReports.Engine (Crystal Reports for .NET), not to be had here.
' Crystal is a renderer; this stand-in renders no layout. A ReportDocument keeps what the program
' hands it: the report file it loaded, the DataTable/DataSet bound by SetDataSource, the formula
' texts, section settings, field formats and table logon info. The viewer control
' (CrystalDecisions.Windows.Forms.CrystalReportViewer) shows the bound rows and the formula texts, and
' PrintToPrinter prints the same rows as plain text lines through System.Drawing.Printing.
' The .rpt files shipped with the program are blank placeholders that carry no definitions, so the
' formula fields, sections and report objects of a loaded report are the ones the code names: a
' name looked up for the first time is added (a blank report starts with its five standard sections).
' Members: only those the program calls (notes/external-api.md section 4).
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private mFileName As String = ""
        Private mDataSource As Object
        Private mDataDefinition As New DataDefinition
        Private mReportDefinition As New ReportDefinition
        Private mDatabase As New Database
        Private mSubreports As New Subreports
        Private ReadOnly mPrintOptions As New PrintOptions

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>Opens a report file; like the engine, a missing file is an error.</summary>
        Public Sub Load(ByVal filename As String)
            If String.IsNullOrEmpty(filename) OrElse Not System.IO.File.Exists(filename) Then
                ' A missing or empty path throws FileNotFoundException here, whereas the real
                ' engine reports an invalid report file path with its own LoadSaveReportException.
                Throw New System.IO.FileNotFoundException("Invalid report file path.", filename)
            End If
            ' Opening it proves the file readable; a placeholder's content is not interpreted.
            Using fs As System.IO.FileStream = System.IO.File.OpenRead(filename)
            End Using
            mFileName = System.IO.Path.GetFullPath(filename)
            mDataSource = Nothing
            mDataDefinition = New DataDefinition
            mReportDefinition = New ReportDefinition
            mDatabase = New Database
            mSubreports = New Subreports
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            mDataSource = dataTable
            ' Tables is rebuilt from the bound data, one Table per DataTable name. In the real
            ' engine this collection lists the tables the report file defines, and SetDataSource
            ' does not change it.
            mDatabase.Tables.Clear()
            If dataTable IsNot Nothing Then mDatabase.Tables.Add(New Table(dataTable.TableName))
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataSet)
            mDataSource = dataSet
            mDatabase.Tables.Clear()
            If dataSet IsNot Nothing Then
                For Each t As DataTable In dataSet.Tables
                    mDatabase.Tables.Add(New Table(t.TableName))
                Next
            End If
        End Sub

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return mDataDefinition
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return mReportDefinition
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return mDatabase
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return mSubreports
            End Get
        End Property

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return mPrintOptions
            End Get
        End Property

        ''' <summary>
        ''' Prints the bound rows as plain text lines on the default printer: nCopies copies,
        ''' pages startPageN to endPageN of the text.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim lines As List(Of String) = TextLines()
            Dim fromPage As Integer = Math.Max(1, startPageN)
            ' An endPageN below startPageN ends the run at startPageN. For (1, False, 0, 0),
            ' fromPage and toPage are both 1, so only the first page prints, whereas the real
            ' engine reads a 0, 0 range as all pages.
            Dim toPage As Integer = If(endPageN < fromPage, fromPage, endPageN)
            Dim lineIndex As Integer = -1
            Dim pageNo As Integer

            Using doc As New PrintDocument, textFont As New Font(FontFamily.GenericMonospace, 9.0!)
                doc.DocumentName = If(mFileName = "", "Report", System.IO.Path.GetFileName(mFileName))
                doc.PrinterSettings.Copies = CShort(Math.Max(1, nCopies))
                doc.PrinterSettings.Collate = collated
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim lineHeight As Single = textFont.GetHeight(e.Graphics)
                        Dim perPage As Integer = Math.Max(1, CInt(Math.Floor(e.MarginBounds.Height / lineHeight)))
                        If lineIndex < 0 Then
                            ' First page printed: skip the pages before startPageN.
                            pageNo = fromPage
                            lineIndex = (fromPage - 1) * perPage
                            If lineIndex >= lines.Count Then
                                e.Cancel = True
                                Return
                            End If
                        End If
                        Dim y As Single = e.MarginBounds.Top
                        For i As Integer = lineIndex To Math.Min(lines.Count, lineIndex + perPage) - 1
                            e.Graphics.DrawString(lines(i), textFont, Brushes.Black, e.MarginBounds.Left, y)
                            y += lineHeight
                        Next
                        lineIndex += perPage
                        pageNo += 1
                        e.HasMorePages = lineIndex < lines.Count AndAlso pageNo <= toPage
                    End Sub
                doc.Print()
            End Using
        End Sub

        ' The loaded report file ("" before Load).
        Friend ReadOnly Property FileName As String
            Get
                Return mFileName
            End Get
        End Property

        ' The rows bound by SetDataSource: the DataTable, or the first table of a DataSet.
        Friend Function BoundTable() As DataTable
            If TypeOf mDataSource Is DataTable Then Return DirectCast(mDataSource, DataTable)
            Dim ds As DataSet = TryCast(mDataSource, DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then Return ds.Tables(0)
            Return Nothing
        End Function

        ' The report as plain text: file name, formula texts, a header line and one line per row.
        Friend Function TextLines() As List(Of String)
            Const MaxWidth As Integer = 40
            Dim lines As New List(Of String)
            If mFileName <> "" Then lines.Add(System.IO.Path.GetFileName(mFileName))
            For Each f As FormulaFieldDefinition In mDataDefinition.FormulaFields.Defined
                lines.Add(f.Name & ": " & f.Text)
            Next
            Dim table As DataTable = BoundTable()
            If table Is Nothing Then Return lines
            If lines.Count > 0 Then lines.Add("")
            Dim widths(table.Columns.Count - 1) As Integer
            For c As Integer = 0 To table.Columns.Count - 1
                widths(c) = Math.Min(MaxWidth, table.Columns(c).ColumnName.Length)
                For Each row As DataRow In table.Rows
                    widths(c) = Math.Min(MaxWidth, Math.Max(widths(c), CellText(row(c)).Length))
                Next
            Next
            lines.Add(JoinCells(table.Columns.Cast(Of DataColumn).Select(Function(col) col.ColumnName), widths))
            For Each row As DataRow In table.Rows
                lines.Add(JoinCells(row.ItemArray.Select(Function(v) CellText(v)), widths))
            Next
            Return lines
        End Function

        Private Shared Function CellText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return Convert.ToString(value).Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Private Shared Function JoinCells(ByVal cells As IEnumerable(Of String), ByVal widths() As Integer) As String
            Dim parts As New List(Of String)
            Dim c As Integer = 0
            For Each cell As String In cells
                If cell.Length > widths(c) Then cell = cell.Substring(0, widths(c))
                parts.Add(cell.PadRight(widths(c)))
                c += 1
            Next
            Return String.Join("  ", parts).TrimEnd()
        End Function
    End Class

    ''' <summary>Base of the generated typed report classes.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private mResourceName As String = ""

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overridable Property ResourceName As String
            Get
                Return mResourceName
            End Get
            Set(ByVal value As String)
                mResourceName = value
            End Set
        End Property
    End Class

    Public Class DataDefinition
        Private ReadOnly mFormulaFields As New FormulaFieldDefinitions

        Friend Sub New()
        End Sub

        Public ReadOnly Property FormulaFields As FormulaFieldDefinitions
            Get
                Return mFormulaFields
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinitions
        Private ReadOnly mFields As New List(Of FormulaFieldDefinition)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal fieldName As String) As FormulaFieldDefinition
            Get
                For Each f As FormulaFieldDefinition In mFields
                    If String.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                ' An unknown name adds a new field whose Text is Nothing, and TextLines skips it
                ' until Text is set. The real collection holds only the report's own formulas and
                ' fails on other names.
                Dim added As New FormulaFieldDefinition(fieldName)
                mFields.Add(added)
                Return added
            End Get
        End Property

        ' The formula fields whose text has been set, in the order first named.
        Friend ReadOnly Property Defined As IEnumerable(Of FormulaFieldDefinition)
            Get
                Return mFields.Where(Function(f) f.Text IsNot Nothing)
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Friend ReadOnly Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Property Text As String
    End Class

    ' Declared by frmCRViewer, never used.
    Public Class ParameterFieldDefinitions
        Friend Sub New()
        End Sub
    End Class

    Public Class ReportDefinition
        Private ReadOnly mSections As New Sections
        Private ReadOnly mReportObjects As New ReportObjects

        Friend Sub New()
        End Sub

        Public ReadOnly Property Sections As Sections
            Get
                Return mSections
            End Get
        End Property

        Public ReadOnly Property ReportObjects As ReportObjects
            Get
                Return mReportObjects
            End Get
        End Property
    End Class

    Public Class Sections
        Private ReadOnly mSections As New List(Of Section)

        Friend Sub New()
            For Each n As String In {"ReportHeaderSection1", "PageHeaderSection1", "DetailSection1", "ReportFooterSection1", "PageFooterSection1"}
                mSections.Add(New Section(n))
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                Return mSections(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal sectionName As String) As Section
            Get
                For Each s As Section In mSections
                    If String.Equals(s.Name, sectionName, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Dim added As New Section(sectionName)
                mSections.Add(added)
                Return added
            End Get
        End Property
    End Class

    Public Class Section
        Friend ReadOnly Name As String
        Private ReadOnly mSectionFormat As New SectionFormat

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Property Height As Integer

        Public ReadOnly Property SectionFormat As SectionFormat
            Get
                Return mSectionFormat
            End Get
        End Property
    End Class

    Public Class SectionFormat
        Friend Sub New()
        End Sub

        Public Property EnableSuppress As Boolean
    End Class

    Public Class ReportObjects
        Private ReadOnly mObjects As New List(Of FieldObject)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal objectName As String) As FieldObject
            Get
                For Each o As FieldObject In mObjects
                    If String.Equals(o.Name, objectName, StringComparison.OrdinalIgnoreCase) Then Return o
                Next
                Dim added As New FieldObject(objectName)
                mObjects.Add(added)
                Return added
            End Get
        End Property
    End Class

    Public Class FieldObject
        Friend ReadOnly Name As String
        Friend Font As Font
        Private ReadOnly mObjectFormat As New ObjectFormat

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub ApplyFont(ByVal font As Font)
            Me.Font = font
        End Sub

        ' Positions and width in twips.
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Width As Integer

        Public ReadOnly Property ObjectFormat As ObjectFormat
            Get
                Return mObjectFormat
            End Get
        End Property
    End Class

    Public Class ObjectFormat
        Friend Sub New()
        End Sub

        Public Property HorizontalAlignment As Alignment = Alignment.DefaultAlign
    End Class

    Public Class PrintOptions
        Friend Sub New()
        End Sub

        ''' <summary>Width of the printable area of the default printer's page, in twips.</summary>
        Public ReadOnly Property PageContentWidth As Integer
            Get
                Dim page As New PageSettings
                ' Page units are hundredths of an inch; a twip is 1/1440 inch.
                Return CInt((page.Bounds.Width - page.Margins.Left - page.Margins.Right) * 14.4)
            End Get
        End Property
    End Class

    Public Class Subreports
        Private ReadOnly mReports As New List(Of ReportDocument)

        Friend Sub New()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                ' This is always 0, because nothing here adds to the list, while the real
                ' collection holds the subreports found in the report file.
                Return mReports.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ReportDocument
            Get
                Return mReports(index)
            End Get
        End Property
    End Class

    Public Class Database
        Private ReadOnly mTables As New Tables

        Friend Sub New()
        End Sub

        Public ReadOnly Property Tables As Tables
            Get
                Return mTables
            End Get
        End Property
    End Class

    Public Class Tables
        Private ReadOnly mTables As New List(Of Table)

        Friend Sub New()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mTables.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Table
            Get
                Return mTables(index)
            End Get
        End Property

        Friend Sub Add(ByVal t As Table)
            mTables.Add(t)
        End Sub

        Friend Sub Clear()
            mTables.Clear()
        End Sub
    End Class

    Public Class Table
        Private ReadOnly mName As String
        Friend LogOnInfo As TableLogOnInfo

        Friend Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal logOnInfo As TableLogOnInfo)
            ' The logon info is only kept; no database logon is made, unlike the real engine,
            ' which uses it to connect the table.
            Me.LogOnInfo = logOnInfo
        End Sub
    End Class

End Namespace
