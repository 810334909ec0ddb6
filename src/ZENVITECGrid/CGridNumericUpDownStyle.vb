Namespace ZENVITECGrid

    ''' <summary>
    ''' A column edited with a NumericUpDown kept within minimum to maximum and shown with format;
    ''' the value set is written to the row.
    ''' </summary>
    Public Class CGridNumericUpDownStyle
        Inherits CGridControlStyle

        Public Sub New(ByVal mappingName As String, ByVal width As Integer, ByVal headerText As String, _
                ByVal minimum As Decimal, ByVal maximum As Decimal, ByVal value As Decimal, ByVal increment As Decimal, _
                ByVal upDownAlign As LeftRightAlignment, ByVal decimalPlaces As Integer, ByVal format As String)
            MyBase.New(New NumericUpDown, mappingName, width, headerText)
            Me.Format = format
            UpDown.Minimum = minimum
            UpDown.Maximum = maximum
            UpDown.Value = value
            UpDown.Increment = increment
            UpDown.UpDownAlign = upDownAlign
            UpDown.DecimalPlaces = decimalPlaces
        End Sub

        Private ReadOnly Property UpDown() As NumericUpDown
            Get
                Return CType(EditControl, NumericUpDown)
            End Get
        End Property

        ''' <summary>
        ''' A cell outside minimum to maximum is brought within it; an empty cell leaves the value
        ''' as it was.
        ''' </summary>
        Protected Overrides Property ControlValue() As Object
            Get
                Return UpDown.Value
            End Get
            Set(ByVal Value As Object)
                If IsDBNull(Value) Then Return
                UpDown.Value = Math.Min(UpDown.Maximum, Math.Max(UpDown.Minimum, Convert.ToDecimal(Value)))
            End Set
        End Property

    End Class

End Namespace
