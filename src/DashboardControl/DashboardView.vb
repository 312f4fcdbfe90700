Namespace DashboardControl
    ''' <summary>
    ''' A round gauge: a base arc, up to five coloured range bands, scale lines and numbers, up to
    ''' five caps (texts at fixed points), a needle at Value and a readout of the Text. Angles are
    ''' in degrees clockwise from three o'clock, as GDI+ draws arcs, so MinValue lies at
    ''' BaseArcStart and MaxValue at BaseArcStart + BaseArcSweep.
    ''' </summary>
    Public Class DashboardView
        Inherits Control

        Public Enum NeedleColorEnum
            Red
            Blue
        End Enum

        Public Enum Alignment
            Left
            Right
        End Enum

        Private m_Value As Single

        Public Sub New()
            Me.DoubleBuffered = True
        End Sub

        ''' <summary>
        ''' The reading the needle points at; setting it repaints.
        ''' </summary>
        Public Property Value() As Single
            Get
                Return m_Value
            End Get
            Set(ByVal Value As Single)
                m_Value = Value
                Invalidate()
            End Set
        End Property

        Public Property MinValue As Single
        Public Property MaxValue As Single
        Public Property Center As Point

        Public Property BaseArcColor As Color
        Public Property BaseArcRadius As Integer
        Public Property BaseArcStart As Integer
        Public Property BaseArcSweep As Integer
        Public Property BaseArcWidth As Integer

        ''' <summary>
        ''' Five range slots, each a band from its start to its end value between its two radii.
        ''' </summary>
        Public Property RangesEnabled As Boolean() = New Boolean(4) {}
        Public Property RangesColor As Color() = New Color(4) {}
        Public Property RangesStartValue As Single() = New Single(4) {}
        Public Property RangesEndValue As Single() = New Single(4) {}
        Public Property RangesInnerRadius As Integer() = New Integer(4) {}
        Public Property RangesOuterRadius As Integer() = New Integer(4) {}

        ''' <summary>
        ''' The range slot that RangeEnabled, RangeColor and the other Range properties read and write.
        ''' </summary>
        Public Property Range_Idx As Short

        Public Property RangeEnabled() As Boolean
            Get
                Return RangesEnabled(Range_Idx)
            End Get
            Set(ByVal Value As Boolean)
                RangesEnabled(Range_Idx) = Value
            End Set
        End Property

        Public Property RangeColor() As Color
            Get
                Return RangesColor(Range_Idx)
            End Get
            Set(ByVal Value As Color)
                RangesColor(Range_Idx) = Value
            End Set
        End Property

        Public Property RangeStartValue() As Single
            Get
                Return RangesStartValue(Range_Idx)
            End Get
            Set(ByVal Value As Single)
                RangesStartValue(Range_Idx) = Value
            End Set
        End Property

        Public Property RangeEndValue() As Single
            Get
                Return RangesEndValue(Range_Idx)
            End Get
            Set(ByVal Value As Single)
                RangesEndValue(Range_Idx) = Value
            End Set
        End Property

        Public Property RangeInnerRadius() As Integer
            Get
                Return RangesInnerRadius(Range_Idx)
            End Get
            Set(ByVal Value As Integer)
                RangesInnerRadius(Range_Idx) = Value
            End Set
        End Property

        Public Property RangeOuterRadius() As Integer
            Get
                Return RangesOuterRadius(Range_Idx)
            End Get
            Set(ByVal Value As Integer)
                RangesOuterRadius(Range_Idx) = Value
            End Set
        End Property

        ''' <summary>
        ''' Five caps: each text is drawn with its top left corner at its position, in its colour.
        ''' </summary>
        Public Property CapsText As String() = New String(4) {}
        Public Property CapsPosition As Point() = New Point(4) {}
        Public Property CapColors As Color() = New Color(4) {}

        ''' <summary>
        ''' The cap slot that CapText and CapPosition read and write.
        ''' </summary>
        Public Property Cap_Idx As Short

        Public Property CapText() As String
            Get
                Return CapsText(Cap_Idx)
            End Get
            Set(ByVal Value As String)
                CapsText(Cap_Idx) = Value
            End Set
        End Property

        Public Property CapPosition() As Point
            Get
                Return CapsPosition(Cap_Idx)
            End Get
            Set(ByVal Value As Point)
                CapsPosition(Cap_Idx) = Value
            End Set
        End Property

        ''' <summary>
        ''' Major lines every ScaleLinesMajorStepValue from MinValue, ScaleLinesMinorNumOf minor
        ''' lines evenly between two majors, and the inter line halfway between them.
        ''' </summary>
        Public Property ScaleLinesMajorStepValue As Single
        Public Property ScaleLinesMajorInnerRadius As Integer
        Public Property ScaleLinesMajorOuterRadius As Integer
        Public Property ScaleLinesMajorWidth As Integer
        Public Property ScaleLinesMajorColor As Color
        Public Property ScaleLinesMinorNumOf As Integer
        Public Property ScaleLinesMinorInnerRadius As Integer
        Public Property ScaleLinesMinorOuterRadius As Integer
        Public Property ScaleLinesMinorWidth As Integer
        Public Property ScaleLinesMinorColor As Color
        Public Property ScaleLinesInterInnerRadius As Integer
        Public Property ScaleLinesInterOuterRadius As Integer
        Public Property ScaleLinesInterWidth As Integer
        Public Property ScaleLinesInterColor As Color

        ''' <summary>
        ''' Numbers are centred at ScaleNumbersRadius beside the major lines, from the line
        ''' ScaleNumbersStartScaleLine (0 is MinValue) on every ScaleNumbersStepScaleLines lines,
        ''' turned by ScaleNumbersRotation degrees. A format of Nothing writes the plain value.
        ''' </summary>
        Public Property ScaleNumbersRadius As Integer
        Public Property ScaleNumbersColor As Color
        Public Property ScaleNumbersFormat As String
        Public Property ScaleNumbersRotation As Integer
        Public Property ScaleNumbersStartScaleLine As Integer
        Public Property ScaleNumbersStepScaleLines As Integer

        ''' <summary>
        ''' Type 0 is a plain line to the reading; any other type is a compass needle whose tail,
        ''' opposite the reading, is drawn in NeedleColor2. The hub takes NeedleColor2 too.
        ''' </summary>
        Public Property NeedleType As Short
        Public Property NeedleRadius As Integer
        Public Property NeedleWidth As Integer
        Public Property NeedleColor1 As NeedleColorEnum
        Public Property NeedleColor2 As Color

        ''' <summary>
        ''' The Text is a readout of TotalCharCount characters below the centre, in ForeColor on
        ''' BackColor, padded on the left when aligned Right. A text longer than the readout, such as
        ''' the designer's name for the control, is not a reading and is not drawn.
        ''' </summary>
        Public Property TextAlignment As Alignment
        Public Property TotalCharCount As Short

        Private Function ValueToAngle(ByVal pValue As Single) As Single
            Return BaseArcStart + (pValue - MinValue) * BaseArcSweep / (MaxValue - MinValue)
        End Function

        Private Function PointAt(ByVal pAngle As Single, ByVal pRadius As Single) As PointF
            Dim pRad As Double = pAngle * Math.PI / 180
            Return New PointF(CSng(Center.X + pRadius * Math.Cos(pRad)), CSng(Center.Y + pRadius * Math.Sin(pRad)))
        End Function

        Private Function Circle(ByVal pRadius As Single) As RectangleF
            Return New RectangleF(Center.X - pRadius, Center.Y - pRadius, 2 * pRadius, 2 * pRadius)
        End Function

        Private Sub DrawScaleLine(ByVal g As Graphics, ByVal pColor As Color, ByVal pWidth As Integer, ByVal pValue As Single, ByVal pInner As Integer, ByVal pOuter As Integer)
            Dim pAngle As Single = ValueToAngle(pValue)
            Using pPen As New Pen(pColor, pWidth)
                g.DrawLine(pPen, PointAt(pAngle, pInner), PointAt(pAngle, pOuter))
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            ' Bands first, so that the base arc and the scale lines lie on them.
            For i As Integer = 0 To 4
                If RangesEnabled(i) Then
                    Using pPen As New Pen(RangesColor(i), RangesOuterRadius(i) - RangesInnerRadius(i))
                        g.DrawArc(pPen, Circle((RangesInnerRadius(i) + RangesOuterRadius(i)) / 2), ValueToAngle(RangesStartValue(i)), ValueToAngle(RangesEndValue(i)) - ValueToAngle(RangesStartValue(i)))
                    End Using
                End If
            Next
            Using pPen As New Pen(BaseArcColor, BaseArcWidth)
                g.DrawArc(pPen, Circle(BaseArcRadius), BaseArcStart, BaseArcSweep)
            End Using

            Dim pCentred As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Dim pMinorStep As Single = ScaleLinesMajorStepValue / (ScaleLinesMinorNumOf + 1)
            Dim pLine As Integer = 0
            Dim pMajor As Single = MinValue
            Do While pMajor <= MaxValue
                For j As Integer = 1 To ScaleLinesMinorNumOf
                    If pMajor + j * pMinorStep < MaxValue Then DrawScaleLine(g, ScaleLinesMinorColor, ScaleLinesMinorWidth, pMajor + j * pMinorStep, ScaleLinesMinorInnerRadius, ScaleLinesMinorOuterRadius)
                Next
                If pMajor + ScaleLinesMajorStepValue / 2 < MaxValue Then DrawScaleLine(g, ScaleLinesInterColor, ScaleLinesInterWidth, pMajor + ScaleLinesMajorStepValue / 2, ScaleLinesInterInnerRadius, ScaleLinesInterOuterRadius)
                DrawScaleLine(g, ScaleLinesMajorColor, ScaleLinesMajorWidth, pMajor, ScaleLinesMajorInnerRadius, ScaleLinesMajorOuterRadius)
                If pLine >= ScaleNumbersStartScaleLine AndAlso (pLine - ScaleNumbersStartScaleLine) Mod ScaleNumbersStepScaleLines = 0 Then
                    Dim pAt As PointF = PointAt(ValueToAngle(pMajor), ScaleNumbersRadius)
                    g.TranslateTransform(pAt.X, pAt.Y)
                    g.RotateTransform(ScaleNumbersRotation)
                    Using pBrush As New SolidBrush(ScaleNumbersColor)
                        g.DrawString(pMajor.ToString(ScaleNumbersFormat), Font, pBrush, 0, 0, pCentred)
                    End Using
                    g.ResetTransform()
                End If
                pLine += 1
                pMajor = MinValue + pLine * ScaleLinesMajorStepValue
            Loop

            For i As Integer = 0 To 4
                If Not String.IsNullOrEmpty(CapsText(i)) Then
                    Using pBrush As New SolidBrush(CapColors(i))
                        g.DrawString(CapsText(i), Font, pBrush, CapsPosition(i))
                    End Using
                End If
            Next

            If Text.Length <= TotalCharCount Then
                Dim pText As String = If(TextAlignment = Alignment.Right, Text.PadLeft(TotalCharCount), Text.PadRight(TotalCharCount))
                Using pFont As New Font(FontFamily.GenericMonospace, Font.Size + 2, FontStyle.Bold), pBack As New SolidBrush(BackColor), pBrush As New SolidBrush(ForeColor)
                    Dim pSize As SizeF = g.MeasureString(pText, pFont)
                    g.FillRectangle(pBack, Center.X - pSize.Width / 2 - 2, Center.Y + BaseArcRadius \ 2 - pSize.Height / 2, pSize.Width + 4, pSize.Height)
                    g.DrawString(pText, pFont, pBrush, Center.X, Center.Y + BaseArcRadius \ 2, pCentred)
                End Using
            End If

            Dim pAngle As Single = ValueToAngle(Value)
            Dim pTip As PointF = PointAt(pAngle, NeedleRadius)
            If NeedleType = 0 Then
                Using pPen As New Pen(Color.FromName(NeedleColor1.ToString()), NeedleWidth)
                    g.DrawLine(pPen, Center, pTip)
                End Using
            Else
                Dim pLeft As PointF = PointAt(pAngle - 90, NeedleWidth * 2)
                Dim pRight As PointF = PointAt(pAngle + 90, NeedleWidth * 2)
                Using pBrush As New SolidBrush(Color.FromName(NeedleColor1.ToString()))
                    g.FillPolygon(pBrush, New PointF() {pTip, pLeft, pRight})
                End Using
                Using pBrush As New SolidBrush(NeedleColor2)
                    g.FillPolygon(pBrush, New PointF() {PointAt(pAngle + 180, NeedleRadius), pLeft, pRight})
                End Using
            End If
            Using pBrush As New SolidBrush(NeedleColor2)
                g.FillEllipse(pBrush, Circle(NeedleWidth * 2))
            End Using
            pCentred.Dispose()
            MyBase.OnPaint(e)
        End Sub

    End Class
End Namespace
