''' <summary>
''' Holds one generation of the grid and its wrap-around neighbour rules. On each tick, agents in
''' the current ocean write their next state into a fresh ocean passed in. Anything an agent does
''' not put there is gone from the next generation. Cells are 1-based, and row and column 0 are
''' allocated but never used.
''' </summary>
Public Class Ocean

    Private myHeight As Integer
    Private myWidth As Integer
    ''' <summary>
    ''' Resized to (Width, Height) in the constructor, which fills every cell from 1 to Width and 1
    ''' to Height with Water.
    ''' </summary>
    Private myCell(0, 0) As OceanElement
    Private Const START_SHARKS As Integer = 50
    Private Const START_FISH As Integer = 400
    Private Rnd As New Random(Now.Millisecond)

    Public Function getObject(ByVal p As Point) As OceanElement
        getObject = myCell(p.x, p.y)
    End Function

    Public Sub putObject(ByVal thing As OceanElement)
        myCell(thing.Location.x, thing.Location.y) = thing
    End Sub

    Public ReadOnly Property Height() As Integer
        Get
            Return myHeight
        End Get
    End Property

    Public ReadOnly Property Width() As Integer
        Get
            Return myWidth
        End Get
    End Property

    ''' <summary>
    ''' Neighbours wrap around. With Height 30, northOf y=1 gives y=30 and southOf y=30 gives y=1,
    ''' and east and west wrap the same way on Width.
    ''' </summary>
    Public Function northOf(ByVal p As Point) As Point
        Dim ny As Integer = p.y - 1
        If ny < 1 Then ny = myHeight
        Return New Point(p.x, ny)
    End Function

    Public Function southOf(ByVal p As Point) As Point
        Dim ny As Integer = p.y + 1
        If ny > myHeight Then ny = 1
        Return New Point(p.x, ny)
    End Function

    Public Function westOf(ByVal p As Point) As Point
        Dim nx As Integer = p.x - 1
        If nx < 1 Then nx = myWidth
        Return New Point(nx, p.y)
    End Function

    Public Function eastOf(ByVal p As Point) As Point
        Dim nx As Integer = p.x + 1
        If nx > myWidth Then nx = 1
        Return New Point(nx, p.y)
    End Function

    ''' <summary>
    ''' Places 30 SuperSharks at random cells from 1 to Width and 1 to Height. A repeated cell is
    ''' overwritten, so fewer may remain. A ChumBoat then replaces the last shark placed.
    ''' </summary>
    Public Sub Reset()
        Dim x As Integer
        Dim y As Integer
        For i As Integer = 1 To 30
            x = Rnd.Next(1, myWidth + 1)
            y = Rnd.Next(1, myHeight + 1)
            myCell(x, y) = New SuperShark(New Point(x, y))
        Next

        myCell(x, y) = New ChumBoat(New Point(x, y))
    End Sub

    Public Sub Timer_Tick(ByRef newOcean As Ocean)
        ' Fish (priority 1) move in the first pass and sharks and boats (priority 2) in the
        ' second, so hunters checking newOcean see where the fish have already gone. Water is not
        ' an agent and is skipped.
        For priority As Integer = 1 To 2
            For x As Integer = 1 To myWidth
                For y As Integer = 1 To myHeight
                    Dim oe As OceanElement = getObject(New Point(x, y))
                    If GetType(OceanAgent).IsInstanceOfType(oe) Then
                        Dim oa As OceanAgent = CType(oe, OceanAgent)
                        If oa.Priority = priority Then
                            oa.Move(newOcean)
                        End If
                    End If
                Next
            Next
        Next
    End Sub

    Public Sub New(ByVal Width As Integer, ByVal Height As Integer)
        myWidth = Width
        myHeight = Height
        ReDim myCell(Width, Height)
        For x As Integer = 1 To Width
            For y As Integer = 1 To Height
                myCell(x, y) = New Water(New Point(x, y))
            Next
        Next
    End Sub


End Class
