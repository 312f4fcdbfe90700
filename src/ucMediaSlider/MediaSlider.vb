Imports System.Drawing.Drawing2D

Namespace ucMediaSlider
    ''' <summary>
    ''' The seek bar of both players: a horizontal track from Minimum to Maximum, filled up to Value,
    ''' with a rounded button at Value and a fly-out text beside it that FlyOutInfo supplies.
    ''' </summary>
    Public Class MediaSlider
        Inherits UserControl

        Public Enum AnimateSpeed
            Normal
        End Enum

        Public Enum ButtonType
            RoundedRectOverlap
        End Enum

        Public Enum FlyOutStyle
            Persistant
        End Enum

        Public Enum TickMode
            Standard
        End Enum

        Public Enum TrackType
            Value
        End Enum

        ''' <summary>
        ''' Raised only when the user moves Value with the mouse, never when code sets Value.
        ''' </summary>
        Public Event Scrolled(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Asks for the fly-out's text; whatever is left in data is drawn beside the button.
        ''' </summary>
        Public Event FlyOutInfo(ByRef data As String)

        Private m_Value As Integer = 0
        Private m_Minimum As Integer = 0
        Private m_Maximum As Integer = 100
        Private m_Dragging As Boolean = False

        Public Property Animated As Boolean
        Public Property AnimationSize As Single
        Public Property AnimationSpeed As AnimateSpeed
        Public Property ButtonAccentColor As Color = Color.Blue
        Public Property ButtonBorderColor As Color = Color.Navy
        Public Property ButtonColor As Color = Color.Blue
        Public Property ButtonCornerRadius As UInteger = 4
        Public Property ButtonSize As Size = New Size(8, 10)
        Public Property ButtonStyle As ButtonType
        Public Property LargeChange As Integer = 2
        Public Property Orientation As Orientation
        Public Property ShowButtonOnHover As Boolean
        Public Property SliderFlyOut As FlyOutStyle
        Public Property SmallChange As Integer = 1
        Public Property SmoothScrolling As Boolean
        Public Property TickColor As Color = Color.DarkGray
        Public Property TickStyle As TickStyle = TickStyle.None
        Public Property TickType As TickMode
        Public Property TrackBorderColor As Color = Color.CadetBlue
        Public Property TrackDepth As Integer = 4
        Public Property TrackFillColor As Color = Color.DodgerBlue
        Public Property TrackProgressColor As Color = Color.Gray
        Public Property TrackShadow As Boolean = True
        Public Property TrackShadowColor As Color = Color.DarkGray
        Public Property TrackStyle As TrackType

        Public Sub New()
            Me.DoubleBuffered = True
            Me.ResizeRedraw = True
        End Sub

        Public Property Minimum As Integer
            Get
                Return m_Minimum
            End Get
            Set(ByVal value As Integer)
                m_Minimum = value
                Me.Value = m_Value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return m_Maximum
            End Get
            Set(ByVal value As Integer)
                m_Maximum = value
                Me.Value = m_Value
            End Set
        End Property

        ''' <summary>
        ''' Kept within Minimum and Maximum. Every set repaints, so the fly-out's time follows the
        ''' player even while the percentage stays the same.
        ''' </summary>
        Public Property Value As Integer
            Get
                Return m_Value
            End Get
            Set(ByVal value As Integer)
                m_Value = Math.Max(m_Minimum, Math.Min(m_Maximum, value))
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The track spans the whole width, so a press at a quarter of the bar gives a quarter of
        ''' the range.
        ''' </summary>
        Private ReadOnly Property TrackRect As Rectangle
            Get
                Return New Rectangle(0, (ClientSize.Height - TrackDepth) \ 2, Math.Max(1, ClientSize.Width - 1), TrackDepth)
            End Get
        End Property

        Private Function ValueToX(ByVal pValue As Integer) As Integer
            Dim pTrack As Rectangle = TrackRect
            If m_Maximum <= m_Minimum Then Return pTrack.Left
            Return pTrack.Left + CInt(CLng(pValue - m_Minimum) * pTrack.Width / (m_Maximum - m_Minimum))
        End Function

        Private Function XToValue(ByVal pX As Integer) As Integer
            Dim pTrack As Rectangle = TrackRect
            Return m_Minimum + CInt((pX - pTrack.Left) * (m_Maximum - m_Minimum) / pTrack.Width)
        End Function

        Private Shared Function RoundedRect(ByVal pRect As Rectangle, ByVal pRadius As Integer) As GraphicsPath
            Dim pPath As New GraphicsPath
            Dim pD As Integer = Math.Max(1, Math.Min(2 * pRadius, Math.Min(pRect.Width, pRect.Height)))
            pPath.AddArc(pRect.Left, pRect.Top, pD, pD, 180, 90)
            pPath.AddArc(pRect.Right - pD, pRect.Top, pD, pD, 270, 90)
            pPath.AddArc(pRect.Right - pD, pRect.Bottom - pD, pD, pD, 0, 90)
            pPath.AddArc(pRect.Left, pRect.Bottom - pD, pD, pD, 90, 90)
            pPath.CloseFigure()
            Return pPath
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim pGraphics As Graphics = e.Graphics
            pGraphics.SmoothingMode = SmoothingMode.AntiAlias
            Dim pTrack As Rectangle = TrackRect
            Dim pX As Integer = ValueToX(m_Value)

            If TrackShadow Then
                Using pPen As New Pen(TrackShadowColor)
                    pGraphics.DrawRectangle(pPen, pTrack.Left + 1, pTrack.Top + 1, pTrack.Width, pTrack.Height)
                End Using
            End If
            Using pBrush As New SolidBrush(TrackProgressColor)
                pGraphics.FillRectangle(pBrush, pTrack)
            End Using
            Using pBrush As New SolidBrush(TrackFillColor)
                pGraphics.FillRectangle(pBrush, pTrack.Left, pTrack.Top, pX - pTrack.Left, pTrack.Height)
            End Using
            Using pPen As New Pen(TrackBorderColor)
                pGraphics.DrawRectangle(pPen, pTrack)
            End Using

            If TickStyle <> TickStyle.None AndAlso LargeChange > 0 Then
                Using pPen As New Pen(TickColor)
                    For i As Integer = m_Minimum To m_Maximum Step LargeChange
                        Dim pTickX As Integer = ValueToX(i)
                        If TickStyle <> TickStyle.BottomRight Then pGraphics.DrawLine(pPen, pTickX, pTrack.Top - 5, pTickX, pTrack.Top - 2)
                        If TickStyle <> TickStyle.TopLeft Then pGraphics.DrawLine(pPen, pTickX, pTrack.Bottom + 2, pTickX, pTrack.Bottom + 5)
                    Next
                End Using
            End If

            ' The button is centred on the track at Value but kept whole at both ends, in the accent
            ' colour while it is held.
            Dim pButton As New Rectangle(Math.Max(0, Math.Min(ClientSize.Width - ButtonSize.Width - 1, pX - ButtonSize.Width \ 2)), (ClientSize.Height - ButtonSize.Height) \ 2, ButtonSize.Width, ButtonSize.Height)
            Using pPath As GraphicsPath = RoundedRect(pButton, CInt(ButtonCornerRadius))
                Using pBrush As New SolidBrush(If(m_Dragging, ButtonAccentColor, ButtonColor))
                    pGraphics.FillPath(pBrush, pPath)
                End Using
                Using pPen As New Pen(ButtonBorderColor)
                    pGraphics.DrawPath(pPen, pPath)
                End Using
            End Using

            ' The fly-out sits right of the button, or left of it where the right has no room.
            Dim pText As String = String.Empty
            RaiseEvent FlyOutInfo(pText)
            If Not String.IsNullOrEmpty(pText) Then
                Dim pSize As Size = Size.Ceiling(pGraphics.MeasureString(pText, Font))
                Dim pLeft As Integer = pButton.Right + 2
                If pLeft + pSize.Width > ClientSize.Width Then pLeft = pButton.Left - 2 - pSize.Width
                Dim pBox As New Rectangle(pLeft, (ClientSize.Height - pSize.Height) \ 2, pSize.Width, pSize.Height)
                pGraphics.FillRectangle(Brushes.White, pBox)
                Using pPen As New Pen(ButtonBorderColor)
                    pGraphics.DrawRectangle(pPen, pBox)
                End Using
                Using pBrush As New SolidBrush(ForeColor)
                    pGraphics.DrawString(pText, Font, pBrush, pBox.Left, pBox.Top)
                End Using
            End If
        End Sub

        ''' <summary>
        ''' The frames' MouseDown handlers run first (they pause the player), then the press moves
        ''' Value to the pointer and Scrolled seeks there.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            m_Dragging = True
            Value = XToValue(e.X)
            RaiseEvent Scrolled(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not m_Dragging Then Return
            Dim pOld As Integer = m_Value
            Value = XToValue(e.X)
            If m_Value <> pOld Then RaiseEvent Scrolled(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            m_Dragging = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub
    End Class
End Namespace
