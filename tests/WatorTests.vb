' The form and the ocean share SeaCreature's one Random, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every class reads its picture from "../NAME.jpg", so the tests run from src/bin, as the program does.
''' </summary>
Public MustInherit Class InProgramFolder
    Sub New()
        Environment.CurrentDirectory = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin")
    End Sub
End Class

Public Class WatorFormTests
    Inherits InProgramFolder
    Implements IDisposable

    Private ReadOnly form As WatorForm = Wator_Demo1.My.Forms.WatorForm

    Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
    End Sub

    ''' <summary>
    ''' Paints GraphicsPanel into a bitmap and reads the colour at the centre of each cell.
    ''' </summary>
    Private Function PaintedCells() As IEnumerable(Of System.Drawing.Color)
        Dim panel = form.GraphicsPanel
        Using bitmap As New System.Drawing.Bitmap(panel.Width, panel.Height)
            panel.DrawToBitmap(bitmap, New System.Drawing.Rectangle(0, 0, panel.Width, panel.Height))
            Dim cells As New List(Of System.Drawing.Color)
            For x As Integer = 5 To 395 Step 10
                For y As Integer = 5 To 295 Step 10
                    cells.Add(bitmap.GetPixel(x, y))
                Next
            Next
            Return cells
        End Using
    End Function

    <Fact>
    Sub StartShowsAStoppedOceanOfSuperSharksAndOneBoat()
        Assert.False(form.Timer.Enabled)
        Assert.Equal("Go", form.StopGoButton.Text)
        ' Each Paint handler draws on the same Graphics, so the form's must leave it open.
        AddHandler form.GraphicsPanel.Paint, Sub(sender, e) e.Graphics.Save()
        ' Water is blue, a super shark red and the boat yellow.
        Dim cells = PaintedCells()
        Dim boats = cells.Count(Function(c) c.R > 128 AndAlso c.G > 128 AndAlso c.B < 128)
        Dim sharks = cells.Count(Function(c) c.R > 128 AndAlso c.G < 128 AndAlso c.B < 128)
        Assert.Equal(1, boats)
        Assert.InRange(sharks, 0, 29)
        Assert.Equal(40 * 30 - boats - sharks, cells.Count(Function(c) c.R < 128 AndAlso c.G < 128 AndAlso c.B > 128))
    End Sub

    <Fact>
    Sub GoStartsTheTimerAndStopHaltsIt()
        form.StopGoButton.PerformClick()
        Assert.True(form.Timer.Enabled)
        Assert.Equal("Stop", form.StopGoButton.Text)
        form.StopGoButton.PerformClick()
        Assert.False(form.Timer.Enabled)
        Assert.Equal("Go", form.StopGoButton.Text)
    End Sub

    <Fact>
    Sub ResetWhileRunningLeavesItStopped()
        form.StopGoButton.PerformClick()
        form.ResetButton.PerformClick()
        Assert.False(form.Timer.Enabled)
        Assert.Equal("Go", form.StopGoButton.Text)
    End Sub
End Class

