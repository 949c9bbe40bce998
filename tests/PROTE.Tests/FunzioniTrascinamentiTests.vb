''' <summary>Insert, modify and delete a period through the dialog, as the main window opens it.</summary>
Public Class FunzioniTrascinamentiTests
    ''' <summary>
    ''' Wraps a handler so that WhenShown can hand it the open dialog as a plain Form.
    ''' </summary>
    Private Function Dialog(ByVal action As Action(Of FunzioniTrascinamenti)) As Action(Of Form)
        Return Sub(f) action(CType(f, FunzioniTrascinamenti))
    End Function

    ''' <summary>Selects row i of Allegato 12, as a click on it does.</summary>
    Private Function SelectPeriod(ByVal main As Operativa, ByVal i As Integer) As String
        main.ListView1.Items(i).Selected = True
        ' DoEvents lets the selection events run, so the status label holds the selected period's
        ' ID by the time it is read.
        Application.DoEvents()
        Return main.ToolStripStatusLabel1.Text
    End Function

    ''' <summary>
    ''' The dialog opens modally, so its handler and the OK for the message box are queued before
    ''' the click, and the click returns only after they have run. Returns the second cell of each
    ''' detail row and the type the dialog shows.
    ''' </summary>
    Private Function Insert(ByVal main As Operativa, ByVal reparto As Integer, ByVal detail As Integer, ByVal dal As Date, ByVal al As Date) As String
        Dim shown As String = Nothing
        Ui.WhenShown(Dialog(Sub(f)
                                f.txtReparto.SelectedValue = reparto
                                f.ListView2.Items(detail).Selected = True
                                f.txtDal.Value = dal
                                f.txtAl.Value = al
                                shown = String.Join("|", Ui.Rows(f.ListView2).Select(Function(r) r(1))) & "|" & f.txtTipo.Text
                                ' Saving from the dialog brings up the message box that the queued
                                ' OK answers.
                                Ui.Click(f.PictureBox6)
                            End Sub), Ui.Press("OK"))
        Ui.Click(main.PictureBox6)
        Return shown
    End Function

    Public Sub InsertNumbersThePeriodAndListsIt()
        ' Removes the TR-numbered periods, so the first insert is numbered TR1000.
        Ui.Sql("DELETE FROM Trascinamenti WHERE ID LIKE 'TR%'")
        Ui.AddPerson("F1")
        Dim main = Ui.OpenMain("F1")
        Assert.Equal("Imbarco|Scorta|SC", Insert(main, 2, 1, #3/15/2010#, #3/10/2013#))
        Assert.Equal("TR1000", Ui.Sql("SELECT ID FROM Trascinamenti WHERE IDAna = 'F1'"))
        ' This TR1041 row belongs to another person, yet the next insert becomes TR1042, so the
        ' number follows the highest TR ID in the whole table.
        Ui.Sql("INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES ('TR1041', 'A002', 1, '20000101', '20000201', 'NU')")
        ' Only the end of the shown text is checked: the chosen detail's name and the type it
        ' sets.
        Assert.Equal("Missione umanitaria|UM", Insert(main, 1, 1, #1/1/2014#, #1/31/2014#).Substring(21))
        Assert.Equal("Record Inserito|Record Inserito", String.Join("|", Ui.Messages))
        Dim rows = Ui.Rows(main.ListView1)
        ' Cells 0, 1, 3 and 4 hold ID, type, from and to. SC fills group 3, where 15 Mar 2010 to
        ' 10 Mar 2013 counts 2 11 24.
        Assert.Equal("TR1000|SC|03/15/2010 00:00:00|03/10/2013 00:00:00|2 11 24", String.Join("|", rows(0)(0), rows(0)(1), rows(0)(3), rows(0)(4), Ui.Triple(rows(0), 3)))
        Assert.Equal("TR1042|UM|0 0 31", String.Join("|", rows(1)(0), rows(1)(1), Ui.Triple(rows(1), 1)))
    End Sub

    Public Sub ModifyChangesTheSelectedPeriodOnly()
        Ui.AddPerson("F2", {1, "20000101", "20001231", "NU"}, {2, "20010101", "20011231", "CA"})
        Dim main = Ui.OpenMain("F2")
        Dim before = Ui.Rows(main.ListView1)
        ' Row 1 is the CA period, and its ID is read back from the status label.
        Dim id = SelectPeriod(main, 1)
        Dim shown As String = Nothing
        Ui.WhenShown(Dialog(Sub(f)
                                shown = f.txtID.Text & "|" & f.txtReparto.Text & "|" & f.txtTipo.Text
                                f.txtDal.Value = #2/1/2001#
                                f.txtAl.Value = #3/31/2002#
                                Ui.Click(f.PictureBox5)
                            End Sub), Ui.Press("OK"))
        Ui.Click(main.PictureBox5)
        Assert.Equal(id & "|Nave Vespucci    La Spezia|CA", shown)
        Assert.Equal("Record Modificato", Ui.Messages.Single())
        Dim rows = Ui.Rows(main.ListView1)
        ' The other period's row must stay the same, cell for cell.
        Assert.Equal(String.Join("|", before(0)), String.Join("|", rows(0)))
        ' 1 Feb 2001 to 31 Mar 2002 gives a year to 1 Feb 2002, a month to 1 Mar, then 31 days
        ' counting both ends, in group 2 (CA).
        Assert.Equal(id & "|02/01/2001 00:00:00|03/31/2002 00:00:00|1 1 31", String.Join("|", rows(1)(0), rows(1)(3), rows(1)(4), Ui.Triple(rows(1), 2)))
    End Sub

    ''' <summary>
    ''' Adds an NU and a TA period, selects the NU one and deletes it from the dialog, answering the
    ''' confirmation with the given button.
    ''' </summary>
    Private Function Delete(ByVal idAna As String, ByVal answer As String) As List(Of String())
        Ui.AddPerson(idAna, {1, "20000101", "20001231", "NU"}, {3, "20010101", "20011231", "TA"})
        Dim main = Ui.OpenMain(idAna)
        Dim id = SelectPeriod(main, 0)
        Ui.WhenShown(Dialog(Sub(f)
                                Assert.Equal(id, f.txtID.Text)
                                Ui.Click(f.PictureBox4)
                            End Sub), Ui.Press(answer))
        ' Only Yes leads to the second box, so its OK is queued only then. A handler left unused
        ' would fail the test in the runner.
        If answer = "Yes" Then Ui.WhenShown(Ui.Press("OK"))
        Ui.Click(main.PictureBox4)
        ' The dialog is closed whichever answer is given.
        Assert.Equal(0, Application.OpenForms.OfType(Of FunzioniTrascinamenti)().Count())
        Assert.Equal("Vuoi eliminare questo record?", Ui.Messages(0))
        Return Ui.Rows(main.ListView1)
    End Function

    Public Sub DeleteOnYesRemovesTheSelectedPeriod()
        Dim rows = Delete("F3", "Yes")
        Assert.Equal("Record Eliminato", Ui.Messages(1))
        ' What remains is the TA period plus the totals row, whose type cell is empty.
        Assert.Equal("TA|", String.Join("|", rows.Select(Function(r) r(1))))
    End Sub

    Public Sub DeleteOnNoKeepsThePeriod()
        Dim rows = Delete("F4", "No")
        ' On No the confirmation is the only box shown.
        Assert.Equal(1, Ui.Messages.Count)
        Assert.Equal("NU|TA|", String.Join("|", rows.Select(Function(r) r(1))))
    End Sub
End Class
