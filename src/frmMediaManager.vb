''' <summary>
''' Disposes UcMainFrame1 when the form raises its FormClosing event.
''' </summary>
Public Class frmMediaManager

    Private Sub frmMediaManager_FormClosing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosing
        UcMainFrame1.Dispose()
    End Sub
End Class
