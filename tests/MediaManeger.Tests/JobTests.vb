''' <summary>
''' One test a job of the program, run through its own main form as the program joins its parts.
''' </summary>
Public Class JobTests
    Inherits ProgramAccess

    <Fact>
    Public Sub J1_StartLoadsTheGaugesAndTheMapAndClosesTheEmptyZoomDialog()
        Assert.Equal(FormBorderStyle.None, m_Form.FormBorderStyle)
        Assert.Equal(New Single() {90, 150, 240, 0, 0}, GetField(m_Frame, "DashboardView1").RangesEndValue)
        Assert.Equal("北", GetField(m_Frame, "DashboardView2").CapsText(0))
        Assert.True(GetField(m_Frame, "_MapOn"))
        Assert.False(CType(GetField(m_Frame, "m_DlgZoom"), Form).Visible)
    End Sub
End Class
