''' <summary>
''' Each tick a fish picks one of four neighbours at random (1 north, 2 east, 3 south, 4 west),
''' using the Random shared by all sea creatures. If that cell in the next ocean still holds Water,
''' the fish leaves a new Fish behind and moves there, so every successful move also breeds.
''' Otherwise the base Move keeps it where it is. Priority 1 makes fish move before sharks.
''' </summary>
Public Class Fish
    Inherits SeaCreature

    Private Shared myImage As Image = Image.FromFile("../fish.jpg")

    Overrides ReadOnly Property Image() As Image
        Get
            Return myImage
        End Get
    End Property

    Public Overrides ReadOnly Property Priority() As Integer
        Get
            Return 1
        End Get
    End Property

    Public Overrides Sub Move(ByVal newOcean As Ocean)
        Dim direction As Integer = Rnd.Next(1, 5)

        Dim nextPoint As Point

        Select Case direction
            Case 1
                nextPoint = newOcean.northOf(myLocation)
            Case 2
                nextPoint = newOcean.eastOf(myLocation)
            Case 3
                nextPoint = newOcean.southOf(myLocation)
            Case 4
                nextPoint = newOcean.westOf(myLocation)
        End Select

        If newOcean.getObject(nextPoint).GetType.Equals(GetType(Water)) Then
            newOcean.putObject(New Fish(myLocation))
            myLocation = nextPoint
            newOcean.putObject(Me)
        Else
            MyBase.Move(newOcean)
        End If
    End Sub


    Sub New(ByVal location As Point)
        myLocation = location
    End Sub

End Class
