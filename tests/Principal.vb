' Runs every Sub whose name starts with Prueba in the test modules and prints "N passed, N failed".

Module Principal
    Function Main() As Integer
        ' Fixes number formatting, such as the decimal point in CStr and in messages, so that
        ' results do not depend on the machine's locale.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Dim bien = 0, mal = 0
        For Each tipo In Assembly.GetExecutingAssembly().GetTypes()
            ' Module members are Shared in Visual Basic, so the public Subs of the test modules
            ' match this filter.
            For Each prueba In tipo.GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(m) m.Name.StartsWith("Prueba"))
                Try
                    prueba.Invoke(Nothing, Nothing)
                    bien += 1
                    Console.WriteLine("PASS " & tipo.Name & "." & prueba.Name)
                Catch ex As TargetInvocationException
                    mal += 1
                    Console.WriteLine("FAIL " & tipo.Name & "." & prueba.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(bien & " passed, " & mal & " failed")
        ' Exit code 1 if any test failed.
        Return If(mal = 0, 0, 1)
    End Function
End Module
