Imports CrystalDecisions.CrystalReports.Engine

Public Class MainWindowTests
    Private Sub AddOperation(ByVal idAna As String, ByVal dal As String, ByVal tipologia As Integer)
        ' The new ID is one past the table's highest, and on an empty Operativa table MAX gives
        ' NULL.
        Ui.Sql("INSERT INTO Operativa (ID, IDAna, Dal, Operativa) SELECT MAX(ID) + 1, @p0, @p1, @p2 FROM Operativa", idAna, dal, tipologia)
    End Sub

    Public Sub PickingAPersonShowsItsDataAndOperations()
        Ui.AddPerson("M1")
        AddOperation("M1", "20120501", 2)
        ' The operations are added out of date order, so the checks below show the list sorted by
        ' date, oldest first.
        AddOperation("M1", "20030101", 1)
        Ui.AddPerson("M2")
        AddOperation("M2", "20070707", 3)
        Ui.Sql("UPDATE Anagrafica SET Grado = 'Sergente', Categoria = 'Truppa', Posizione = 'In congedo', Omogenizzazione = 'Sì' WHERE ID = 'M2'")
        Dim main = Ui.OpenMain("M1")
        ' The combo shows surname, name and CodiceFiscale of the person that OpenMain picked.
        Assert.Equal("ProvaM1    Test  -  CFM1", main.ComboBox1.Text)
        Assert.Equal("Tenente|Ufficiali|In servizio|No", String.Join("|", main.txtGrado.Text, main.txtCategoria.Text, main.txtPosizione.Text, main.txtOmogenizzazione.Text))
        Dim rows = Ui.Rows(main.ListView2)
        Assert.Equal(2, rows.Count)
        ' Cell 0 is skipped, and types 1, 2 and 3 read as terrestre, navale and aerea.
        Assert.Equal("M1|01/01/2003 00:00:00|Operativa terrestre", String.Join("|", rows(0).Skip(1)))
        Assert.Equal("M1|05/01/2012 00:00:00|Operativa navale", String.Join("|", rows(1).Skip(1)))

        ' Picking another person reloads both the fields and the operations list.
        main.ComboBox1.SelectedValue = "M2"
        Assert.Equal("Sergente|Truppa|In congedo|Sì", String.Join("|", main.txtGrado.Text, main.txtCategoria.Text, main.txtPosizione.Text, main.txtOmogenizzazione.Text))
        Assert.Equal("M2|07/07/2007 00:00:00|Operativa aerea", String.Join("|", Ui.Rows(main.ListView2).Single().Skip(1)))
    End Sub

    Public Sub Allegato12ListsThePeriodsWithTheirIconAndTotals()
        ' The CA period is added first but listed second, after the earlier NU one.
        Ui.AddPerson("M3", {2, "20130311", "20140815", "CA"}, {1, "20100315", "20130310", "NU"})
        Dim main = Ui.OpenMain("M3")
        main.TabControl1.SelectedIndex = 1
        Dim rows = Ui.Rows(main.ListView1)
        ' The list holds the two periods plus the totals row.
        Assert.Equal(3, rows.Count)
        Assert.Equal("NU|1° Reggimento    Roma|03/15/2010 00:00:00|03/10/2013 00:00:00", String.Join("|", rows(0).Skip(1).Take(4)))
        Assert.Equal("2 11 24", Ui.Triple(rows(0), 0))
        Assert.Equal("CA|Nave Vespucci    La Spezia", String.Join("|", rows(1).Skip(1).Take(2)))
        ' 11 Mar 2013 to 15 Aug 2014 gives a year to 11 Mar 2014, 5 months to 11 Aug, then 11 to
        ' 15 Aug counted as 5 days.
        Assert.Equal("1 5 5", Ui.Triple(rows(1), 2))
        ' The totals row sums each group on its own, and UM, with no period, stays 0 0 0.
        Assert.Equal("2 11 24|0 0 0|1 5 5", String.Join("|", Ui.Triple(rows(2), 0), Ui.Triple(rows(2), 1), Ui.Triple(rows(2), 2)))
        Assert.Equal(0, main.ListView1.Items(0).ImageIndex)
        Assert.Equal(1, main.ListView1.SmallImageList.Images.Count)
    End Sub

    Public Sub SelectingAPeriodKeepsItsIdAndType()
        Ui.AddPerson("M4", {1, "20000101", "20001231", "NU"}, {3, "20010101", "20011231", "PA"})
        Dim main = Ui.OpenMain("M4")
        main.TabControl1.SelectedIndex = 1
        Dim id = main.ListView1.Items(1).Text
        ' Selecting row 1 puts its ID in the first status label and its type in the third, and
        ' DoEvents lets the selection events run first.
        main.ListView1.Items(1).Selected = True
        Application.DoEvents()
        Assert.Equal(id & "|PA", main.ToolStripStatusLabel1.Text & "|" & main.ToolStripStatusLabel3.Text)
    End Sub

    Public Sub ReportShowsThePersonsDataOperationsAndPeriods()
        Ui.AddPerson("M5", {3, "20050101", "20051231", "TA"})
        AddOperation("M5", "20050101", 1)
        Dim main = Ui.OpenMain("M5")
        ' PictureBox1 opens the Report window, whose viewer holds the report document with its
        ' tables filled in.
        Ui.Click(main.PictureBox1)
        Dim report = Application.OpenForms.OfType(Of Report)().Single()
        Dim document = CType(report.CrystalReportViewer1.ReportSource, ReportDocument)
        ' The tables come in the order person, operations, periods, and a period shows its
        ' department's name rather than its number.
        Dim tables = document.Database.Tables.Select(Function(t) t.DataSource).ToList()
        Assert.Equal("M5|CFM5|ProvaM5", String.Join("|", tables(0).Rows.Cast(Of DataRow)().Select(Function(r) r("ID") & "|" & r("CodiceFiscale") & "|" & r("Cognome"))))
        Assert.Equal("M5|1", String.Join("|", tables(1).Rows.Cast(Of DataRow)().Select(Function(r) r("IDAna") & "|" & r("Operativa"))))
        Assert.Equal("TA|Brigata Alpina    Bolzano", String.Join("|", tables(2).Rows.Cast(Of DataRow)().Select(Function(r) r("TipoOp") & "|" & r("Reparto"))))
        Dim grids = Ui.AllControls(report.CrystalReportViewer1).OfType(Of DataGridView)().ToList()
        ' The viewer builds one grid for each table, so there are three.
        Assert.Equal(3, grids.Count)
    End Sub

    Public Sub CloseIconsCloseTheWindow()
        ' Each tab has its own close icon, PictureBox11 on the first and PictureBox3 on the
        ' second, and a fresh window is opened for each.
        For Each page In {0, 1}
            Dim main = Ui.OpenMain("A001")
            ' Click raises the event directly, so the second tab need not be shown first.
            Ui.Click(If(page = 0, main.PictureBox11, main.PictureBox3))
            Assert.IsTrue(main.IsDisposed, "the window is closed from tab " & page)
        Next
    End Sub
End Class
