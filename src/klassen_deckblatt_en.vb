' Wraps the embedded report klassen_deckblatt_en.rpt in a strongly typed ReportClass and supplies
' a companion component for the Crystal Reports cache. The report class maps five section
' properties onto fixed indexes of ReportDefinition.Sections. Cachedklassen_deckblatt_en
' implements ICachedReport by constructing a new klassen_deckblatt_en for each CreateReport call
' and reporting constant cache settings. In both classes every property setter ignores what is
' assigned.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel


'''<summary>
'''The strongly-typed ReportDocument class.
'''</summary>
Public Class klassen_deckblatt_en
    Inherits ReportClass
    
    ''' <summary>
    ''' The report engine uses this resource name to find the layout compiled into the assembly. The
    ''' setter drops assignments, so the name stays fixed.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "klassen_deckblatt_en.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Kept out of the property grid and excluded from designer serialization.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Lookups go by position only. Indexes 0 to 4 rely on the section order stored in the
            ' layout, with the report footer at 3 ahead of the page footer at 4. Changing that
            ' order in the .rpt file changes what each property returns without any compile error.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
End Class


'''<summary>
'''Represents a class that stores report data
'''</summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class Cachedklassen_deckblatt_en
    Inherits Component
    Implements ICachedReport
    
    '''<summary>
    '''Creates the instance of the report
    '''</summary>
    '''<returns>An instance of report</returns>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each call constructs a separate report object, so callers never share one.
        Dim objectToReturn As klassen_deckblatt_en = New klassen_deckblatt_en
        ' The new report inherits this component's Site and so its container services.
        objectToReturn.Site = Site
        Return objectToReturn
    End Function
    
    '''<summary>
    '''Gets the Key
    '''</summary>
    '''<returns></returns>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' A Nothing key is returned for every request, so no customized cache key is supplied.
        key = Nothing
        Return key
    End Function
    
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Constant True: every report produced here is allowed into the cache.
            Return True
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Constant False: database logon details are not shared across cached reports.
            Return False
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Reports the library's default timeout. Any value assigned is ignored.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            ' Do nothing
        End Set
    End Property
End Class
