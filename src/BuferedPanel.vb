''' <summary>
''' A Panel that paints double-buffered, so the player area and the main panel do not flicker.
''' </summary>
Public Class BuferedPanel
    Inherits Panel

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
