' Stand-in for the Crystal Reports viewer: it lays out no report, but shows each table handed to
' the report source in a grid of its own, one tab a table, so that what the report holds can be
' read on screen.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Private m_ReportSource As Object
        Public Property ReportSource As Object
            Get
                Return m_ReportSource
            End Get
            Set(ByVal value As Object)
                m_ReportSource = value
                Controls.Clear()
                Dim document = TryCast(value, ReportDocument)
                If document Is Nothing Then Return
                Dim pages As New TabControl With {.Dock = DockStyle.Fill}
                For Each table In document.Database.Tables
                    Dim page As New TabPage(table.Name)
                    page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = table.DataSource})
                    pages.TabPages.Add(page)
                Next
                Controls.Add(pages)
            End Set
        End Property
    End Class

End Namespace
