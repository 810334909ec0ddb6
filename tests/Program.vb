Imports System.Threading
Imports Xunit.Runners

''' <summary>
''' Runs this assembly's tests in its own process, so that Application.ExecutablePath is this exe
''' (the program reads DatabaseHub.db beside it), and prints "N passed, N failed".
''' </summary>
Module Program

    Function Main(ByVal args() As String) As Integer
        If args.Length = 1 AndAlso args(0) = ExceptionHandlerTests.StartRun Then Return ExceptionHandlerTests.StartAndFail()

        ' The program ends when its last window closes; the runner holds a window's place, so the
        ' windows the tests open and close do not end it.
        ModuleMain.AddForm()
        Dim passed As Integer, failed As Integer
        Dim finished As New ManualResetEvent(False)
        Using runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(Program).Assembly.Location)
            runner.OnTestPassed = Sub(info) Interlocked.Increment(passed)
            runner.OnTestFailed = Sub(info)
                                      Interlocked.Increment(failed)
                                      Console.WriteLine("FAIL " & info.TestDisplayName & ": " & info.ExceptionMessage & Environment.NewLine & info.ExceptionStackTrace)
                                  End Sub
            runner.OnExecutionComplete = Sub(info) finished.Set()
            runner.Start(parallel:=False)
            finished.WaitOne()
            While runner.Status <> AssemblyRunnerStatus.Idle
                Thread.Sleep(50)
            End While
        End Using
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0 AndAlso passed > 0, 0, 1)
    End Function

End Module
