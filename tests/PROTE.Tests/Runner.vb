Imports System.Reflection

''' <summary>
''' Runs every public method of the classes named *Tests, on one UI thread, and closes with the
''' line "N passed, N failed".
''' </summary>
Module Runner
    <STAThread>
    Sub Main(ByVal args As String())
        Dim passed = 0, failed = 0
        Ui.Start()
        ' Test classes run in name order.
        For Each type In GetType(Runner).Assembly.GetTypes().Where(Function(t) t.Name.EndsWith("Tests")).OrderBy(Function(t) t.Name)
            ' Only public instance methods declared on the class itself count, so inherited
            ' methods and private helpers never run as tests.
            For Each test In type.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                ' When arguments are given, only tests whose name contains one of them run.
                If args.Length > 0 AndAlso Not args.Any(Function(a) test.Name.Contains(a)) Then Continue For
                Dim name = type.Name & "." & test.Name
                Try
                    ' Each test gets a new instance of its class.
                    test.Invoke(Activator.CreateInstance(type), Nothing)
                    ' A test also fails if a window went unanswered or a queued handler was left
                    ' unused.
                    Ui.CheckNoUnexpectedWindow()
                    passed += 1
                    Console.WriteLine("PASS " & name)
                Catch ex As Exception
                    ' Invoke wraps what the test throws, so the inner exception is the one
                    ' reported.
                    Dim cause = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
                    failed += 1
                    Console.WriteLine("FAIL " & name & ": " & cause.ToString())
                Finally
                    ' Windows and queued handlers are cleared after every test, pass or fail.
                    Ui.Reset()
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Environment.Exit(If(failed = 0, 0, 1))
    End Sub
End Module
