' Shows one person chosen in ComboBox1: their period records with computed durations, their
' operational assignments and a few profile fields bound to text boxes, and it opens the report
' and editing dialogs. Amministrato fills the combo on load. Each selection change then runs
' ListView_Select, PopolaDataset, FillDataSetAndView and BindFields in that order. Each of these
' reads the connection string again from the first line of a text file beside the executable and
' opens its own connection. The selected period's ID reaches the editing dialogs through a status
' label, and ListView1 is reloaded after each dialog closes.
Imports System.Data.SqlClient
Imports System.IO

Public Class Operativa
    ''' <summary>
    ''' The field has no As clause, so it is typed Object. Only the first line of the file is read,
    ''' and it is read again on every data call, so an edit to the file takes effect on the next
    ''' selection.
    ''' </summary>
    Private FILE_NAME = Path.GetDirectoryName(Application.ExecutablePath) + "\myConnectionString.txt"
    ''' <summary>
    ''' Set by ListView1_ItemSelectionChanged and copied into the status labels by the next
    ''' ListView_Select.
    ''' </summary>
    Public idTrascinamento As String
    Public TipoOp As String
    Public idRep As String
    ''' <summary>
    ''' PopolaDataset replaces Ds, Da and Cmd on each call.
    ''' </summary>
    Dim Ds As DataSet
    Dim Da As SqlDataAdapter
    Dim Cmd As SqlCommand

    'PER ANAGRAFICA PIU NAVIGAZIONE TRAMITE COMBOBOX 
    Dim objDataSet As DataSet
    ''' <summary>
    ''' Rebuilt for each selected person by FillDataSetAndView, and used as the source of the
    ''' BindFields bindings.
    ''' </summary>
    Dim objDataView As DataView
    Dim objCurrencyManager As CurrencyManager
    Private Sub Operativa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the combo is filled here; the lists and bound fields are filled when its selection
        ' changes.
        Amministrato()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ListView_Select()
        PopolaDataset()
        ' FillDataSetAndView must run before BindFields because it creates the objDataView that
        ' the bindings attach to. On the first selection that view is still Nothing.
        FillDataSetAndView()
        BindFields()
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the Trascinamenti rows of the selected person. The columns are
    ''' cleared first and added back after the rows. Each row's duration goes into the
    ''' years/months/days group chosen by its TipoOp, and the running sums are appended as a final
    ''' totals row.
    ''' </summary>
    Private Sub ListView_Select()

        Dim SelectString As String
        Dim DB_CONN_STRING As String

        Dim objListViewItem As ListViewItem
        Dim ObjDR As SqlDataReader
        Dim LItem As ListViewItem
        Dim objImageListSmall As ImageList
        Dim objImageListLarge As ImageList

        If Not File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader = File.OpenText(FILE_NAME)
            DB_CONN_STRING = objReader.ReadLine()
            ToolStripStatusLabel2.Text = DB_CONN_STRING
            objReader.Close()
            Dim myConn As New SqlConnection(DB_CONN_STRING)
            ToolStripStatusLabel1.Text = idTrascinamento
            ToolStripStatusLabel3.Text = TipoOp
            ' Reparto and Città are joined with four spaces into one display column. Rows come in
            ' order of their start date.
            SelectString = "SELECT  Trascinamenti.ID, Trascinamenti.TipoOp, Reparti.Reparto + '    ' + Reparti.Città AS Reparto, " & "Trascinamenti.Dal, Trascinamenti.Al " & " FROM Reparti INNER JOIN " & "Trascinamenti ON Reparti.ID = Trascinamenti.Reparto WHERE IDAna = @IDAna  order by Dal"

            ListView1.Items.Clear()

            Dim SelectCmd As New SqlCommand(SelectString, myConn)
            ' Falls back to an empty string when nothing is selected, so the parameter always has
            ' a value.
            SelectCmd.Parameters.Add("@IDAna", SqlDbType.VarChar).Value = If(ComboBox1.SelectedValue, "")

            ListView1.View = System.Windows.Forms.View.Details
            ListView1.LabelEdit = True
            ListView1.AllowColumnReorder = True
            ListView1.CheckBoxes = False
            ListView1.FullRowSelect = True
            ListView1.GridLines = True
            ListView1.Sorting = System.Windows.Forms.SortOrder.None


            Try

                '// Add column headers
                ListView1.Columns.Clear()


                myConn.Open()

                ObjDR = SelectCmd.ExecuteReader
                Dim TotCol As Integer
                Dim ColTemp As Integer
                ' Holds running totals for the whole list. Index i counts positions after the five
                ' fixed columns, so 0 to 2 is the first years/months/days group and 24 to 26 is
                ' the last.
                Dim GiTot(30) As Long
                Dim AA As Long

                '// Loop through and add items to ListView
                Do While ObjDR.Read()
                    Dim i As Integer
                    ' Reset for each row. After the Select Case it equals the offset of that row's
                    ' group, which both the subitems and GiTot use.
                    i = 0
                    objListViewItem = New ListViewItem(ObjDR.Item(0).ToString, 0)
                    objListViewItem.SubItems.Add(ObjDR.Item(1).ToString)
                    objListViewItem.SubItems.Add(ObjDR.Item(2).ToString)
                    objListViewItem.SubItems.Add(ObjDR.Item(3).ToString)
                    objListViewItem.SubItems.Add(ObjDR.Item(4).ToString)
                    Dim DD1 As Date
                    Dim DD2 As Date
                    Dim ColonneMese As Long
                    Dim GiornoAl As Integer
                    Dim GiornoDal As Integer

                    DD1 = DateTime.Parse(ObjDR.Item(3).ToString)
                    DD2 = DateTime.Parse(ObjDR.Item(4).ToString)

                    ' Each type pads the row with three blank cells per preceding group, in the
                    ' order NU, UM, CA, SC, TA, PA, AN1, AN2, MU. This gives offsets 0, 3, 6 and
                    ' so on up to 24. An unlisted type adds no padding and lands in the NU group.
                    Select Case ObjDR.Item("TipoOp").ToString

                        Case "NU"

                        Case "UM"

                            For ColTemp = 0 To 2
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next

                        Case "CA"

                            For ColTemp = 0 To 5
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next
                        Case "SC"

                            For ColTemp = 0 To 8
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next
                        Case "TA"

                            For ColTemp = 0 To 11
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next

                        Case "PA"

                            For ColTemp = 0 To 14
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next
                        Case "AN1"

                            For ColTemp = 0 To 17
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next
                        Case "AN2"

                            For ColTemp = 0 To 20
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next
                        Case "MU"

                            For ColTemp = 0 To 23
                                objListViewItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                                i = i + 1
                            Next

                    End Select

                    ' DateDiff with "yyyy" counts calendar-year boundaries, not full years. The
                    ' check below takes one off when the anniversary in DD2's year is not reached.
                    ' Example: from day 10 of month 5 to day 1 of month 3 three years later gives
                    ' 3, then 2.
                    AA = DateDiff("yyyy", DD1, DD2)


                    'verifica se sono passati gi ultimi giorni dell'anno corrente

                    If DD2 < DateSerial(DD2.Year, DD1.Month, DD1.Day) Then
                        AA = AA - 1
                    End If
                    objListViewItem.SubItems.Add(AA.ToString)
                    GiTot(i) = GiTot(i) + AA
                    i = i + 1

                    ' This counts month boundaries and removes the whole years already counted. It
                    ' takes one more off when the end day is earlier than the start day. In the
                    ' same example: 34 boundaries minus 24 is 10, and day 10 is greater than day
                    ' 1, so the result is 9.
                    ColonneMese = DateDiff("m", DD1, DD2)
                    ColonneMese = ColonneMese - AA * 12
                    If DatePart("d", DD1) > DatePart("d", DD2) Then
                        ColonneMese = ColonneMese - 1
                    End If
                    objListViewItem.SubItems.Add(ColonneMese.ToString)
                    GiTot(i) = GiTot(i) + ColonneMese
                    ' Sums months and carries twelve of them into the years total of the same
                    ' group at i - 1.
                    If GiTot(i) > 11 Then
                        GiTot(i) = GiTot(i) - 12
                        GiTot(i - 1) = GiTot(i - 1) + 1
                    End If
                    i = i + 1
                    GiornoDal = DatePart("d", DD1)
                    GiornoAl = DatePart("d", DD2)

                    Dim inter As Long
                    ' Days are counted inclusively. Day 3 to day 10 gives 8.
                    If GiornoAl >= GiornoDal Then
                        inter = GiornoAl - GiornoDal + 1
                        objListViewItem.SubItems.Add(inter.ToString)
                    Else
                        Dim D1 As Date

                        ' When the end day is before the start day, the days are measured against
                        ' the month that ends at DD2. Example: start day 10, end day 1, with a
                        ' 28-day span before DD2, gives 28 - 9 + 1 = 20.
                        D1 = DateAdd("m", -1, DD2)
                        inter = DateDiff("d", D1, DD2) - (GiornoDal - GiornoAl) + 1
                        objListViewItem.SubItems.Add(inter.ToString)
                    End If

                    GiTot(i) = GiTot(i) + inter
                    ' Day totals carry at 30 per month, whatever the real month lengths are. A
                    ' month carried in can push months past 11, which then carries a year into i -
                    ' 2. Example: 25 + 10 days become 5 days plus one month.
                    If GiTot(i) > 29 Then
                        GiTot(i) = GiTot(i) - 30
                        GiTot(i - 1) = GiTot(i - 1) + 1
                        If GiTot(i - 1) > 11 Then
                            GiTot(i - 1) = GiTot(i - 1) - 12
                            GiTot(i - 2) = GiTot(i - 2) + 1
                        End If
                    End If

                    i = i + 1
                    ListView1.Items.Add(objListViewItem)
                Loop

                ' The totals row has empty text and four blank cells under ID, TipoOp, REPARTO,
                ' DAL and AL. The GiTot values follow, so each sum lines up under its group.
                LItem = New ListViewItem
                For TotCol = 0 To 3
                    LItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                Next

                For Each MyItem In GiTot
                    ' Negative totals get a blank cell; totals of zero show "0".
                    If MyItem >= 0 Then
                        LItem.SubItems.Add(MyItem.ToString)
                    Else
                        LItem.SubItems.Add(New ListViewItem.ListViewSubItem)
                    End If

                Next

                ListView1.Items.Add(LItem)

                ' ID and TipoOp are only 5 pixels wide, so they are nearly hidden. They still hold
                ' the values that ListView1_ItemSelectionChanged reads from subitems 0 and 1.
                ListView1.Columns.Add("ID", 5, HorizontalAlignment.Center)
                ListView1.Columns.Add("TipoOp", 5, HorizontalAlignment.Center)
                ListView1.Columns.Add("REPARTO", 250, HorizontalAlignment.Left)
                ListView1.Columns.Add("DAL", 80, HorizontalAlignment.Left)
                ListView1.Columns.Add("AL", 80, HorizontalAlignment.Left)
                ' Nine A/M/G groups follow, one per TipoOp in the Select Case order, matching the
                ' offsets used for the padding and GiTot.
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("A", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("M", 30, HorizontalAlignment.Center)
                ListView1.Columns.Add("G", 30, HorizontalAlignment.Center)

                ' The image lists of the previous load are released before new ones replace them.
                If ListView1.SmallImageList IsNot Nothing Then ListView1.SmallImageList.Dispose()
                If ListView1.LargeImageList IsNot Nothing Then ListView1.LargeImageList.Dispose()
                objImageListSmall = New ImageList
                objImageListLarge = New ImageList

                ' Every row was created with image index 0, which refers to this icon. The large
                ' list stays empty.
                objImageListSmall.Images.Add(Image.FromFile(Path.Combine(Application.StartupPath, "Ico", "ok.ico")))
                ListView1.LargeImageList = objImageListLarge
                ListView1.SmallImageList = objImageListSmall

            Catch myerror As SqlException
                MsgBox("Error: " & myerror.ToString)
            Finally
                myConn.Close()

            End Try

        End If
    End Sub

    ''' <summary>
    ''' The selected period's ID and type only reach the dialogs through ToolStripStatusLabel1 and
    ''' 3, which ListView_Select writes. StatusStrip1 is not visible, so these labels act purely as
    ''' storage. Selecting the totals row stores its empty text as the ID. A row being deselected
    ''' changes nothing, so the row selected next is the one kept.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        If Not e.IsSelected Then Exit Sub
        ' Subitems 0 and 1 are the ID and TipoOp columns, whatever order the user drags the
        ' columns into.
        idTrascinamento = ListView1.Items(e.ItemIndex).SubItems(0).Text
        TipoOp = ListView1.Items(e.ItemIndex).SubItems(1).Text

        ' The list is rebuilt once the selection has finished: Mono's ListView fails when the
        ' selected item is cleared away inside this event.
        BeginInvoke(New MethodInvoker(AddressOf ListView_Select))
    End Sub

    ''' <summary>
    ''' Loads every person as an ID plus a "surname name - tax code" text into ComboBox1.
    ''' DisplayMember and ValueMember are set before DataSource, so SelectedValue yields the ID as
    ''' soon as binding selects the first row. That selection raises SelectedIndexChanged and fills
    ''' the rest of the form. With no rows, the DataSource is never set.
    ''' </summary>
    Private Sub Amministrato()
        If Not File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else

            Dim objReader As StreamReader = File.OpenText(FILE_NAME)
            Dim DB_CONN_STRING As String

            DB_CONN_STRING = objReader.ReadLine()
            ToolStripStatusLabel2.Text = DB_CONN_STRING
            objReader.Close()
            Dim myConn As New SqlConnection(DB_CONN_STRING)
            Dim myCmd As New SqlCommand("SELECT ID, Cognome + '    ' + Nome + '  -  ' + CodiceFiscale As MiaColonna FROM Anagrafica", myConn)
            Dim myDataTable As New DataTable("Anagrafica")
            Dim myDataAdapter As New SqlDataAdapter(myCmd)
            ' Fill opens and closes the connection itself, so no explicit Open is needed here.
            myDataAdapter.Fill(myDataTable)

            ComboBox1.DisplayMember = "MiaColonna"
            ComboBox1.ValueMember = "ID"
            If Not (myDataTable Is Nothing) Then
                If (myDataTable.Rows.Count > 0) Then
                    ComboBox1.DataSource = myDataTable
                End If
            End If

            myDataAdapter.Dispose()
            myCmd.Dispose()
            myConn.Close()
            myConn.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Loads the person's operational assignments, joined to their type names and ordered by start
    ''' date, into ListView2. The same command first fills Ds through the adapter and is then
    ''' executed again as a reader to build the list rows.
    ''' </summary>
    Private Sub PopolaDataset()

        If Not File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader = File.OpenText(FILE_NAME)
            Dim DB_CONN_STRING As String
            Dim ObjDR As SqlDataReader
            Dim LItem As ListViewItem
            DB_CONN_STRING = objReader.ReadLine()
            ToolStripStatusLabel2.Text = DB_CONN_STRING
            objReader.Close()
            Dim myConn As New SqlConnection(DB_CONN_STRING)
            Cmd = New SqlCommand("SELECT Operativa.ID, Operativa.IDAna, Operativa.Dal, TipologiaOperative.Operativa" & " FROM Operativa INNER JOIN TipologiaOperative" & " ON Operativa.Operativa = TipologiaOperative.ID" & " WHERE (Operativa.IDAna = @IDAna)" & " ORDER BY Operativa.Dal", myConn)

            ' The @IDAna parameter helps filtering data.
            Cmd.Parameters.Add(New SqlParameter With {.ParameterName = "@IDAna", .SqlDbType = SqlDbType.VarChar, .Value = ComboBox1.SelectedValue})
            ' Create a data adapter.
            Da = New SqlDataAdapter(Cmd)

            ' Populate a new data set.
            Ds = New DataSet
            ' The table is named "Tabella1" inside Ds.
            Da.Fill(Ds, "Tabella1")


            ListView2.Items.Clear()
            ListView2.Columns.Clear()


            ListView2.View = System.Windows.Forms.View.Details
            ListView2.LabelEdit = True
            ListView2.AllowColumnReorder = True
            ListView2.CheckBoxes = True
            ListView2.FullRowSelect = True
            ListView2.GridLines = True
            ListView2.Sorting = System.Windows.Forms.SortOrder.None


            Try

                myConn.Open()
                ObjDR = Cmd.ExecuteReader
                Do While ObjDR.Read()
                    LItem = New ListViewItem(ObjDR.Item(0).ToString, 0)
                    LItem.SubItems.Add(ObjDR.Item(1).ToString)
                    LItem.SubItems.Add(ObjDR.Item(2).ToString)
                    LItem.SubItems.Add(ObjDR.Item(3).ToString)
                    ' Each item carries the four query columns as ID, person ID, start date and
                    ' type name, matching the four headers added after the loop.
                    ListView2.Items.AddRange(New ListViewItem() {LItem})

                Loop

                ListView2.Columns.Add("ID", 100, HorizontalAlignment.Left)
                ListView2.Columns.Add("ID AMM", 100, HorizontalAlignment.Left)
                ListView2.Columns.Add("Dal", 100, HorizontalAlignment.Left)
                ListView2.Columns.Add("OPERATIVA", 150, HorizontalAlignment.Left)

            Catch myerror As SqlException
                MsgBox("Error: " & myerror.ToString)
            Finally
                myConn.Close()

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected person's Grado, Categoria, Posizione and Omogenizzazione into a fresh
    ''' DataSet. It wraps the table in a DataView and takes the form's CurrencyManager for that
    ''' view.
    ''' </summary>
    Private Sub FillDataSetAndView()

        ' Fill the data set, create the data view and its currency manager.
        If Not File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader = File.OpenText(FILE_NAME)
            Dim DB_CONN_STRING As String

            DB_CONN_STRING = objReader.ReadLine()
            ToolStripStatusLabel2.Text = DB_CONN_STRING
            objReader.Close()
            Dim myConnection As New SqlConnection(DB_CONN_STRING)
            Dim AnagraficaDataAdapter As New SqlDataAdapter(" SELECT ID, Grado, Categoria,Posizione, Omogenizzazione " & " FROM Anagrafica WHERE ID = @ID", myConnection)
            AnagraficaDataAdapter.SelectCommand.Parameters.Add("@ID", SqlDbType.VarChar).Value = If(ComboBox1.SelectedValue, "")
            objDataSet = New DataSet
            AnagraficaDataAdapter.Fill(objDataSet, "Anagrafica")

            objDataView = New DataView(objDataSet.Tables("Anagrafica"))

            ' The CurrencyManager comes from the form's BindingContext for this view, which is the
            ' same context BindFields attaches to. It therefore tracks the row those text boxes
            ' display.
            Me.objCurrencyManager = CType(Me.BindingContext.Item(Me.objDataView), CurrencyManager)

        End If
    End Sub

    ''' <summary>
    ''' The clearing is needed because the method runs on every selection change, and WinForms
    ''' rejects a second binding to the same Text property. Each call rebinds the four text boxes to
    ''' the newest objDataView.
    ''' </summary>
    Private Sub BindFields()
        ' Remove the previous bindings.
        Me.txtGrado.DataBindings.Clear()
        Me.txtCategoria.DataBindings.Clear()
        Me.txtPosizione.DataBindings.Clear()
        Me.txtOmogenizzazione.DataBindings.Clear()
        ' Bind the text fields to the data set.
        Me.txtGrado.DataBindings.Add("Text", objDataView, "Grado")
        Me.txtCategoria.DataBindings.Add("Text", objDataView, "Categoria")
        Me.txtPosizione.DataBindings.Add("Text", objDataView, "Posizione")
        Me.txtOmogenizzazione.DataBindings.Add("Text", objDataView, "Omogenizzazione")


    End Sub

    ''' <summary>
    ''' Position is zero-based, so the first of one row reads "1 di 1".
    ''' </summary>
    Private Sub ShowPosition()
        ' Show the user where he or she is, within the data set.
        Me.txtPosizione.Text = (CStr(Me.objCurrencyManager.Position + 1) _
        & " di " & CStr(Me.objCurrencyManager.Count))


    End Sub

    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the report without blocking this form. It passes the "Operativa" selector and the
    ''' current person's ID.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim FormReportTrascinamento As New Report
        FormReportTrascinamento.ParametroReport = "Operativa"
        FormReportTrascinamento.ParametroIDAna = ComboBox1.SelectedValue
        FormReportTrascinamento.Show()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the editing dialog in mode 1 with only the person's ID and no period ID. ShowDialog
    ''' blocks, so the reload afterwards sees whatever the dialog changed.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        Dim Funzioni As New FunzioniTrascinamenti
        Funzioni.txtIDAna.Text = ComboBox1.SelectedValue
        Funzioni.ParametroSelezione = 1
        Funzioni.ShowDialog()
        ListView_Select()
    End Sub

    ''' <summary>
    ''' Mode 2 also passes the period ID kept in ToolStripStatusLabel1 and this form as Tag. When
    ''' the totals row was last selected, that ID is empty.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Dim Funzioni As New FunzioniTrascinamenti
        Funzioni.ParametroSelezione = 2
        Funzioni.txtIDAna.Text = ComboBox1.SelectedValue
        Funzioni.ParametroIDTrascinamento = ToolStripStatusLabel1.Text
        Funzioni.Tag = Me
        Funzioni.ShowDialog()
        ListView_Select()
    End Sub

    ''' <summary>
    ''' Same as mode 2 but with ParametroSelezione 3. ListView1 is reloaded once the dialog closes.
    ''' </summary>
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        Dim Funzioni As New FunzioniTrascinamenti
        Funzioni.ParametroSelezione = 3
        Funzioni.txtIDAna.Text = ComboBox1.SelectedValue
        Funzioni.ParametroIDTrascinamento = ToolStripStatusLabel1.Text
        Funzioni.Tag = Me
        Funzioni.ShowDialog()
        ListView_Select()
    End Sub

End Class
