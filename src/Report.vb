' Shows a Crystal report in a viewer when the form loads, but only when ParametroReport is
' "Operativa". The connection string comes from the first line of myConnectionString.txt beside
' the executable. One SqlDataAdapter then runs three queries in turn, keeping its @IDAna
' parameter, to fill tables from Anagrafica, Operativa and Trascinamenti for the chosen ID. These
' tables are bound by position to the first three tables of rptAttoDispositivo.rpt, which is
' loaded from disk, and the document is disposed when the form closes. Both write-only properties
' must be set before the form is shown, because Load reads them then.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.IO


Public Class Report

  Dim m_ParametroReport As String
  ''' <summary>
  ''' Chooses which report Load builds; it is read only once, at load, so setting it after the form
  ''' is shown has no effect.
  ''' </summary>
  Public WriteOnly Property ParametroReport() As String
    Set(ByVal Value As String)
      m_ParametroReport = Value
    End Set
  End Property

  Dim m_ParametroIDAna As String
  Public WriteOnly Property ParametroIDAna() As String
    Set(ByVal Value As String)
      m_ParametroIDAna = Value
    End Set
  End Property

  ''' <summary>
  ''' The path is fixed when the form instance is created, and it points to the folder holding the
  ''' executable, not the current directory.
  ''' </summary>
  Dim FILE_NAME = Path.GetDirectoryName(Application.ExecutablePath) + "\myConnectionString.txt"
  Dim objDataReader As SqlDataReader
  Dim cmd As New SqlCommand

  Private Sub Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' "Operativa" is the only value with a case, so any other value, or an unset one, leaves the
    ' viewer without a report source.
    Select Case m_ParametroReport

      Case "Operativa"

        ' Without the file, a message naming the expected path is shown and the viewer stays
        ' empty.
        If Not File.Exists(FILE_NAME) Then
          MsgBox(FILE_NAME & " Stringa di connessione mancante.")
          Exit Sub
        End If

        Dim objReader As StreamReader
        objReader = File.OpenText(FILE_NAME)
        Dim Stringaconnessione As String
        ' Only the first line is used as the connection string; any later lines in the file are
        ' ignored.
        Stringaconnessione = objReader.ReadLine()
        Me.ToolStripStatusLabel2.Text = Stringaconnessione
        objReader.Close()
        Dim connA As New SqlClient.SqlConnection(Stringaconnessione)

        Dim tblAnagrafica As New DataTable
        Dim tblOperativa As New DataTable
        Dim tbltrascinamenti As New DataTable

        Dim daA = New SqlClient.SqlDataAdapter("SELECT ID," &
                                               "CodiceFiscale, " &
                                               "Categoria, " &
                                               "Grado, " &
                                               "Cognome," &
                                               "Nome, " &
                                               "LuogoNascita, " &
                                               "ProvNascita, " &
                                               "DataNascita," &
                                               "Indirizzo, " &
                                               "Comune, " &
                                               "ProvResidenza," &
                                               "Cap, " &
                                               "DataArruolamento, " &
                                               "DataCongedo," &
                                               "DataRiarruolamento, " &
                                               "DataArruolamentoVirtuale, " &
                                               "Posizione, " &
                                               "Omogenizzazione," &
                                               "Banca, " &
                                               "Agenzia, " &
                                               "IndirizzoBanca, " &
                                               "Città, " &
                                               "ProvBanca, " &
                                               "CapBanca," &
                                               "Paese, " &
                                               "ChekDigit, " &
                                               "Cin, " &
                                               "Abi, " &
                                               "Cab, " &
                                               "CC " &
                                               "FROM Anagrafica WHERE ID = @IDAna", _
                                               connA)
        ' An unset ID is sent as an empty string instead of Nothing.
        daA.SelectCommand.Parameters.AddWithValue("@IDAna", If(m_ParametroIDAna, String.Empty))

        ' The connection is still closed here, so Fill opens it for the query and closes it again
        ' afterwards.
        daA.Fill(tblAnagrafica)
        ' Only the command text changes, so the @IDAna parameter added above stays attached and is
        ' reused by this query.
        daA.SelectCommand.CommandText = "SELECT ID, IDAna, Dal, Operativa FROM Operativa WHERE " & _
                                        "IDAna = @IDAna"
        daA.Fill(tblOperativa)
        ' Each Reparto value joins the department name and its city with four spaces between them,
        ' and rows come back sorted by Dal.
        daA.SelectCommand.CommandText = "SELECT  Trascinamenti.ID, Trascinamenti.TipoOp, Reparti.Reparto + '    ' + Reparti.Città AS Reparto, Trascinamenti.Dal, Trascinamenti.Al  FROM Reparti INNER JOIN Trascinamenti ON Reparti.ID = Trascinamenti.Reparto WHERE " & _
                                        "IDAna = @IDAna  order by Dal"

        Dim dsTotaliTrascinamento As New DataSet("TotaliTrascinamento")
        Dim tblTrascinamentiTotali As New DataTable("Trascinamenti")
        Dim ID As New DataColumn()
        Dim IDAna As New DataColumn
        Dim TipoOp As New DataColumn
        Dim Reparto As New DataColumn
        Dim Dal As New DataColumn
        Dim Al As New DataColumn
        Dim i As Integer

        ID.DataType = GetType(String)
        ID.AllowDBNull = False
        ID.Caption = "ID"
        ID.ColumnName = "ID"
        ID.DefaultValue = "-"
        tblTrascinamentiTotali.Columns.Add(ID)

        IDAna.AllowDBNull = False
        IDAna.Caption = "IDAna"
        IDAna.ColumnName = "IDAna"
        IDAna.DefaultValue = "-"
        tblTrascinamentiTotali.Columns.Add(IDAna)

        TipoOp.AllowDBNull = False
        TipoOp.Caption = "TipoOp"
        TipoOp.ColumnName = "TipoOp"
        TipoOp.DefaultValue = "-"
        tblTrascinamentiTotali.Columns.Add(TipoOp)

        Reparto.AllowDBNull = False
        Reparto.Caption = "Reparo"
        Reparto.ColumnName = "Reparto"
        Reparto.DefaultValue = "-"
        tblTrascinamentiTotali.Columns.Add(Reparto)

        Dal.AllowDBNull = False
        Dal.Caption = "Dal"
        Dal.ColumnName = "Dal"
        Dal.DefaultValue = "-"
        tblTrascinamentiTotali.Columns.Add(Dal)

        Al.AllowDBNull = False
        Al.Caption = "Al"
        Al.ColumnName = "Al"
        Al.DefaultValue = "-"
        tblTrascinamentiTotali.Columns.Add(Al)

        dsTotaliTrascinamento.Tables.Add("Trascinamenti")
        Dim rowIDAna As DataRow = tblTrascinamentiTotali.NewRow
        rowIDAna("id") = i

        rowIDAna("IDAna") = "IDAna" & i
        tblTrascinamentiTotali.Rows.Add(rowIDAna)

        Dim rowTipoOp As DataRow = tblTrascinamentiTotali.NewRow
        rowTipoOp("TipoOp") = "TipoOp" & i
        tblTrascinamentiTotali.Rows.Add(rowTipoOp)

        Dim rowReparto As DataRow = tblTrascinamentiTotali.NewRow
        rowReparto("Reparto") = "Reparto" & i
        tblTrascinamentiTotali.Rows.Add(rowReparto)

        Dim rowDal As DataRow = tblTrascinamentiTotali.NewRow
        rowDal("Dal") = "Dal" & i
        tblTrascinamentiTotali.Rows.Add(rowDal)

        Dim rowAl As DataRow = tblTrascinamentiTotali.NewRow
        rowAl("Al") = "Al" & i
        tblTrascinamentiTotali.Rows.Add(rowAl)

        ' This runs the third query, the join set just above, into tbltrascinamenti.
        daA.Fill(tbltrascinamenti)

        Dim reportDocument As New ReportDocument
        ' The document is released when the form closes.
        AddHandler FormClosed, Sub() reportDocument.Dispose()

        ' The report is read from a Report subfolder of the application base directory, so the
        ' .rpt file must be deployed there.
        reportDocument.Load(AppDomain.CurrentDomain.BaseDirectory & "\Report\rptAttoDispositivo.rpt")

        ' Binding is by index: table 0 gets Anagrafica, 1 gets Operativa and 2 gets the transfer
        ' rows. If the tables inside the .rpt are reordered, the data lands in the wrong tables.
        reportDocument.Database.Tables(0).SetDataSource(tblAnagrafica)
        reportDocument.Database.Tables(1).SetDataSource(tblOperativa)
        reportDocument.Database.Tables(2).SetDataSource(tbltrascinamenti)

        CrystalReportViewer1.ReportSource = reportDocument

    End Select

  End Sub

End Class
