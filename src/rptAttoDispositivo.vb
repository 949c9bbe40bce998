' Defines a strongly typed Crystal report class for rptAttoDispositivo.rpt and a companion
' component that implements ICachedReport and builds instances of it for caching report sources.
' Each property with a fixed getter ignores its setter, so these values can't be changed from
' outside.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Public Class rptAttoDispositivo
  Inherits ReportClass

  Public Sub New()
    MyBase.New()
  End Sub


  ''' <summary>
  ''' Fixed resource file name; anything assigned is discarded.
  ''' </summary>
  Public Overrides Property ResourceName() As String
    Get
      Return "rptAttoDispositivo.rpt"
    End Get
    Set(ByVal value As String)
      ' Do nothing
    End Set
  End Property

  Public Overrides Property NewGenerator() As Boolean
    Get
      Return True
    End Get
    Set(ByVal value As Boolean)
      ' Do nothing
    End Set
  End Property

  ''' <summary>
  ''' Qualified resource name with the PROTE prefix; it must match the manifest name of the embedded
  ''' .rpt for the class to find it.
  ''' </summary>
  Public Overrides Property FullResourceName() As String
    Get
      Return "PROTE.rptAttoDispositivo.rpt"
    End Get
    Set(ByVal value As String)
      ' Do nothing
    End Set
  End Property

  ''' <summary>
  ''' Each section property returns ReportDefinition.Sections by position, 0 to 4, so adding or
  ''' removing sections in the .rpt shifts what they return. The attributes hide them from the
  ''' property grid and from designer serialization.
  ''' </summary>
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property [Section1]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(0)
    End Get
  End Property
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property [Section2]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(1)
    End Get
  End Property
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property [Section3]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(2)
    End Get
  End Property
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property [Section4]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(3)
    End Get
  End Property
  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public ReadOnly Property [Section5]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(4)
    End Get
  End Property
End Class

<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> _
Public Class CachedrptAttoDispositivo
  Inherits Component
  Implements ICachedReport

  Public Sub New()
    MyBase.New()
  End Sub

  Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
    Get
      Return True
    End Get
    Set(ByVal value As Boolean)
      ' Do nothing
    End Set
  End Property

  Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
    Get
      ' False keeps database logon information from being shared between cached report instances.
      Return False
    End Get
    Set(ByVal value As Boolean)
      ' Do nothing
    End Set
  End Property

  Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
    Get
      Return CachedReportConstants.DEFAULT_TIMEOUT
    End Get
    Set(ByVal value As TimeSpan)
      ' Do nothing
    End Set
  End Property

  ''' <summary>
  ''' Each call builds a new report instance and passes on this component's Site, so the report
  ''' joins the same container.
  ''' </summary>
  Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
    Dim rpt As New rptAttoDispositivo()
    rpt.Site = Site
    Return rpt
  End Function

  ''' <summary>
  ''' Returning Nothing gives no custom cache key.
  ''' </summary>
  Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
    Return Nothing
  End Function
End Class
