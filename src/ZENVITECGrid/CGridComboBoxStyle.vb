Namespace ZENVITECGrid

    ''' <summary>
    ''' A column edited with a ComboBox that holds the given items; the item picked is written to
    ''' the row.
    ''' </summary>
    Public Class CGridComboBoxStyle
        Inherits CGridControlStyle

        ''' <summary>
        ''' The base class takes a new ComboBox as the control laid over a cell. The items fill its
        ''' list once, for every row. Alignment and NullText act on the text shown when the cell is
        ''' not being edited.
        ''' </summary>
        Public Sub New(ByVal mappingName As String, ByVal width As Integer, ByVal alignment As HorizontalAlignment, _
                ByVal headerText As String, ByVal nullText As String, ByVal items() As String, ByVal dropDownStyle As ComboBoxStyle)
            MyBase.New(New ComboBox, mappingName, width, headerText)
            Me.Alignment = alignment
            Me.NullText = nullText
            Combo.DropDownStyle = dropDownStyle
            Combo.Items.AddRange(items)
        End Sub

        Private ReadOnly Property Combo() As ComboBox
            Get
                Return CType(EditControl, ComboBox)
            End Get
        End Property

        ''' <summary>
        ''' Get returns the combo's Text, so the row gets a String. In the grid tests, picking "10"
        ''' stores 10L in the Long ilecID column. Set picks the item whose text matches the cell's
        ''' value. IndexOf gives -1 where no item matches, which clears the selection. Only a style
        ''' other than DropDownList then shows the cell's text anyway.
        ''' </summary>
        Protected Overrides Property ControlValue() As Object
            Get
                Return Combo.Text
            End Get
            Set(ByVal Value As Object)
                Combo.SelectedIndex = Combo.Items.IndexOf(Convert.ToString(Value))
                If Combo.DropDownStyle <> ComboBoxStyle.DropDownList Then Combo.Text = Convert.ToString(Value)
            End Set
        End Property

    End Class

End Namespace
