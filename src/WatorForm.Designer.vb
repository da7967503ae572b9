Partial Class WatorForm
    Inherits System.Windows.Forms.Form

    'Reemplazo de Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ' Nota: El siguiente procedimiento es necesario por el Diseñador de Windows Forms
    ' Se puede modificar usando el Diseñador de Windows Forms.
    ' No lo modifique usando el editor de código.
    Friend WithEvents StopGoButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents GraphicsPanel As System.Windows.Forms.Panel
    Friend WithEvents Timer As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        StopGoButton = New System.Windows.Forms.Button()
        ResetButton = New System.Windows.Forms.Button()
        GraphicsPanel = New System.Windows.Forms.Panel()
        Timer = New System.Windows.Forms.Timer(components)
        SuspendLayout()
        '
        'StopGoButton
        '
        StopGoButton.Location = New System.Drawing.Point(8, 320)
        StopGoButton.Name = "StopGoButton"
        StopGoButton.TabIndex = 1
        StopGoButton.Text = "Go"
        '
        'ResetButton
        '
        ResetButton.Location = New System.Drawing.Point(328, 320)
        ResetButton.Name = "ResetButton"
        ResetButton.TabIndex = 2
        ResetButton.Text = "Reset"
        '
        'GraphicsPanel
        '
        GraphicsPanel.Location = New System.Drawing.Point(8, 8)
        GraphicsPanel.Name = "GraphicsPanel"
        GraphicsPanel.Size = New System.Drawing.Size(400, 300)
        GraphicsPanel.TabIndex = 3
        '
        'Timer
        '
        Timer.Interval = 1000
        '
        'WatorForm
        '
        AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        ClientSize = New System.Drawing.Size(416, 357)
        Controls.Add(GraphicsPanel)
        Controls.Add(ResetButton)
        Controls.Add(StopGoButton)
        MaximizeBox = False
        MinimizeBox = False
        Name = "WatorForm"
        SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Text = "Wator"
        ResumeLayout(False)

    End Sub

End Class
