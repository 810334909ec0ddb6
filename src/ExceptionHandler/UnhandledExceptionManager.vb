Namespace ExceptionHandler

    ''' <summary>
    ''' Catches the exceptions that no handler in the program catches, tells the user what happened
    ''' and ends the program.
    ''' </summary>
    Public Class UnhandledExceptionManager

        ''' <summary>
        ''' Registers the handlers; call it before the first form is created. A console program
        ''' (True) has no window thread, so only the AppDomain's handler is registered for it.
        ''' </summary>
        Public Shared Sub [AddHandler](ByVal blnConsoleApp As Boolean)
            If Not blnConsoleApp Then
                AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
            End If
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
        End Sub

        Private Shared Sub ThreadExceptionHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
            ShowAndExit(e.Exception)
        End Sub

        Private Shared Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
            ShowAndExit(CType(e.ExceptionObject, Exception))
        End Sub

        Private Shared Sub ShowAndExit(ByVal ex As Exception)
            MessageBox.Show("An unexpected error occurred and the program cannot go on." & Environment.NewLine & Environment.NewLine _
                & ex.GetType().FullName & ": " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Environment.Exit(1)
        End Sub

    End Class

End Namespace
