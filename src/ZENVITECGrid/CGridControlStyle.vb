Namespace ZENVITECGrid

    ''' <summary>
    ''' A column shown as text and edited with a control laid over the cell. Edit loads the cell's
    ''' value into the control; Commit writes the control's value to the row when the user changed
    ''' it, so a value set on the row meanwhile is kept.
    ''' </summary>
    Public MustInherit Class CGridControlStyle
        Inherits DataGridTextBoxColumn

        Protected ReadOnly EditControl As Control
        Private EditRow As Integer = -1
        Private LoadedValue As Object

        Protected Sub New(ByVal editControl As Control, ByVal mappingName As String, ByVal width As Integer, ByVal headerText As String)
            Me.EditControl = editControl
            editControl.Visible = False
            Me.MappingName = mappingName
            Me.Width = width
            Me.HeaderText = headerText
        End Sub

        ''' <summary>
        ''' The value the control holds, as it is written to the row.
        ''' </summary>
        Protected MustOverride Property ControlValue() As Object

        Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, _
                ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
            If EditControl.Parent Is Nothing Then DataGridTableStyle.DataGrid.Controls.Add(EditControl)
            ' The grid may ask again for the cell being edited: the user's pick stays.
            If EditRow <> rowNum Then
                ControlValue = GetColumnValueAtRow(source, rowNum)
                LoadedValue = ControlValue
                EditRow = rowNum
            End If
            EditControl.Enabled = Not ([readOnly] OrElse Me.ReadOnly)
            EditControl.Bounds = bounds
            EditControl.Visible = cellIsVisible
            If cellIsVisible Then EditControl.Focus()
        End Sub

        Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
            If EditRow = rowNum AndAlso Not Equals(ControlValue, LoadedValue) Then
                SetColumnValueAtRow(dataSource, rowNum, ControlValue)
            End If
            EndControlEdit()
            Return True
        End Function

        Protected Overrides Sub Abort(ByVal rowNum As Integer)
            EndControlEdit()
        End Sub

        Protected Overrides Sub ConcedeFocus()
            EndControlEdit()
        End Sub

        Private Sub EndControlEdit()
            EditRow = -1
            EditControl.Visible = False
        End Sub

    End Class

End Namespace
