Namespace ExceptionHandler

    ''' <summary>
    ''' Shows an error the program has caught, in the user's terms, and returns the user's answer.
    ''' </summary>
    Public Class HandledExceptionManager

        ''' <summary>
        ''' The button the dialog starts on. Default is the first button.
        ''' </summary>
        Public Enum UserErrorDefaultButton
            [Default] = MessageBoxDefaultButton.Button1
        End Enum

        Public Shared Function ShowDialog(ByVal whatHappened As String, ByVal howUserAffected As String, _
                ByVal whatUserCanDo As String, ByVal moreDetails As String, ByVal buttons As MessageBoxButtons, _
                ByVal icon As MessageBoxIcon, ByVal defaultButton As UserErrorDefaultButton) As DialogResult
            Dim text As String = "What happened:" & Environment.NewLine & whatHappened & Environment.NewLine & Environment.NewLine _
                & "How this will affect you:" & Environment.NewLine & howUserAffected & Environment.NewLine & Environment.NewLine _
                & "What you can do about it:" & Environment.NewLine & whatUserCanDo & Environment.NewLine & Environment.NewLine _
                & "More details:" & Environment.NewLine & moreDetails
            Return MessageBox.Show(text, Application.ProductName, buttons, icon, CType(defaultButton, MessageBoxDefaultButton))
        End Function

    End Class

End Namespace
