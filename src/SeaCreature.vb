''' <summary>
''' The base for fish and sharks. The default Move copies the creature unchanged into the next
''' ocean, and the shared Random serves all subclasses.
''' </summary>
Public MustInherit Class SeaCreature
    Inherits OceanElement
    Implements OceanAgent

    Public Overridable Sub Move(ByVal newOcean As Ocean) Implements OceanAgent.Move
        newOcean.putObject(Me)
    End Sub

    Public Overridable ReadOnly Property Priority() As Integer Implements OceanAgent.Priority
        Get
            Priority = 2
        End Get
    End Property

    Protected Shared Rnd As New Random(Now.Millisecond)
End Class
