''' <summary>
''' Filler for empty cells. It is not an OceanAgent, so ticks never move it, and each new ocean
''' recreates it.
''' </summary>
Public Class Water
    Inherits OceanElement

    Private Shared myImage As Image = Image.FromFile("../water.jpg")

    Overrides ReadOnly Property Image() As Image
        Get
            Return myImage
        End Get
    End Property

    Public Sub New(ByVal location As Point)
        myLocation = location
    End Sub

End Class
