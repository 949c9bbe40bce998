' A Windows form that adds, changes or deletes one row of the Trascinamenti table in SQL Server.
' The selection parameter, set before the form is shown, picks the mode: 1 shows only the insert
' button, 2 only the update button, and 3 only the delete button. Each database routine reads the
' connection string again from the first line of a text file next to the executable, and each
' opens its own connection. On load the form fills a DataSet and DataView, binds its fields to
' that view in modes 2 and 3, and fills the department combo box, whose selection fills the detail
' list. Each button runs its SQL command, reloads the data, puts the position back, reports the
' result and closes the form.
Imports System.Data.SqlClient
Imports System.IO

Public Class FunzioniTrascinamenti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the Select Case blocks in Load and FillDataSetAndView read this. They compare it with
    ''' the numbers 1, 2 and 3, so a value that matches none of them loads no data and changes no
    ''' button's visibility.
    ''' </summary>
    Dim m_ParametroSelezione As String
    ''' <summary>
    ''' This must be set before the form's Load event runs, because Load decides the mode from it
    ''' and never reads it again.
    ''' </summary>
    Public WriteOnly Property ParametroSelezione() As String
        Set(ByVal Value As String)
            m_ParametroSelezione = Value
        End Set
    End Property

    ''' <summary>
    ''' This is used only when ParametroSelezione is 2 or 3, to load the single Trascinamenti row with
    ''' this ID.
    ''' </summary>
    Dim m_ParametroIDTrascinamento As String
    ''' <summary>
    ''' This must be set before Load, like the selection parameter. If it is left Nothing,
    ''' FillDataSetAndView sends an empty string as the ID.
    ''' </summary>
    Public WriteOnly Property ParametroIDTrascinamento() As String
        Set(ByVal Value As String)
            m_ParametroIDTrascinamento = Value
        End Set
    End Property

    ''' <summary>
    ''' The path is built once, when the form is created. Only the file's first line is used as the
    ''' connection string, and any other lines are ignored.
    ''' </summary>
    Dim FILE_NAME = Path.GetDirectoryName(Application.ExecutablePath) & "\myConnectionString.txt"
    ''' <summary>
    ''' objDataSet, objDataView and objCurrencyManager are replaced together by each
    ''' FillDataSetAndView call. The buttons and ShowPosition read the current row and position from
    ''' them.
    ''' </summary>
    Dim objDataSet As DataSet
    Dim objDataView As DataView
    Dim objCurrencyManager As CurrencyManager


    ''' <summary>
    ''' SqlDataAdapter.Fill opens and closes the connection itself when it finds it closed, so this
    ''' method never opens or closes it. If the file is missing, the three shared fields keep
    ''' whatever they held before.
    ''' </summary>
    Private Sub FillDataSetAndView()
        If Not System.IO.File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader
            objReader = File.OpenText(FILE_NAME)
            Dim Stringaconnessione As String
            Stringaconnessione = objReader.ReadLine()
            ToolStripStatusLabel2.Text = Stringaconnessione
            objReader.Close()
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(Stringaconnessione)
            ' Mode 1 loads the whole Trascinamenti table, and modes 2 and 3 load only the
            ' requested row. Each call replaces objDataSet, objDataView and objCurrencyManager.
            Select Case m_ParametroSelezione
                Case 1
                    Dim objDataAdapter1 As SqlDataAdapter
                    objDataAdapter1 = New SqlDataAdapter(" SELECT ID, IDAna, Reparto, Dal, Al, TipoOp " & _
                    " FROM Trascinamenti ", objConnection)
                    objDataSet = New DataSet()
                    objDataAdapter1.Fill(objDataSet, "Trascinamenti")
                    objDataView = New DataView(objDataSet.Tables("Trascinamenti"))
                    ' BindingContext gives one CurrencyManager per data source object. Because a
                    ' new DataView is created on every call, this is a new manager starting at the
                    ' first row, and bindings made to an earlier view no longer follow it.
                    objCurrencyManager = CType(Me.BindingContext(objDataView), CurrencyManager)
                Case 2
                    Dim objDataAdapter2 As SqlDataAdapter
                    objDataAdapter2 = New SqlDataAdapter(" SELECT ID, IDAna, Reparto, Dal, Al, TipoOp " & _
                    " FROM Trascinamenti WHERE ID = @ID", objConnection)
                    ' The ID is sent as a parameter rather than joined into the SQL text. If()
                    ' replaces Nothing with an empty string so the parameter always carries a
                    ' value.
                    objDataAdapter2.SelectCommand.Parameters.AddWithValue("@ID", If(m_ParametroIDTrascinamento, ""))
                    objDataSet = New DataSet()
                    objDataAdapter2.Fill(objDataSet, "Trascinamenti")
                    objDataView = New DataView(objDataSet.Tables("Trascinamenti"))
                    objCurrencyManager = CType(Me.BindingContext(objDataView), CurrencyManager)
                Case 3
                    Dim objDataAdapter3 As SqlDataAdapter
                    objDataAdapter3 = New SqlDataAdapter(" SELECT ID, IDAna, Reparto, Dal, Al, TipoOp " & _
                             " FROM Trascinamenti WHERE ID = @ID", objConnection)
                    objDataAdapter3.SelectCommand.Parameters.AddWithValue("@ID", If(m_ParametroIDTrascinamento, ""))
                    objDataSet = New DataSet()
                    objDataAdapter3.Fill(objDataSet, "Trascinamenti")
                    objDataView = New DataView(objDataSet.Tables("Trascinamenti"))
                    objCurrencyManager = CType(Me.BindingContext(objDataView), CurrencyManager)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Position is zero-based, hence the +1. With three rows and the first one current, this shows
    ''' "1 of 3". An empty view has Position -1 and shows "0 of 0".
    ''' </summary>
    Private Sub ShowPosition()
        txtPosizione.Text = (objCurrencyManager.Position + 1) & " of " & objCurrencyManager.Count
    End Sub

    ''' <summary>
    ''' Only one of the three action buttons is made visible, so a form opened in one mode cannot
    ''' run another mode's command. In modes 2 and 3 the order matters: the view must exist before
    ''' BindFields, and BindFields must fill txtIDReparto before RepartiMod reads it.
    ''' </summary>
    Private Sub FunzioniTrascinamenti_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case m_ParametroSelezione
            Case 1
                PictureBox6.Visible = True
                PictureBox5.Visible = False
                PictureBox4.Visible = False
                If Not System.IO.File.Exists(FILE_NAME) Then
                    MsgBox(FILE_NAME & " does not exist.")
                Else
                    Dim objReader As StreamReader
                    objReader = File.OpenText(FILE_NAME)
                    Dim Stringaconnessione As String
                    Stringaconnessione = objReader.ReadLine()
                    ToolStripStatusLabel2.Text = Stringaconnessione
                    objReader.Close()
                    FillDataSetAndView()
                    ' In insert mode the fields are not bound and the combo box offers every
                    ' department. Its selection handler copies the chosen ID into txtIDReparto and
                    ' refreshes the detail list.
                    Reparti()
                    ShowPosition()
                End If
            Case 2
                PictureBox6.Visible = False
                PictureBox5.Visible = True
                PictureBox4.Visible = False
                If Not System.IO.File.Exists(FILE_NAME) Then
                    MsgBox(FILE_NAME & " does not exist.")
                Else
                    Dim objReader As StreamReader
                    objReader = File.OpenText(FILE_NAME)
                    Dim Stringaconnessione As String
                    Stringaconnessione = objReader.ReadLine()
                    ToolStripStatusLabel2.Text = Stringaconnessione
                    objReader.Close()
                    FillDataSetAndView()
                    ' This binding puts the row's Reparto value into txtIDReparto, which
                    ' RepartiMod on the next line uses as its filter.
                    BindFields()
                    RepartiMod()
                    ShowPosition()
                End If
            Case 3
                PictureBox6.Visible = False
                PictureBox5.Visible = False
                PictureBox4.Visible = True
                If Not System.IO.File.Exists(FILE_NAME) Then
                    MsgBox(FILE_NAME & " does not exist.")
                Else
                    Dim objReader As StreamReader
                    objReader = File.OpenText(FILE_NAME)
                    Dim Stringaconnessione As String
                    Stringaconnessione = objReader.ReadLine()
                    ToolStripStatusLabel2.Text = Stringaconnessione
                    objReader.Close()
                    FillDataSetAndView()
                    BindFields()
                    RepartiMod()
                    ShowPosition()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' The old bindings are cleared first because adding a second binding to the same control
    ''' property throws, and because they still point at the previous DataView. Dal and Al are bound
    ''' through Value rather than Text. txtIDAna is not bound here.
    ''' </summary>
    Private Sub BindFields()
        txtID.DataBindings.Clear()
        txtDal.DataBindings.Clear()
        txtAl.DataBindings.Clear()
        txtTipo.DataBindings.Clear()
        txtIDReparto.DataBindings.Clear()

        txtID.DataBindings.Add("Text", objDataView, "ID")
        txtDal.DataBindings.Add("Value", objDataView, "Dal")
        txtAl.DataBindings.Add("Value", objDataView, "Al")
        txtTipo.DataBindings.Add("Text", objDataView, "TipoOp")
        txtIDReparto.DataBindings.Add("Text", objDataView, "Reparto")
    End Sub
    ''' <summary>
    ''' SelectedValue holds the department ID because ValueMember is "ID" in both Reparti and
    ''' RepartiMod. The detail list is then reloaded for that department.
    ''' </summary>
    Private Sub txtReparto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReparto.SelectedIndexChanged

        txtIDReparto.Text = txtReparto.SelectedValue
        ListViewDet_Select()
    End Sub

    ''' <summary>
    ''' Fills the combo box with every department, sorted by name. Each item shows Reparto and Città
    ''' joined by four spaces (for example "A    B") and carries the row's ID as its value.
    ''' </summary>
    Private Sub Reparti()
        If Not System.IO.File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader
            objReader = File.OpenText(FILE_NAME)
            Dim Stringaconnessione As String
            Stringaconnessione = objReader.ReadLine()
            ToolStripStatusLabel2.Text = Stringaconnessione
            objReader.Close()
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(Stringaconnessione)
            Dim objCommand As SqlCommand
            objCommand = New SqlCommand("SELECT ID, Reparto + '    ' + Città  As MiaColonna FROM Reparti Order By Reparto", objConnection)
            Dim objDataTable As DataTable
            objDataTable = New DataTable("Reparti")
            Dim objDataAdapter As SqlDataAdapter
            objDataAdapter = New SqlDataAdapter(objCommand)
            objDataAdapter.Fill(objDataTable)
            ' DisplayMember and ValueMember are set before DataSource. If the query returns no
            ' rows, DataSource is not assigned and the combo keeps its earlier contents.
            txtReparto.DisplayMember = "MiaColonna"
            txtReparto.ValueMember = "ID"
            If Not objDataTable Is Nothing Then
                If objDataTable.Rows.Count > 0 Then
                    txtReparto.DataSource = objDataTable
                End If
            End If
            objDataAdapter.Dispose()
            objCommand.Dispose()
            objConnection.Close()
            objConnection.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same as Reparti, but restricted to the department whose ID is in txtIDReparto, so in update
    ''' and delete mode the combo box offers only the row's current department. If txtIDReparto is
    ''' empty or matches no department, the combo box is left as it was.
    ''' </summary>
    Private Sub RepartiMod()
        If Not System.IO.File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader
            objReader = File.OpenText(FILE_NAME)
            Dim Stringaconnessione As String
            Stringaconnessione = objReader.ReadLine()
            ToolStripStatusLabel2.Text = Stringaconnessione
            objReader.Close()
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(Stringaconnessione)
            Dim objCommand As SqlCommand
            objCommand = New SqlCommand("SELECT ID, Reparto + '    ' + Città  As MiaColonna FROM Reparti" _
            & " WHERE ID = @ID Order By Reparto", objConnection)
            objCommand.Parameters.AddWithValue("@ID", txtIDReparto.Text)
            Dim objDataTable As DataTable
            objDataTable = New DataTable("Reparti")
            Dim objDataAdapter As SqlDataAdapter
            objDataAdapter = New SqlDataAdapter(objCommand)
            objDataAdapter.Fill(objDataTable)
            txtReparto.DisplayMember = "MiaColonna"
            txtReparto.ValueMember = "ID"
            If Not objDataTable Is Nothing Then
                If objDataTable.Rows.Count > 0 Then
                    txtReparto.DataSource = objDataTable
                End If
            End If
            objDataAdapter.Dispose()
            objCommand.Dispose()
            objConnection.Close()
            objConnection.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Lists the DettaglioReparti rows of the department selected in the combo box, ordered by Dal,
    ''' with one ListView row per record. Convert.ToString turns a missing selection into an empty
    ''' string, so the query still runs.
    ''' </summary>
    Private Sub ListViewDet_Select()
        If Not System.IO.File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader
            objReader = File.OpenText(FILE_NAME)
            Dim Stringaconnessione As String
            Stringaconnessione = objReader.ReadLine()
            ToolStripStatusLabel2.Text = Stringaconnessione
            objReader.Close()
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(Stringaconnessione)
            Dim strsql As String
            strsql = "SELECT  Dal, Operativa, TipoOp FROM DettaglioReparti " _
       & " WHERE IDRep = @IDRep order by Dal"
            ' The items are cleared before the query, so a failed query leaves the list empty
            ' rather than showing the previous department's rows.
            Me.ListView2.Items.Clear()

            ' Populate the ListView using SqlDataReader.
            Dim objCommand As SqlCommand
            objCommand = New SqlCommand(strsql, objConnection)
            objCommand.Parameters.AddWithValue("@IDRep", Convert.ToString(txtReparto.SelectedValue))

            Me.ListView2.View = View.Details
            Me.ListView2.LabelEdit = True
            Me.ListView2.AllowColumnReorder = True
            Me.ListView2.CheckBoxes = False
            Me.ListView2.FullRowSelect = True
            Me.ListView2.GridLines = True
            Me.ListView2.Sorting = System.Windows.Forms.SortOrder.None


            Try
                ' The columns are cleared and added again on every call, so repeated combo changes
                ' do not pile up duplicate columns.
                Me.ListView2.Columns.Clear()
                objConnection.Open()
                Dim oReader = objCommand.ExecuteReader

                Dim objListViewItem As ListViewItem

                While oReader.Read
                    ' The image index 0 refers to the first image of the small image list built
                    ' below, which is ok.ico.
                    objListViewItem = New ListViewItem(oReader.Item(0).ToString, 0)
                    objListViewItem.SubItems.Add(oReader.Item(1).ToString)
                    objListViewItem.SubItems.Add(oReader.Item(2).ToString)
                    Me.ListView2.Items.AddRange(New ListViewItem() {objListViewItem})
                End While
                Me.ListView2.Columns.Add("DAL", 100, HorizontalAlignment.Left)
                Me.ListView2.Columns.Add("OPERATIVA", 200, HorizontalAlignment.Left)
                ' A width of 0 hides the TIPO OP column. Its value is still kept as the third
                ' subitem, which ItemSelectionChanged reads.
                Me.ListView2.Columns.Add("TIPO OP", 0, HorizontalAlignment.Left)

                ' The image lists of the previous load are released before new ones replace them.
                If ListView2.SmallImageList IsNot Nothing Then ListView2.SmallImageList.Dispose()
                If ListView2.LargeImageList IsNot Nothing Then ListView2.LargeImageList.Dispose()
                Dim objImageListSmall As ImageList = New ImageList
                Dim objImageListLarge As ImageList = New ImageList
                ' Only the small list gets an image. Only SqlException is caught here, but the
                ' Finally block closes the connection on every path.
                objImageListSmall.Images.Add(Image.FromFile(Path.Combine(Application.StartupPath, "Ico", "ok.ico")))

                ' Associate the image lists with the list view control.
                ListView2.LargeImageList = objImageListLarge
                ListView2.SmallImageList = objImageListSmall
            Catch sqlEx As SqlException
                MsgBox("Error: " & sqlEx.ToString)
            Finally
                objConnection.Close()
            End Try
        End If
    End Sub

    Private Sub ListView2_ItemSelectionChanged(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) _
    Handles ListView2.ItemSelectionChanged

        ' ItemSelectionChanged fires when an item is deselected as well as when it is selected,
        ' and both cases copy that item's hidden TipoOp into txtTipo. In modes 2 and 3, txtTipo is
        ' bound to the row's TipoOp column.
        txtTipo.Text = ListView2.Items(e.ItemIndex).SubItems(2).Text

    End Sub

    ''' <summary>
    ''' Inserts a new Trascinamenti row from the form's fields. Its ID is built from the highest
    ''' existing ID that starts with "TR". The same connection is opened for the MAX query and left
    ''' open for the insert.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.Click

        If Not System.IO.File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader
            objReader = File.OpenText(FILE_NAME)
            Dim Stringaconnessione As String
            Stringaconnessione = objReader.ReadLine()
            ToolStripStatusLabel2.Text = Stringaconnessione
            objReader.Close()
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(Stringaconnessione)
            Dim objCommand As SqlCommand
            objCommand = New SqlCommand
            Dim intCurrRec As Integer
            intCurrRec = objCurrencyManager.Position
            Dim cmdMaxKey As SqlCommand
            Dim objHigherValue As Object
            Dim StringValue As String
            Dim MaxNumber As Integer
            Dim newNumber As String

            cmdMaxKey = New SqlCommand("SELECT MAX(ID) AS MaxID FROM  Trascinamenti WHERE ID LIKE 'TR%'", objConnection)
            objConnection.Open()
            objHigherValue = cmdMaxKey.ExecuteScalar()

            ' MAX over no matching rows returns DBNull, so the first ID ever generated is TR1000.
            If objHigherValue Is DBNull.Value Then
                MaxNumber = 1000
            Else
                StringValue = CType(objHigherValue, String)
                'Va a togliere i primi due caratteri "TR"
                MaxNumber = StringValue.Remove(0, 2)
                MaxNumber = MaxNumber + 1
            End If

            newNumber = "TR" & MaxNumber.ToString()

            Try
                objCommand.Connection = objConnection
                objCommand.CommandText = "INSERT INTO Trascinamenti (ID,IDAna, Reparto, Dal, Al, TipoOp) " & _
                "  VALUES (@ID, @IDAna, @Reparto, @Dal, @Al, @TipoOp)"
                objCommand.Parameters.AddWithValue("@ID", newNumber)
                objCommand.Parameters.AddWithValue("@IDAna", txtIDAna.Text)
                ' The department ID is taken from the combo box's SelectedValue. The update button
                ' takes it from txtIDReparto instead.
                objCommand.Parameters.AddWithValue("@Reparto", txtReparto.SelectedValue)
                ' Dal and Al are sent as the controls' text, so converting them to the column
                ' types is left to SQL Server.
                objCommand.Parameters.AddWithValue("@Dal", txtDal.Text)
                objCommand.Parameters.AddWithValue("@Al", txtAl.Text)
                objCommand.Parameters.AddWithValue("@TipoOp", txtTipo.Text)
                ' An SQL error on the insert is shown here and passed on to the outer Catch, so
                ' the steps below are skipped and the failure is reported.
                Try
                    objCommand.ExecuteNonQuery()
                Catch ex As SqlException
                    MessageBox.Show(ex.Message)
                    Throw
                End Try


                ' After the insert the data is reloaded, and the position saved before the insert
                ' is applied to the new manager.
                objConnection.Close()
                FillDataSetAndView()
                objCurrencyManager.Position = intCurrRec
                ShowPosition()
                MsgBox("Record Inserito")
            Catch Excep As Exception
                objConnection.Close()
                MsgBox("Inserimento record fallito")
            End Try
            ' The form closes after either the success message or the failure message.
            Close()
        End If
    End Sub


    ''' <summary>
    ''' Updates the row that is current in the bound view, using the values now in the form's
    ''' fields, then reloads and rebinds.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        If Not System.IO.File.Exists(FILE_NAME) Then
            MsgBox(FILE_NAME & " Stringa di connessione mancante.")
        Else
            Dim objReader As StreamReader
            objReader = File.OpenText(FILE_NAME)
            Dim Stringaconnessione As String
            Stringaconnessione = objReader.ReadLine()
            ToolStripStatusLabel2.Text = Stringaconnessione
            objReader.Close()
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(Stringaconnessione)

            Dim vCommand As SqlCommand
            vCommand = New SqlCommand
            Dim intCurrRec As Integer
            intCurrRec = objCurrencyManager.Position

            Dim strsql As String

            strsql = "UPDATE Trascinamenti SET  ID=@ID, IDAna=@IDAna, Reparto=@Reparto, Dal=@Dal, Al=@Al, TipoOp=@TipoOp " _
                & "WHERE ID=@ID"
            Try
                vCommand.Connection = objConnection
                vCommand.CommandText = strsql
                vCommand.CommandType = CommandType.Text
                vCommand.Parameters.AddWithValue("@IDAna", txtIDAna.Text)
                ' Reparto comes from txtIDReparto, which BindFields filled from the row and which
                ' the combo selection handler overwrites.
                vCommand.Parameters.AddWithValue("@Reparto", txtIDReparto.Text)
                vCommand.Parameters.AddWithValue("@Dal", txtDal.Text)
                vCommand.Parameters.AddWithValue("@Al", txtAl.Text)
                vCommand.Parameters.AddWithValue("@TipoOp", txtTipo.Text)

                ' Current is the DataRowView at the manager's position, and indexing it by "ID"
                ' reads that column late-bound. The row is therefore picked from the view, not
                ' from txtID. SqlClient matches parameters by name, so it does not matter that
                ' this one is added last.
                vCommand.Parameters.AddWithValue("@ID", Me.BindingContext(objDataView).Current("ID"))

                objConnection.Open()
                vCommand.ExecuteNonQuery()
                objConnection.Close()
                FillDataSetAndView()
                ' The view was replaced by the reload, so the bindings are rebuilt before the
                ' saved position is restored.
                BindFields()
                objCurrencyManager.Position = intCurrRec
                ShowPosition()
                MsgBox("Record Modificato")
            Catch Excep As Exception
                objConnection.Close()
                MsgBox("Modifica record fallita")
            End Try
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current row after a Yes/No confirmation, then reloads, rebinds and moves to the
    ''' row before the deleted one.
    ''' </summary>
    Private Sub PictureBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        If MessageBox.Show("Vuoi eliminare questo record?", "Elimina", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
            If Not System.IO.File.Exists(FILE_NAME) Then
                MsgBox(FILE_NAME & " Stringa di connessione mancante.")
                Exit Sub
            Else
                Dim objReader As StreamReader
                objReader = File.OpenText(FILE_NAME)
                Dim Stringaconnessione As String
                Stringaconnessione = objReader.ReadLine()
                ToolStripStatusLabel2.Text = Stringaconnessione
                objReader.Close()
                Dim objConnection As SqlConnection
                objConnection = New SqlConnection(Stringaconnessione)
                Dim objCommand As SqlCommand
                objCommand = New SqlCommand
                Dim intCurrRec As Integer
                ' The target position is one before the current row, with a floor of zero.
                ' Position 2 gives 1, and position 0 gives -1, which becomes 0.
                intCurrRec = Me.BindingContext(objDataView).Position - 1
                If intCurrRec < 0 Then
                    intCurrRec = 0
                End If
                Try
                    objCommand.Connection = objConnection
                    objCommand.CommandText = "DELETE FROM Trascinamenti WHERE ID = @ID;" & _
                    "DELETE FROM Trascinamenti WHERE ID = @ID"
                    ' The ID is read from the current DataRowView of the view, just as in the
                    ' update.
                    objCommand.Parameters.AddWithValue("@ID", Me.BindingContext(objDataView).Current("ID"))
                    objConnection.Open()
                    objCommand.ExecuteNonQuery()
                    objConnection.Close()
                    FillDataSetAndView()
                    BindFields()
                    Me.BindingContext(objDataView).Position = intCurrRec
                    ShowPosition()
                    MsgBox("Record Eliminato")
                Catch Excep As Exception
                    objConnection.Close()
                    MsgBox("Eliminazione record fallito")
                End Try
            End If
        End If
        ' Close is outside the confirmation branch, so a No answer also closes the form. The Exit
        ' Sub taken when the file is missing skips this line and leaves the form open.
        Close()
    End Sub


End Class
