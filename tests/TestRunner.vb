''' <summary>
''' Runs every public Sub of JobTests and RuleTests on the main thread under a display and prints
''' one line each and "N passed, N failed". "exit Yes" or "exit No" runs File > Exit in this
''' process, for JobTests.FileExitAsksAndWritesIni, since Exit ends the process.
''' </summary>
Module TestRunner
    <STAThread()> Sub Main(ByVal args() As String)
        Dim iPassed, iFailed As Integer
        If args.Length = 2 AndAlso args(0) = "exit" Then
            Dim f As frmMain = NewMain(True)
            f.cmbCourse.Items.Add("ExitCourse")
            Answer(args(1))
            f.menuFileExit.PerformClick()
            Return
        End If
        For Each t As Type In New Type() {GetType(JobTests), GetType(RuleTests)}
            For Each m As Reflection.MethodInfo In t.GetMethods(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
                ClearDialogs()
                Try
                    m.Invoke(Nothing, Nothing)
                    iPassed += 1
                    Console.WriteLine("PASS " & m.Name)
                Catch ex As Reflection.TargetInvocationException
                    iFailed += 1
                    Console.WriteLine("FAIL " & m.Name & ": " & ex.InnerException.ToString())
                    Console.WriteLine("  dialogs: " & String.Join(" / ", Seen.ToArray()))
                End Try
            Next
        Next
        Console.WriteLine(iPassed & " passed, " & iFailed & " failed")
        ' frmMain ends the process when it is disposed, so the runner leaves without disposing.
        Environment.Exit(If(iFailed = 0, 0, 1))
    End Sub
End Module
