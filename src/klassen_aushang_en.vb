' Wraps the embedded report klassen_aushang_en.rpt in a strongly typed ReportClass and pairs it
' with a component that the Crystal Reports cache uses to create instances. The report class
' exposes its five layout sections through fixed indexes into ReportDefinition.Sections.
' Cachedklassen_aushang_en answers ICachedReport with a new klassen_aushang_en per CreateReport
' call and constant cache settings. Every property setter in both classes discards the assigned
' value.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

'''<summary>
'''The strongly-typed ReportDocument class.
'''</summary>
Public Class klassen_aushang_en
    Inherits ReportClass
    
    ''' <summary>
    ''' This name selects the embedded layout the engine loads. Assigning another name has no effect
    ''' because the setter discards it.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "klassen_aushang_en.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    
    ''' <summary>
    ''' Hidden from the designer's property grid and from serialization, so no generated code stores
    ''' these accessors.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Each accessor reads a fixed position. Positions 0 to 4 must follow the section order
            ' saved in the .rpt file, which places the report footer at 3 before the page footer
            ' at 4. If the layout's sections are reordered or removed, these properties return
            ' other sections or fail on a missing index.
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
Public Class Cachedklassen_aushang_en
    Inherits Component
    Implements ICachedReport
    
    '''<summary>
    '''Creates the instance of the report
    '''</summary>
    '''<returns>An instance of report</returns>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' No instance is reused; each caller gets its own report object.
        Dim objectToReturn As klassen_aushang_en = New klassen_aushang_en
        ' Copying Site links the new report to this component's container.
        objectToReturn.Site = Site
        Return objectToReturn
    End Function
    
    '''<summary>
    '''Gets the Key
    '''</summary>
    '''<returns></returns>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The key is always Nothing, so no customized cache key is supplied, whatever the request
        ' contains.
        Dim key As String
        key = Nothing
        Return key
    End Function
    
    ''' <summary>
    ''' Reports from this component are always marked as cacheable.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Logon information is never shared between cached instances.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' The default timeout constant is returned, and assigned values are dropped.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            ' Do nothing
        End Set
    End Property
End Class
