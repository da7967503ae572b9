''' <summary>
''' A mutable grid coordinate. Ocean uses x as the column, from 1 to Width, and y as the row, from 1
''' to Height.
''' </summary>
Public Class Point
    Public Property x() As Integer
        Get
            Return myX
        End Get

        Set(ByVal Value As Integer)
            myX = Value
        End Set

    End Property

    Public Property y() As Integer
        Get
            Return myY
        End Get

        Set(ByVal Value As Integer)
            myY = Value
        End Set

    End Property

    Sub New(ByVal x As Integer, ByVal y As Integer)
        myX = x
        myY = y
    End Sub

    Private myX As Integer
    Private myY As Integer
End Class
