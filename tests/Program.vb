''' <summary>
''' Runs every public Sub of the modules whose names end in Tests, prints each failure and, as
''' its last line, "N passed, N failed".
''' </summary>
Module Program
    <STAThread>
    Function Main() As Integer
        Dim passed, failed As Integer
        If Environment.GetEnvironmentVariable("RESTART_MARK") <> "" Then
            File.WriteAllText(Environment.GetEnvironmentVariable("RESTART_MARK"), Environment.CommandLine)
            Return 0
        End If
        For Each t In GetType(Program).Assembly.GetTypes()
            If Not t.Name.EndsWith("Tests") Then Continue For
            For Each m In t.GetMethods(BindingFlags.Public Or BindingFlags.Static Or BindingFlags.DeclaredOnly)
                Try
                    m.Invoke(Nothing, Nothing)
                    passed += 1
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & t.Name & "." & m.Name & ": " & ex.InnerException.GetBaseException().Message)
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function
End Module
