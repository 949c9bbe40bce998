' Stand-in for the Crystal Reports engine (CrystalDecisions.*): only the members that PROTE uses.
' A report file is read as plain text: each "Table <name>" line adds a table to Database.Tables
' and each "Section <name>" line a section to ReportDefinition.Sections, in file order.
Imports System.ComponentModel
Imports System.IO

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Public ReadOnly Property Database As New Database
        Public ReadOnly Property ReportDefinition As New ReportDefinition

        Public Sub Load(ByVal filename As String)
            Database.Tables.Clear()
            ReportDefinition.Sections.Clear()
            For Each line In File.ReadAllLines(filename)
                Dim parts = line.Trim().Split({" "c}, 2)
                If parts.Length < 2 Then Continue For
                Select Case parts(0)
                    Case "Table" : Database.Tables.Add(New Table(parts(1).Trim()))
                    Case "Section" : ReportDefinition.Sections.Add(New Section(parts(1).Trim()))
                End Select
            Next
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables
    End Class

    Public Class Tables
        Inherits Collections.ObjectModel.Collection(Of Table)
    End Class

    Public Class Table
        Public ReadOnly Property Name As String
        Public Property DataSource As DataTable

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub SetDataSource(ByVal table As DataTable)
            DataSource = table
        End Sub
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Collections.ObjectModel.Collection(Of Section)
    End Class

    Public Class Section
        Public ReadOnly Property Name As String

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Shared
    ''' <summary>
    ''' Empty in this stub, while the library's ExportOptions carries the export format and
    ''' destination settings.
    ''' </summary>
    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class
End Namespace

Namespace CrystalDecisions.ReportSource
    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(48)
    End Class
End Namespace
