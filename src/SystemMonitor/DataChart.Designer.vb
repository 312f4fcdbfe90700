Namespace SystemMonitor
Partial Public Class DataChart
    Inherits System.Windows.Forms.UserControl
    Private components As System.ComponentModel.Container = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        ' 
        ' DataChart 
        '
        Me.Name = "DataChart"
        Me.Size = New System.Drawing.Size(150, 16)
    End Sub

End Class
End Namespace
