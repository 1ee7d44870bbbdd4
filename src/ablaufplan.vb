' Wraps the Crystal Reports layout embedded as "ablaufplan.rpt" in a typed report class whose
' properties reach its seven sections by fixed position. A companion component implements
' ICachedReport so the Crystal Reports cache can build new instances of that report on demand. The
' cache reads the cacheable flag, the logon-sharing flag and the timeout from the component, calls
' CreateReport for each new instance and asks GetCustomizedCacheKey for a key. Every setter
' ignores its value, so these settings can only be changed by editing the getters.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

''' <summary>
''' Report class bound to its layout only through ResourceName; the report engine loads the sections
''' and fields from that resource.
''' </summary>
Public Class ablaufplan
   Inherits ReportClass
   
   Public Sub New()
      MyBase.New
   End Sub
   
   ''' <summary>
   ''' The engine uses this name to find the embedded layout, so it must match the resource's file
   ''' name; assignments are ignored.
   ''' </summary>
   Public Overrides Property ResourceName() As String
      Get
         Return "ablaufplan.rpt"
      End Get
      Set
         'Do nothing
      End Set
   End Property
   
   ''' <summary>
   ''' Each section property returns ReportDefinition.Sections by index, so indexes 0 to 6 must
   ''' follow the section order in the layout; adding or reordering sections in the .rpt moves them
   ''' without any error here. The attributes keep these properties out of the designer's property
   ''' grid and out of designer-generated code.
   ''' </summary>
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         Return Me.ReportDefinition.Sections(0)
      End Get
   End Property
   
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property PageHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         Return Me.ReportDefinition.Sections(1)
      End Get
   End Property
   
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         ' Index 2 is the first group header; the layout has one group, whose footer is index 4.
         Return Me.ReportDefinition.Sections(2)
      End Get
   End Property
   
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         Return Me.ReportDefinition.Sections(3)
      End Get
   End Property
   
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         Return Me.ReportDefinition.Sections(4)
      End Get
   End Property
   
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         Return Me.ReportDefinition.Sections(5)
      End Get
   End Property
   
   <Browsable(false),  _
    DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
   Public ReadOnly Property PageFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
      Get
         Return Me.ReportDefinition.Sections(6)
      End Get
   End Property
End Class

''' <summary>
''' Lets the Crystal Reports cache create and hold instances of ablaufplan; the toolbox bitmap only
''' affects how the component appears in the designer.
''' </summary>
<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class Cachedablaufplan
    Inherits Component
    Implements ICachedReport
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Always reports the report as cacheable; the setter has no effect.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Returns False, so the cache does not share database logon details between cached instances.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the library's default cache lifetime; the setter has no effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Each call builds a fresh ablaufplan and passes on this component's Site, so the report sits
    ''' in the same container as the component.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As ablaufplan = New ablaufplan
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    ''' <summary>
    ''' Returns Nothing, so no customized key is supplied for any request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function
End Class
