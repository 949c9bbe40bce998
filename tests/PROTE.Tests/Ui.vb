Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

''' <summary>
''' What the tests do as a user does: click, answer the windows that open modally, and read the
''' stand-in database behind the program.
''' </summary>
Module Ui
    Private ReadOnly Pending As New Queue(Of Action(Of Form))
    Private ReadOnly Handled As New HashSet(Of Form)
    Private ReadOnly Unexpected As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Public ReadOnly Messages As New List(Of String)

    Sub Start()
        Ticker.Start()
    End Sub

    ''' <summary>Raises a control's Click event, as a mouse click does.</summary>
    Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Queues one handler for each of the next modal windows, in the order they open.</summary>
    Sub WhenShown(ByVal ParamArray handlers As Action(Of Form)())
        For Each handler In handlers
            Pending.Enqueue(handler)
        Next
    End Sub

    ''' <summary>A handler that notes a message box's text and presses one of its buttons.</summary>
    Function Press(ByVal button As String) As Action(Of Form)
        Return Sub(box)
                   Messages.Add(MessageText(box))
                   AllControls(box).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
               End Sub
    End Function

    ''' <summary>The text of a Mono message box; Nothing for another window.</summary>
    Private Function MessageText(ByVal window As Form) As String
        Return CStr(window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(window))
    End Function

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not Handled.Contains(f))
        If top Is Nothing Then Return
        Handled.Add(top)
        If Pending.Count > 0 Then
            ' Run outside Tick, so that the timer goes on ticking for the windows that the handler opens.
            Dim handler = Pending.Dequeue()
            top.BeginInvoke(New MethodInvoker(Sub() handler(top)))
        Else
            Unexpected.Add(top.Text & ": " & MessageText(top))
            top.Close()
        End If
    End Sub

    Sub CheckNoUnexpectedWindow()
        If Unexpected.Count > 0 Then Throw New Exception("Unexpected window: " & String.Join(" | ", Unexpected))
        If Pending.Count > 0 Then Throw New Exception(Pending.Count & " expected window(s) never opened")
    End Sub

    Sub Reset()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Pending.Clear()
        Handled.Clear()
        Unexpected.Clear()
        Messages.Clear()
    End Sub

    Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Opens the main window and picks a person in its combo.</summary>
    Function OpenMain(ByVal idAna As String) As Operativa
        Dim main As New Operativa
        main.Show()
        main.ComboBox1.SelectedValue = idAna
        Return main
    End Function

    ''' <summary>The cells of each row of a list view.</summary>
    Function Rows(ByVal list As ListView) As List(Of String())
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()).ToList()
    End Function

    ''' <summary>The years, months and days of a row in the A/M/G triple of group 0 (NU) to 8 (MU).</summary>
    Function Triple(ByVal row As String(), ByVal group As Integer) As String
        Return String.Join(" ", row.Skip(5 + group * 3).Take(3))
    End Function

    ''' <summary>Runs SQL on the stand-in that the program uses, with @p0, @p1... as parameters.</summary>
    Function Sql(ByVal text As String, ByVal ParamArray values As Object()) As Object
        Dim settings = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "myConnectionString.txt")
        Using connection As New SqlConnection(File.ReadAllLines(settings)(0)), command As New SqlCommand(text, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Adds a person with the given periods (department, from and to as yyyyMMdd, type), each given an ID.</summary>
    Sub AddPerson(ByVal idAna As String, ByVal ParamArray periods As Object()())
        Sql("INSERT INTO Anagrafica (ID, Cognome, Nome, CodiceFiscale, Grado, Categoria, Posizione, Omogenizzazione) VALUES (@p0, @p1, 'Test', @p2, 'Tenente', 'Ufficiali', 'In servizio', 'No')", idAna, "Prova" & idAna, "CF" & idAna)
        For Each p In periods
            Sql("INSERT INTO Trascinamenti (ID, IDAna, Reparto, Dal, Al, TipoOp) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "X" & Guid.NewGuid().ToString("N").Substring(0, 8), idAna, p(0), p(1), p(2), p(3))
        Next
    End Sub
End Module
