' Binds the embedded report klassen_aushang.rpt to a strongly typed ReportClass and adds a
' component through which the Crystal Reports cache can create instances of it. klassen_aushang
' exposes its five sections by fixed position. Cachedklassen_aushang implements ICachedReport by
' building a fresh klassen_aushang on each CreateReport call. Every property setter in both
' classes throws away its value, so the settings they report stay constant.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Public Class klassen_aushang
    Inherits ReportClass
    
    ''' <summary>
    ''' The engine loads the layout from the embedded resource of this name. Because the setter
    ''' ignores assignments, the name cannot be redirected at run time.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "klassen_aushang.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    
    ''' <summary>
    ''' These attributes keep the section accessors out of the property grid and out of designer
    ''' serialization.
    ''' </summary>
    <Browsable(False), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are chosen by position, not by name. Indexes 0 to 4 must match the section
            ' order stored in the .rpt file, where the report footer sits at 3, ahead of the page
            ' footer at 4. Reordering sections in the layout silently changes what each property
            ' returns.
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
Public Class Cachedklassen_aushang
    Inherits Component
    Implements ICachedReport
    
    '''<summary>
    '''Creates the instance of the report
    '''</summary>
    '''<returns>An instance of report</returns>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' A new report object is created on every call; this method keeps no shared instance.
        Dim objectToReturn As klassen_aushang = New klassen_aushang
        ' Passing on this component's Site gives the new report the same container services.
        objectToReturn.Site = Site
        Return objectToReturn
    End Function
    
    '''<summary>
    '''Gets the Key
    '''</summary>
    '''<returns></returns>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String
        ' Returning Nothing means no customized cache key is supplied for any request.
        key = Nothing
        Return key
    End Function
    
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True, so every report built here may be cached, with the timeout given by
            ' CacheTimeOut.
            Return True
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False, so database logon information is not shared between cached reports.
            Return False
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The library's default timeout is reported, whatever a caller assigns.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            ' Do nothing
        End Set
    End Property
End Class
