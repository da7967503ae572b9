''' <summary>
''' A shark that keeps one random heading for life and hunts only the single cell ahead. Unless it
''' starves, it moves forward every tick whether or not that cell holds a fish, overwriting whatever
''' it lands on. Its offspring from the inherited Hunt are plain Sharks. Hunger resets to 0 on every
''' catch.
''' </summary>
Public Class SuperShark
    Inherits Shark

    Private Shared myImage As Image = Image.FromFile("../supershark.jpg")

    Overrides ReadOnly Property Image() As Image
        Get
            Return myImage
        End Get
    End Property

    Private myHunger As Integer
    Private myDirection As Integer

    Public Overrides Sub Move(ByVal newOcean As Ocean)

        Dim hunted As Boolean
        Dim nextPoint As Point

        Select Case myDirection
            Case 1
                nextPoint = newOcean.northOf(myLocation)
            Case 2
                nextPoint = newOcean.eastOf(myLocation)
            Case 3
                nextPoint = newOcean.southOf(myLocation)
            Case 4
                nextPoint = newOcean.westOf(myLocation)
        End Select

        ' Intenta cazar en la dirección preferida

        hunted = Hunt(newOcean, nextPoint)

        ' ¿Tuvimos éxito?

        If hunted Then       ' Operacion exitosa
            myHunger = 0
        Else           ' Operacion fallida
            ' Tras más de cinco rondas sin comer, muere de hambre

            myHunger = myHunger + 1
            ' Death works by skipping putObject: on the sixth miss in a row, hunger reaches 6, and
            ' the shark is never written into the next ocean, so its cell stays Water.
            If myHunger <= 5 Then
                myLocation = nextPoint
                newOcean.putObject(Me)
            End If
        End If

        myTicksUntilBreed = myTicksUntilBreed - 1

    End Sub

    Public Sub New(ByVal location As Point)
        MyBase.New(location)
        myHunger = 0
        myDirection = Rnd.Next(1, 5)
    End Sub

End Class
