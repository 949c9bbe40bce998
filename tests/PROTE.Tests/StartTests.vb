Imports System.IO

Public Class StartTests
    Public Sub StartOpensOperativaWithItsTabs()
        ' Runs the program's own startup, which shows Operativa as its main window.
        Dim app As New Global.PROTE.My.MyApplication
        Dim seen As String = Nothing
        Dim persons = 0
        ' Run blocks until the main window closes. A timer therefore polls for the window, records
        ' its title, tab texts and person count, then closes it, which ends Run.
        Dim check As New Timer With {.Interval = 100}
        AddHandler check.Tick, Sub()
                                   Dim main = Application.OpenForms.OfType(Of Operativa)().FirstOrDefault()
                                   If main Is Nothing OrElse Not main.Visible Then Return
                                   check.Stop()
                                   seen = main.Text & "|" & main.TabPage1.Text & "|" & main.TabPage2.Text
                                   persons = main.ComboBox1.Items.Count
                                   main.Close()
                               End Sub
        check.Start()
        app.Run(New String() {})
        Assert.Equal("Operativa|Operativa|Allegato 12", seen)
        ' This is only a lower bound, since persons added by earlier tests are listed too.
        Assert.IsTrue(persons >= 3, "the combo lists the persons")
    End Sub

    Public Sub MissingSettingsFileShowsTheMessage()
        Dim settings = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "myConnectionString.txt")
        ' The settings file is moved aside here, and Finally puts it back even when an assertion
        ' throws, since the other tests read it as well.
        File.Move(settings, settings & ".bak")
        Try
            ' The missing file shows one message box as the window loads, answered here with OK.
            Ui.WhenShown(Ui.Press("OK"))
            Dim main As New Operativa
            main.Show()
            Application.DoEvents()
            Assert.Equal(1, Ui.Messages.Count)
            Assert.IsTrue(Ui.Messages(0).EndsWith("myConnectionString.txt Stringa di connessione mancante."), Ui.Messages(0))
            ' Without a connection string, the person combo stays empty.
            Assert.Equal(0, main.ComboBox1.Items.Count)
        Finally
            File.Move(settings & ".bak", settings)
        End Try
    End Sub
End Class