Public Class OceanTests
    Inherits InProgramFolder

    ''' <summary>
    ''' One tick as WatorForm runs it: this ocean is read and a fresh one is written.
    ''' </summary>
    Private Function Tick(ByVal ocean As Ocean) As Ocean
        Dim newOcean As New Ocean(ocean.Width, ocean.Height)
        ocean.Timer_Tick(newOcean)
        Return newOcean
    End Function

    Private Function Count(ByVal ocean As Ocean, ByVal kind As Type) As Integer
        Dim n As Integer = 0
        For x As Integer = 1 To ocean.Width
            For y As Integer = 1 To ocean.Height
                If ocean.getObject(New Point(x, y)).GetType() Is kind Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Sub TickWritesWhatEachAgentLeavesIntoAFreshOcean()
        Dim ocean As New Ocean(3, 3)
        Dim boat As New ChumBoat(New Point(3, 1))
        ocean.putObject(boat)
        ocean.putObject(New Shark(New Point(1, 3)))
        Dim after = Tick(ocean)
        Assert.Same(boat, after.getObject(New Point(1, 1)))
        Assert.IsType(Of Fish)(after.getObject(New Point(3, 1)))
        ' A shark with no fish beside it stays where it is.
        Assert.IsType(Of Shark)(after.getObject(New Point(1, 3)))
    End Sub

    <Fact>
    Sub ResetPlacesOnlySuperSharksAndOneBoat()
        Dim ocean As New Ocean(40, 30)
        ocean.Reset()
        Dim sharks = Count(ocean, GetType(SuperShark))
        Assert.Equal(1, Count(ocean, GetType(ChumBoat)))
        Assert.InRange(sharks, 0, 29)
        Assert.Equal(40 * 30 - 1 - sharks, Count(ocean, GetType(Water)))
    End Sub

    <Fact>
    Sub EdgesWrap()
        Dim ocean As New Ocean(40, 30)
        Assert.Equal(30, ocean.northOf(New Point(5, 1)).y)
        Assert.Equal(1, ocean.southOf(New Point(5, 30)).y)
        Assert.Equal(40, ocean.westOf(New Point(1, 5)).x)
        Assert.Equal(1, ocean.eastOf(New Point(40, 5)).x)
    End Sub

    <Fact>
    Sub FishMoveFirstAndLeaveAFishBehind()
        ' A lone fish always finds water, so it moves and breeds.
        Dim ocean As New Ocean(5, 5)
        ocean.putObject(New Fish(New Point(3, 3)))
        Dim after = Tick(ocean)
        Assert.IsType(Of Fish)(after.getObject(New Point(3, 3)))
        Assert.Equal(2, Count(after, GetType(Fish)))

        ' The shark is scanned first, yet finds the fish east of it, since fish are written first.
        ocean = New Ocean(5, 5)
        Dim shark As New Shark(New Point(1, 1))
        ocean.putObject(shark)
        ocean.putObject(New Fish(New Point(2, 1)))
        Assert.Same(shark, Tick(ocean).getObject(New Point(2, 1)))
    End Sub

    <Fact>
    Sub SharkTakesTheFirstFishOfNorthEastSouthWest()
        ' No fish can step north of the first shark.
        Dim ocean As New Ocean(12, 12)
        Dim first As New Shark(New Point(3, 3))
        Dim second As New Shark(New Point(9, 9))
        ocean.putObject(first)
        ocean.putObject(second)
        For Each p In {New Point(4, 3), New Point(3, 4), New Point(2, 3), New Point(9, 8), New Point(10, 9)}
            ocean.putObject(New Fish(p))
        Next
        Dim after = Tick(ocean)
        Assert.Same(first, after.getObject(New Point(4, 3)))
        Assert.Same(second, after.getObject(New Point(9, 8)))
        Assert.Equal(2, Count(after, GetType(Shark)))
    End Sub

    <Fact>
    Sub SuperSharkIsGoneOnTheSixthMissInARow()
        Dim ocean As New Ocean(5, 5)
        ocean.putObject(New SuperShark(New Point(3, 3)))
        For miss As Integer = 1 To 5
            ocean = Tick(ocean)
            Assert.Equal(1, Count(ocean, GetType(SuperShark)))
        Next
        Assert.Equal(0, Count(Tick(ocean), GetType(SuperShark)))
    End Sub

    <Fact>
    Sub BoatMovesEastAndChumsOnMovesOneAndSeven()
        Dim boat As New ChumBoat(New Point(1, 1))
        For move As Integer = 1 To 7
            ' Each tick starts from the boat alone, so a fish found was dropped by it.
            Dim ocean As New Ocean(5, 1)
            Dim left As Point = boat.Location
            ocean.putObject(boat)
            Dim after = Tick(ocean)
            Assert.Same(boat, after.getObject(ocean.eastOf(left)))
            Assert.Equal(move = 1 OrElse move = 7, TypeOf after.getObject(left) Is Fish)
        Next
    End Sub
End Class
