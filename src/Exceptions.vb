''' <summary>
''' Nests JCException, an ApplicationException subclass that adds no members, inside an outer
''' container class.
''' </summary>
Public Class Exceptions
    Public Class JCException
        Inherits ApplicationException
    End Class
End Class
