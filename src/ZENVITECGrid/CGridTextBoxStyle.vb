Namespace ZENVITECGrid

    ''' <summary>
    ''' A text box column; enabled sets whether its text box takes input.
    ''' </summary>
    Public Class CGridTextBoxStyle
        Inherits DataGridTextBoxColumn

        Public Sub New(ByVal mappingName As String, ByVal width As Integer, ByVal alignment As HorizontalAlignment, _
                ByVal enabled As Boolean, ByVal headerText As String, ByVal nullText As String, ByVal format As String)
            Me.MappingName = mappingName
            Me.Width = width
            Me.Alignment = alignment
            Me.TextBox.Enabled = enabled
            Me.HeaderText = headerText
            Me.NullText = nullText
            Me.Format = format
        End Sub

    End Class

End Namespace
