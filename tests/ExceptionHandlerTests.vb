Imports DataGrid_DataSet_DataTable.ExceptionHandler

''' <summary>
''' The handled dialog is checked in this process. The unhandled path is run in a child process,
''' since it ends the process it runs in.
''' </summary>
Public Class ExceptionHandlerTests

    <Fact>
    Public Sub HandledDialogShowsTheFourTextsAndGivesTheAnswer()
        Dim answer As DialogResult
        ' Dialogs.Answer closes the box with No. The answer therefore shows that ShowDialog hands
        ' back the message box's own result.
        Dim shown = Dialogs.Answer(Sub() answer = HandledExceptionManager.ShowDialog("The table broke.", "You lose the table.", _
            "Call us.", "SQLite3CreateDSFromSQL", MessageBoxButtons.YesNo, MessageBoxIcon.Error, _
            HandledExceptionManager.UserErrorDefaultButton.Default), DialogResult.No)
        Assert.Equal(DialogResult.No, answer)
        Assert.Equal(1, shown.Count)
        ' Each of the four texts must appear in the one "caption|text" entry that the box
        ' produced.
        For Each text As String In {"The table broke.", "You lose the table.", "Call us.", "SQLite3CreateDSFromSQL"}
            Assert.Contains(text, shown(0))
        Next
    End Sub

    ''' <summary>
    ''' The argument that makes this exe start the program, as the test below needs.
    ''' </summary>
    Friend Const StartRun As String = "start-and-fail"

    ''' <summary>
    ''' Starts the program through ModuleMain.Main; once its window shows, an exception that no
    ''' handler catches reaches the message loop. The program should end before Main returns.
    ''' </summary>
    Friend Shared Function StartAndFail() As Integer
        ' Echo prints each dialog's text to standard output. The parent test reads that output
        ' from this child process.
        Dialogs.Echo = True
        Dim timer As New Timer With {.Interval = 100}
        ' The timer ticks on the window thread once Main's message loop runs. Stopping it first
        ' makes the failure happen once.
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   ' The parent looks for "windows: frmMain" to see that the main
                                   ' window was open before the failure.
                                   Console.WriteLine("windows: " & String.Join(",", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Name)))
                                   Dialogs.Answer(Sub() Application.OnThreadException(New InvalidOperationException("Nothing caught this.")))
                               End Sub
        timer.Start()
        ' Where the failure ends the process, Main never returns. Return 0 then runs only when
        ' nothing ended it, and 0 differs from the 1 the parent expects.
        ModuleMain.Main()
        Return 0
    End Function

    <Fact>
    Public Sub StartShowsTheMainWindowAndAnUncaughtExceptionEndsTheProgram()
        ' The child runs the same executable with the test assembly's path and StartRun as its
        ' arguments. Redirected output lets the parent read what it printed.
        Dim start As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName, _
            """" & GetType(Program).Assembly.Location & """ " & StartRun) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using child As Process = Process.Start(start)
            ' Output is read to its end before waiting. Otherwise a child that fills the pipe
            ' would block, and the wait would time out.
            Dim output As String = child.StandardOutput.ReadToEnd()
            Assert.True(child.WaitForExit(60000))
            Assert.Contains("windows: frmMain" & Environment.NewLine, output)
            Assert.Contains("the program cannot go on.", output)
            Assert.Contains("System.InvalidOperationException: Nothing caught this.", output)
            ' 1 is the code that ShowAndExit passes to Environment.Exit.
            Assert.Equal(1, child.ExitCode)
        End Using
    End Sub

End Class
