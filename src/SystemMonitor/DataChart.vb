' Custom control that keeps a rolling history of three-valued samples and paints them as either
' vertical sticks or polylines, with an optional grid. UpdateChart appends one value to each of
' three parallel lists, drops the oldest once the control is full, and requests a repaint. OnPaint
' rescales every series against its own running maximum each time it draws. The colour, grid,
' height and chart-type properties only take effect on the next paint.
Namespace SystemMonitor
Partial Public Class DataChart

    ''' <summary>
    ''' The three lists are parallel: index i in each holds one sample's X, Y and Z, so every add,
    ''' removal and clear touches all three together.
    ''' </summary>
    Private _arrayListX As System.Collections.ArrayList
    Private _arrayListY As System.Collections.ArrayList
    Private _arrayListZ As System.Collections.ArrayList
    Private _colorLineX As Color
    Private _colorLineY As Color
    Private _colorLineZ As Color
    Private _colorGrid As Color
    ''' <summary>
    ''' Floor for each series' scaling maximum, so small values are not stretched to full height.
    ''' </summary>
    Private _yMaxInit As Integer
    ''' <summary>
    ''' Grid spacing in pixels; zero turns the grid off.
    ''' </summary>
    Private _gridPixel As Integer
    Private _chartType As ChartType

    Public Sub New()
        InitializeComponent()
        Me.BackColor = Color.Silver
        _colorLineX = Color.Red
        _colorLineY = Color.Green
        _colorLineZ = Color.Blue
        _colorGrid = Color.Yellow
        _yMaxInit = 1000
        _gridPixel = 0
        _chartType = ChartType.Stick
        _arrayListX = New System.Collections.ArrayList
        _arrayListY = New System.Collections.ArrayList
        _arrayListZ = New System.Collections.ArrayList
    End Sub

    ''' <summary>
    ''' Capacity is half the client width because each sample occupies 2 pixels horizontally. For a
    ''' width of 300, up to 150 samples are kept, and adding the 151st first drops index 0 from all
    ''' three lists.
    ''' </summary>
    Public Sub UpdateChart(ByVal dx As Double, ByVal dy As Double, ByVal dz As Double)
        Dim rect As Rectangle = Me.ClientRectangle
        Dim width As Integer = rect.Width \ 2
        If _arrayListX.Count >= width Then
            _arrayListX.RemoveAt(0)
            _arrayListY.RemoveAt(0)
            _arrayListZ.RemoveAt(0)
        End If

        _arrayListX.Add(dx)
        _arrayListY.Add(dy)
        _arrayListZ.Add(dz)

        ' Triggers OnPaint so the new sample appears.
        Invalidate()
    End Sub

    ''' <summary>
    ''' Empties all three series at once so they stay the same length, then repaints.
    ''' </summary>
    Public Sub Clear()
        _arrayListX.Clear()
        _arrayListY.Clear()
        _arrayListZ.Clear()

        Invalidate()
    End Sub

    <System.ComponentModel.Description("Gets or sets the current LineX Color in chart"), _
    System.ComponentModel.Category("DataChart")> _
    Public Property LineXColor() As Color
        Get
            Return _colorLineX
        End Get
        Set(ByVal Value As Color)
            _colorLineX = Value
        End Set
    End Property

    <System.ComponentModel.Description("Gets or sets the current LineY Color in chart"), _
    System.ComponentModel.Category("DataChart")> _
    Public Property LineYColor() As Color
        Get
            Return _colorLineY
        End Get
        Set(ByVal Value As Color)
            _colorLineY = Value
        End Set
    End Property

    <System.ComponentModel.Description("Gets or sets the current LineZ Color in chart"), _
     System.ComponentModel.Category("DataChart")> _
    Public Property LineZColor() As Color
        Get
            Return _colorLineZ
        End Get
        Set(ByVal Value As Color)
            _colorLineZ = Value
        End Set
    End Property

    <System.ComponentModel.Description("Gets or sets the current Grid Color in chart"), _
     System.ComponentModel.Category("DataChart")> _
     Public Property GridColor() As Color
        Get
            Return _colorGrid
        End Get
        Set(ByVal Value As Color)
            _colorGrid = Value
        End Set
    End Property

    <System.ComponentModel.Description("Gets or sets the initial maximum Height for sticks in chart"), _
     System.ComponentModel.Category("DataChart")> _
     Public Property InitialHeight() As Integer
        Get
            Return _yMaxInit
        End Get
        Set(ByVal Value As Integer)
            _yMaxInit = Value
        End Set
    End Property

    <System.ComponentModel.Description("Gets or sets the current chart Type for stick or Line"), _
     System.ComponentModel.Category("DataChart")> _
     Public Property ChartType() As ChartType
        Get
            Return _chartType
        End Get
        Set(ByVal Value As ChartType)
            _chartType = Value
        End Set
    End Property

    <System.ComponentModel.Description("Enables grid drawing with spacing of the Pixel number"), _
    System.ComponentModel.Category("DataChart")> _
    Public Property GridPixels() As Integer
        Get
            Return _gridPixel
        End Get
        Set(ByVal Value As Integer)
            _gridPixel = Value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' With no samples nothing is drawn, not even the background or grid.
        Dim n As Integer = _arrayListX.Count
        If n = 0 Then Exit Sub
        Dim factorX As Double = 0
        Dim factorY As Double = 0
        Dim factorZ As Double = 0
        ' Each maximum starts at InitialHeight and only rises if a sample exceeds it, so the scale
        ' never magnifies beyond height / InitialHeight.
        Dim maxValueX As Double = InitialHeight
        Dim maxValueY As Double = InitialHeight
        Dim maxValueZ As Double = InitialHeight
        Dim valueX As Double = 0
        Dim valueY As Double = 0
        Dim valueZ As Double = 0

        For i As Integer = 0 To n - 1
            valueX = Convert.ToDouble(_arrayListX.Item(i))
            If valueX > maxValueX Then
                maxValueX = valueX
            End If

            valueY = Convert.ToDouble(_arrayListY.Item(i))
            If valueY > maxValueY Then
                maxValueY = valueY
            End If

            valueZ = Convert.ToDouble(_arrayListZ.Item(i))
            If valueZ > maxValueZ Then
                maxValueZ = valueZ
            End If
        Next i

        ' Each factor maps a series' maximum to the full client height. With a height of 200 and a
        ' maximum of 1000, the factor is 0.2, so a value of 500 is drawn 100 pixels up. The zero
        ' check keeps a zero maximum from causing a division by zero.
        Dim rect As Rectangle = Me.ClientRectangle

        ' Normalize 
        factorX = If(maxValueX = 0, 1, (rect.Height / maxValueX))
        factorY = If(maxValueY = 0, 1, (rect.Height / maxValueY))
        factorZ = If(maxValueZ = 0, 1, (rect.Height / maxValueZ))

        Dim x1 As Integer = 0
        ' y1 is the bottom edge; values are plotted upward by subtracting their scaled size from
        ' it.
        Dim y1 As Integer = rect.Height
        Dim lines As Integer
        Dim rows As Integer
        Dim x2 As Integer, y2 As Integer
        Dim penGrid As Pen = Nothing
        Dim penX As Pen = Nothing
        Dim penY As Pen = Nothing
        Dim penZ As Pen = Nothing

        e.Graphics.Clear(Me.BackColor)
        ' With a spacing of 25 and a height of 100, rows is 4, so horizontal lines fall at 25, 50
        ' and 75, leaving out the edges.
        If GridPixels <> 0 Then

            penGrid = New Pen(Me.GridColor, 1)

            ' vertical lines
            lines = rect.Width \ GridPixels
            ' horizantal lines
            rows = rect.Height \ GridPixels

            For i As Integer = 1 To lines
                e.Graphics.DrawLine(penGrid, i * GridPixels, 0, i * GridPixels, y1)
            Next

            For i As Integer = 1 To rows - 1
                e.Graphics.DrawLine(penGrid, 0, i * GridPixels, rect.Width, i * GridPixels)
            Next

        End If
        ' All three series share the same x for a sample, so Y overdraws X and Z overdraws both
        ' where they overlap.
        If Me.ChartType = ChartType.Stick Then
            penX = New Pen(Me.LineXColor, 2)
            penY = New Pen(Me.LineYColor, 2)
            penZ = New Pen(Me.LineZColor, 2)
            ' Sticks start at the right edge with the newest sample and run leftwards.
            x1 = rect.Width
            For i As Integer = n - 1 To 0 Step -1
                ' Sample i sits 2 × (n − i) pixels left of the right edge. The newest sample, at n
                ' − 1, lands at width − 2, and each older one steps 2 pixels further left.
                x2 = x1 - (2 * (n - i))
                ' Stops once samples would fall at or past the left edge.
                If x2 <= 0 Then Exit For
                y2 = CInt(Fix(y1 - factorX * Convert.ToDouble(_arrayListX.Item(i))))
                e.Graphics.DrawLine(penX, x2, y1, x2, y2)

                x2 = x1 - (2 * (n - i))
                If x2 <= 0 Then Exit For
                y2 = CInt(Fix(y1 - factorY * Convert.ToDouble(_arrayListY.Item(i))))
                e.Graphics.DrawLine(penY, x2, y1, x2, y2)

                x2 = x1 - (2 * (n - i))
                If x2 <= 0 Then Exit For
                y2 = CInt(Fix(y1 - factorZ * Convert.ToDouble(_arrayListZ.Item(i))))
                e.Graphics.DrawLine(penZ, x2, y1, x2, y2)
            Next i
        ElseIf Me.ChartType = ChartType.Line Then

            ' In line mode x1 is still 0, so the points run from the left edge rightwards instead.
            penX = New Pen(Me.LineXColor, 1)
            penY = New Pen(Me.LineYColor, 1)
            penZ = New Pen(Me.LineZColor, 1)

            ' The newest sample is placed at x = 2.
            Dim x0 As Integer = x1 + 2
            Dim y0 As Integer = CInt(Fix(y1 - factorX * Convert.ToDouble(_arrayListX.Item(n - 1))))

            Dim xx0 As Integer = x1 + 2
            Dim yy0 As Integer = CInt(Fix(y1 - factorY * Convert.ToDouble(_arrayListY.Item(n - 1))))

            Dim xxx0 As Integer = x1 + 2
            Dim yyy0 As Integer = CInt(Fix(y1 - factorZ * Convert.ToDouble(_arrayListZ.Item(n - 1))))


            ' The arrays have n + 1 slots: indexes 0 to n − 1 hold the samples and index n holds
            ' an extra anchor point.
            Dim arrayPoint(n) As Point
            Dim arrayPointY(n) As Point
            Dim arrayPointZ(n) As Point

            ' The anchor at index n is (0, half the height), so each polyline ends there after its
            ' newest sample.
            arrayPoint.SetValue(New Point(x1, CInt(y1 / 2)), n)
            arrayPointY.SetValue(New Point(x1, CInt(y1 / 2)), n)
            arrayPointZ.SetValue(New Point(x1, CInt(y1 / 2)), n)
            arrayPoint.SetValue(New Point(x0, y0), (n - 1))
            arrayPointY.SetValue(New Point(xx0, yy0), (n - 1))
            arrayPointZ.SetValue(New Point(xxx0, yyy0), (n - 1))

            ' Sample i sits at 2 × (n − i), so older samples lie further right. With n = 3, index
            ' 1 is at x = 4 and index 0 at x = 6.
            For i As Integer = n - 2 To 0 Step -1

                x2 = x1 + (2 * (n - i))

                y2 = CInt(Fix(y1 - factorX * Convert.ToDouble(_arrayListX.Item(i))))
                arrayPoint.SetValue(New Point(x2, y2), i)

                x2 = x1 + (2 * (n - i))

                y2 = CInt(Fix(y1 - factorY * Convert.ToDouble(_arrayListY.Item(i))))
                arrayPointY.SetValue(New Point(x2, y2), i)

                x2 = x1 + (2 * (n - i))

                y2 = CInt(Fix(y1 - factorZ * Convert.ToDouble(_arrayListZ.Item(i))))
                arrayPointZ.SetValue(New Point(x2, y2), i)
            Next i

            ' Because the arrays always have n + 1 ≥ 2 points here, DrawLines receives at least
            ' one segment.
            If arrayPoint.Length > 1 Then
                e.Graphics.DrawLines(penX, arrayPoint)
                e.Graphics.DrawLines(penY, arrayPointY)
                e.Graphics.DrawLines(penZ, arrayPointZ)
            End If

        End If
        ' Only the pens created for the grid or the chosen chart type are non-Nothing, so each one
        ' is disposed only if it was made.
        If penGrid IsNot Nothing Then penGrid.Dispose()
        If penX IsNot Nothing Then penX.Dispose()
        If penY IsNot Nothing Then penY.Dispose()
        If penZ IsNot Nothing Then penZ.Dispose()
    End Sub
End Class
End Namespace
