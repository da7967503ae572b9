''' <summary>
''' Moves one cell east each tick, wrapping at the grid edge, and leaves a new Fish in the cell it
''' leaves whenever its countdown is 0. The countdown starts at 0 and resets to 5, so fish are
''' dropped on moves 1, 7, 13 and so on. With priority 2 it moves in the pass after fish.
''' </summary>
Public Class ChumBoat
    Inherits OceanElement
    Implements OceanAgent

    Private Shared myImage As Image = Image.FromFile("../chumboat.jpg")

    Overrides ReadOnly Property Image() As Image
        Get
            Return myImage
        End Get
    End Property

    Public Sub Move(ByVal newOcean As Ocean) Implements OceanAgent.Move
        Dim nextPoint As Point = newOcean.eastOf(myLocation)

        If myTimeToChum = 0 Then
            newOcean.putObject(New Fish(myLocation))
            myTimeToChum = 5
        Else
            myTimeToChum = myTimeToChum - 1
        End If

        myLocation = nextPoint
        newOcean.putObject(Me)
    End Sub


    Public ReadOnly Property Priority() As Integer Implements OceanAgent.Priority
        Get
            Priority = 2
        End Get
    End Property

    Sub New(ByVal location As Point)
        myLocation = location
        myTimeToChum = 0
    End Sub

    Protected myTimeToChum As Integer
End Class
