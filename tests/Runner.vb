' Runs every Public Sub of every class whose name ends in "Tests", on one thread, and ends with
' the line "N passed, N failed". An argument runs only the tests whose names contain it;
' "--child Class.Method" runs that one body alone, for a test that needs a process of its own.
Imports System.Reflection

Module Runner
    Public Passed, Failed As Integer

    Function Main(ByVal args As String()) As Integer
        Dim t As New Threading.Thread(Sub() RunAll(args))
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        Console.WriteLine(Passed & " passed, " & Failed & " failed")
        Environment.Exit(If(Failed = 0, 0, 1))
        Return 0
    End Function

    Private Sub RunAll(ByVal args As String())
        If args.Length = 2 AndAlso args(0) = "--child" Then
            Dim parts As String() = args(1).Split("."c)
            Dim c As Type = GetType(Runner).Assembly.GetTypes().First(Function(x) x.Name = parts(0))
            c.GetMethod(parts(1)).Invoke(If(c.GetMethod(parts(1)).IsStatic, Nothing, Activator.CreateInstance(c)), Nothing)
            Passed = 1
            Return
        End If
        For Each c As Type In GetType(Runner).Assembly.GetTypes().Where(Function(x) x.Name.EndsWith("Tests")).OrderBy(Function(x) x.Name)
            For Each m As MethodInfo In c.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.DeclaredOnly).OrderBy(Function(x) x.MetadataToken)
                Dim name As String = c.Name & "." & m.Name
                If m.GetParameters().Length > 0 OrElse (args.Length > 0 AndAlso Not args.Any(Function(a) name.Contains(a))) Then Continue For
                Try
                    Dialogs.Reset()
                    m.Invoke(If(m.IsStatic, Nothing, Activator.CreateInstance(c)), Nothing)
                    Dialogs.CheckNoneLeft()
                    Passed += 1
                    Console.WriteLine("PASS " & name)
                Catch ex As Exception
                    Dim e As Exception = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
                    Failed += 1
                    Console.WriteLine("FAIL " & name & ": " & e.GetType().Name & ": " & e.Message & vbLf & e.StackTrace)
                End Try
            Next
        Next
    End Sub
End Module
