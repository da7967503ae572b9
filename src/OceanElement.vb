''' <summary>
''' The base for anything held in a grid cell: it carries the cell's Point and the picture drawn for
''' it.
''' </summary>
Public MustInherit Class OceanElement

    Public Property Location() As Point
        Get
            Return myLocation
        End Get
        Set(ByVal Value As Point)
            myLocation = Value
        End Set
    End Property

    MustOverride ReadOnly Property Image() As Image

    Protected myLocation As Point
End Class
