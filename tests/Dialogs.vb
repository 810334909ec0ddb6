Imports System.Reflection

''' <summary>
''' Answers the modal windows (message boxes, dialogs) that an action opens on this thread, and
''' gives back what each showed, as "caption|text".
''' </summary>
Friend Class Dialogs

    ''' <summary>
    ''' Writes what each dialog showed to the console too.
    ''' </summary>
    Public Shared Echo As Boolean

    Public Shared Function Answer(ByVal action As Action, Optional ByVal result As DialogResult = DialogResult.OK) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 30}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not f.Modal Then Continue For
                                       ' Mono keeps a message box's text in a private field.
                                       Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       shown.Add(f.Text & "|" & If(text Is Nothing, f.GetType().Name, CStr(text.GetValue(f))))
                                       If Echo Then Console.WriteLine(shown.Last())
                                       f.DialogResult = result
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return shown
    End Function

    ''' <summary>
    ''' Runs the action on a thread of its own: Mono leaves a quit pending on a thread whose modal
    ''' window was disposed, or where the program ended, and it would close the next dialog there.
    ''' </summary>
    Public Shared Sub OnNewThread(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(Sub()
                                                Try
                                                    action()
                                                Catch ex As Exception
                                                    failure = ex
                                                End Try
                                            End Sub)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

End Class
