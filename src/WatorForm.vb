''' <summary>
''' The main window runs the simulation on a timer, swapping in a new ocean each tick and drawing
''' every cell as a picture. Stop/Go toggles the timer. Reset and form load both stop the timer and
''' seed a fresh ocean.
''' </summary>
Public Class WatorForm

    Public Shared Sub Main()
        Application.Run(My.Forms.WatorForm)
    End Sub

    Public Sub New()
        MyBase.New()

        'Llamada necesaria por el Diseñador de Windows Forms.
        InitializeComponent()

        'Añade cualquier inicialización después de la llamada InitializeComponent()

    End Sub

    ''' <summary>
    ''' A 40 by 30 grid of 10-pixel cells covers a 400 by 300 pixel area. Paint assumes the ocean
    ''' has exactly these dimensions.
    ''' </summary>
    Private Const OCEAN_WIDTH As Integer = 40
    Private Const OCEAN_HEIGHT As Integer = 30
    Private Const OCEAN_CELL_WIDTH As Integer = 10
    Private Const OCEAN_CELL_HEIGHT As Integer = 10

    Private Rnd As New Random(Now.Millisecond)
    Private myOcean As Ocean ' NewOcean necesita alcance del módulo

    Private Sub GraphicsPanel_Paint(ByVal sender As Object,
                                   ByVal e As System.Windows.Forms.PaintEventArgs) _
                   Handles GraphicsPanel.Paint

        With e.Graphics
            Dim x As Integer, y As Integer
            Dim img As Image
            Dim finalX As Integer
            Dim finalY As Integer
            For x = 1 To OCEAN_WIDTH
                For y = 1 To OCEAN_HEIGHT
                    img = myOcean.getObject(New Point(x, y)).Image
                    ' Cells are 1-based, so x=1 is drawn at pixel 0 and x=40 at pixel 390.
                    finalX = OCEAN_CELL_WIDTH * (x - 1)
                    finalY = OCEAN_CELL_HEIGHT * (y - 1)
                    .DrawImage(img, New PointF(finalX, finalY))
                Next
            Next
        End With
    End Sub

    Private Sub Timer_Tick(ByVal sender As System.Object,
                       ByVal e As System.EventArgs) Handles Timer.Tick

        ' Each tick builds an all-Water ocean, has the current ocean move its agents into it, and
        ' then replaces the current ocean with it. Creatures not written into the new ocean
        ' disappear.
        Dim newOcean As New Ocean(OCEAN_WIDTH, OCEAN_HEIGHT)
        myOcean.Timer_Tick(newOcean)
        myOcean = newOcean
        GraphicsPanel.Refresh()
    End Sub

    Private Sub WatorForm_Load(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) _
              Handles MyBase.Load
        Randomize()
        Reset()
    End Sub

    Private Sub StopGoButton_Click(ByVal sender As System.Object,
                                    ByVal e As System.EventArgs) _
               Handles StopGoButton.Click

        If Timer.Enabled Then
            StopSimulation()
        Else
            StartSimulation()
        End If
    End Sub

    Private Sub StopSimulation()
        Timer.Enabled = False
        StopGoButton.Text = "Go"
    End Sub

    Private Sub StartSimulation()
        Timer.Enabled = True
        StopGoButton.Text = "Stop"
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) _
             Handles ResetButton.Click
        Reset()
    End Sub

    Private Sub Reset()
        ' Stops the timer so the fresh ocean stays paused until Go is pressed.
        StopSimulation()
        myOcean = New Ocean(OCEAN_WIDTH, OCEAN_HEIGHT)
        myOcean.Reset()
        GraphicsPanel.Refresh()
    End Sub

End Class

#Region "Interfaces"

''' <summary>
''' Agents are the elements that act each tick. Move must write the agent's next state into the
''' given ocean, and Priority picks which pass it moves in, with 1 before 2.
''' </summary>
Public Interface OceanAgent

    Sub Move(ByVal newOcean As Ocean)
    ' Hace que un OceanAgent se mueva


    ReadOnly Property Priority() As Integer
    ' La prioridad de OceanAgent
End Interface
#End Region

    ' ****************** OceanElement
    ' Un OceanElement representa un
    ' elemento del océano. Los elementos del océano son al menos
    ' parcialmente visibles (a través de su imagen).

    ' *************************************************************
    ' Un OceanElement tiene una ubicación y una imagen.
    ' *************************************************************
