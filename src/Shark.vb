''' <summary>
''' A shark hunts fish in the four neighbouring cells of the next ocean and breeds when it catches
''' one after its countdown has run out. The countdown starts at 3 to 7 and falls by one every move,
''' whether it eats or not. It can drop below zero until a catch resets it.
''' </summary>
Public Class Shark
    Inherits SeaCreature

    Private Shared myBrightImage As Image = Image.FromFile("../brightshark.jpg")
    Private Shared myMediumImage As Image = Image.FromFile("../mediumshark.jpg")
    Private Shared myDarkImage As Image = Image.FromFile("../darkshark.jpg")

    ''' <summary>
    ''' The image shows how close the shark is to breeding: bright below 2, dark above 5, and medium
    ''' from 2 to 5.
    ''' </summary>
    Overrides ReadOnly Property Image() As Image
        Get
            If myTicksUntilBreed < 2 Then
                Return myBrightImage
            ElseIf myTicksUntilBreed > 5 Then
                Return myDarkImage
            Else
                Return myMediumImage
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only an exact Fish type counts as prey. On a catch with a countdown under 1, a new Shark
    ''' takes the cell being left. The hunter then moves onto the fish's cell and overwrites it.
    ''' </summary>
    Protected Function Hunt(ByVal newOcean As Ocean,
                       ByVal p As Point) As Boolean

        Dim hunted As Boolean = False

        If newOcean.getObject(p).GetType.Equals(GetType(Fish)) Then
            If myTicksUntilBreed < 1 Then
                newOcean.putObject(New Shark(myLocation))
                myTicksUntilBreed = Rnd.Next(3, 8)
            End If
            myLocation = p
            newOcean.putObject(Me)
            hunted = True
        End If

        Return hunted
    End Function

    Public Overrides Sub Move(ByVal newOcean As Ocean)
        ' Tries north, east, south, then west, and stops at the first fish. With none, it stays.
        Dim hunted As Boolean = Hunt(newOcean, newOcean.northOf(myLocation))
        If Not hunted Then hunted = Hunt(newOcean, newOcean.eastOf(myLocation))
        If Not hunted Then hunted = Hunt(newOcean, newOcean.southOf(myLocation))
        If Not hunted Then hunted = Hunt(newOcean, newOcean.westOf(myLocation))
        If Not hunted Then MyBase.Move(newOcean)
        ' This runs after any reset in Hunt, so right after breeding the countdown is 2 to 6.
        myTicksUntilBreed = myTicksUntilBreed - 1
    End Sub

    Public Sub New(ByVal location As Point)
        myLocation = location
        myTicksUntilBreed = Rnd.Next(3, 8)
    End Sub

    Protected myTicksUntilBreed As Integer

End Class
