Imports System.Globalization

''' <summary>
''' Tests of the rules the jobs rest on: log parsing, the Mars-to-WGS correction, the clip list, the
''' seek bar's arithmetic, the G-sensor chart and the gauges' indexed slots.
''' </summary>
Public Class RuleTests
    Inherits ClipTests

    ''' <summary>
    ''' Each row pairs a log line with GetRMC's "latitude|longitude|speed|course" string, or
    ''' Nothing. Degree-minute fields become decimal degrees: 2530.0000 gives 25 + 30/60 = 25.5 and
    ''' 12133.0000 gives 121 + 33/60 = 121.55. The speed field of 10 times 1.852 gives 18.52. A
    ''' sentence with status V or too few fields yields Nothing. In the run of joined sentences, the
    ''' first RMC with status A wins over the later V one. S and W make the values negative, an
    ''' empty speed reads as 0 and an empty course stays empty.
    ''' </summary>
    <Theory>
    <InlineData("$GPGGA,123519,2503.1234,N", Nothing)>
    <InlineData("$GPRMC,123519,V,2530.0000,N,12133.0000,E,10,90.5", Nothing)>
    <InlineData("$GPRMC,123519,A,2530.0000,N,12133.0000,E,10", Nothing)>
    <InlineData("12:00 $GPGGA,1,2$GPRMC,123519,A,2530.0000,N,12133.0000,E,10,90.5,230394$GPRMC,1,V", "25.5|121.55|18.52|90.5")>
    <InlineData("$GPRMC,123519,A,2530.0000,S,12133.0000,W,,", "-25.5|-121.55|0|")>
    Public Sub GetRMC_ReadsTheFirstValidRmcSentence(ByVal pLine As String, ByVal pExpected As String)
        Assert.Equal(pExpected, CallMember(m_Frame, "GetRMC", pLine))
    End Sub

    <Fact>
    Public Sub DMtoD_GivesDecimalDegreesWithAPoint()
        ' German culture writes decimals with a comma, so switching to it shows that DMtoD's text
        ' keeps a point whatever the thread culture is.
        Dim pCulture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            ' 2503.1234 gives 25 + 3.1234/60 = 25.05205666…, compared to ten decimal places.
            Assert.Equal(25.0520566666667, Double.Parse(MediaManeger.Tools.DataConvert.DMtoD("2503.1234"), CultureInfo.InvariantCulture), 10)
            Assert.Equal("121.55", MediaManeger.Tools.DataConvert.DMtoD("12133.0000"))
        Finally
            ' The culture is restored in Finally so a failed assert cannot leak de-DE into later
            ' tests.
            Threading.Thread.CurrentThread.CurrentCulture = pCulture
        End Try
    End Sub

    ''' <summary>
    ''' With m_VGA False (mp4) a GSENS line needs three fields, and an empty one reads as 0. With
    ''' m_VGA True (avi) it needs four, and a fourth field of 512 comes with a chart InitialHeight
    ''' of 1024. A pHeight of 0 means the height must stay as it was.
    ''' </summary>
    <Theory>
    <InlineData(False, "$GSENS,12,,-7", "12|0|-7", 0)>
    <InlineData(False, "$GSENS,12,3", Nothing, 0)>
    <InlineData(True, "$GSENS,12,3,-7,512", "12|3|-7|512", 1024)>
    <InlineData(True, "$GSENS,12,3,-7", Nothing, 0)>
    Public Sub GetGENSE_ReadsThreeFieldsForMp4AndFourForAvi(ByVal pVGA As Boolean, ByVal pLine As String, ByVal pExpected As String, ByVal pHeight As Integer)
        Dim pChart As MediaManeger.SystemMonitor.DataChart = GetField(m_Frame, "dataChartG")
        ' The height is read before the call so rows that expect no change can compare against it.
        Dim pOldHeight As Integer = pChart.InitialHeight
        SetField(m_Frame, "m_VGA", pVGA)
        Assert.Equal(pExpected, CallMember(m_Frame, "GetGENSE", pLine))
        Assert.Equal(If(pHeight = 0, pOldHeight, pHeight), pChart.InitialHeight)
    End Sub

    ''' <summary>
    ''' Fills the four corners of the correction cell that holds the point: each corner's X is its
    ''' grid longitude plus 0.001 below and 0.003 above, its Y its grid latitude plus 0.002 left and
    ''' 0.004 right, so the interpolated offsets depend on where in the cell the estimate stands.
    ''' </summary>
    Private Sub FillCell(ByVal pX As Double, ByVal pY As Double)
        Dim pTableX() As Double = GetField(m_Frame, "TableX")
        Dim pTableY() As Double = GetField(m_Frame, "TableY")
        ' Column of the 0.1-degree cell east of 72°: 116.45 gives Truncate(444.5) = 444.
        Dim pA As Integer = Math.Truncate((pX - 72.0) * 10.0)
        ' Row of the cell north of 10°: 39.93 gives Truncate(299.3) = 299.
        Dim pB As Integer = Math.Truncate((pY - 10.0) * 10.0)
        For Each pCorner As Point In New Point() {New Point(0, 0), New Point(1, 0), New Point(1, 1), New Point(0, 1)}
            ' Rows are 660 cells wide, so the cell at (444, 299) has ID 444 + 660 × 299 = 197784.
            Dim pID As Integer = pA + pCorner.X + 660 * (pB + pCorner.Y)
            ' For corner (0, 0) of that cell this stores 72 + 44.4 + 0.001 = 116.401.
            pTableX(pID) = 72.0 + 0.1 * (pA + pCorner.X) + 0.001 + 0.002 * pCorner.Y
            pTableY(pID) = 10.0 + 0.1 * (pB + pCorner.Y) + 0.002 + 0.002 * pCorner.X
        Next
        ' Parse only consults the tables once InitTable is True.
        SetField(m_Frame, "InitTable", True)
    End Sub

    <Fact>
    Public Sub Parse_InterpolatesInsideTheCellOverTenPasses()
        FillCell(116.45, 39.93)
        ' Slots 2 and 3 receive the corrected longitude and latitude, which are read back from the
        ' array after the call.
        Dim pArgs() As Object = {116.45, 39.93, 0.0, 0.0}
        CallMember(m_Frame, "Parse", pArgs)
        ' Ten passes, each halving the distance to the point where the offsets balance (116.45166, 39.93303).
        Assert.Equal(116.4516584, pArgs(2), 0.000001)
        Assert.Equal(39.9330299, pArgs(3), 0.000001)
    End Sub

    ''' <summary>
    ''' The first three points are left untouched even with a filled table and m_Deviation on. The
    ''' last two rows show that switching off either InitTable or m_Deviation leaves the point
    ''' untouched too.
    ''' </summary>
    <Theory>
    <InlineData(138.0, 39.93, True, True)>
    <InlineData(121.55, 25.03, True, True)>
    <InlineData(118.35, 24.45, True, True)>
    <InlineData(116.45, 39.93, False, True)>
    <InlineData(116.45, 39.93, True, False)>
    Public Sub Parse_LeavesThePointOffTheGridInExcludedAreasOrWithoutCorrection(ByVal pX As Double, ByVal pY As Double, ByVal pInitTable As Boolean, ByVal pDeviation As Boolean)
        FillCell(pX, pY)
        ' This overrides the True that FillCell has just set.
        SetField(m_Frame, "InitTable", pInitTable)
        SetField(m_Frame, "m_Deviation", pDeviation)
        Dim pArgs() As Object = {pX, pY, 1.0, 2.0}
        CallMember(m_Frame, "Parse", pArgs)
        ' The seeds 1.0 and 2.0 must survive, so the outputs are not changed.
        Assert.Equal(New Object() {pX, pY, 1.0, 2.0}, pArgs)
    End Sub

    <Fact>
    Public Sub LoadText_ReadsRunsOfDigitsAsAlternateXAndY()
        ' LoadText reads Mars2Wgs.txt from the application's startup folder, so the test writes it
        ' there and deletes it afterwards.
        Dim pFile As String = IO.Path.Combine(Application.StartupPath, "Mars2Wgs.txt")
        IO.File.WriteAllText(pFile, "12034567 x 2512345;" & vbCrLf & "-7300000,,1000000" & vbLf)
        Try
            CallMember(m_Frame, "LoadText")
            Pump(100)
        Finally
            IO.File.Delete(pFile)
        End Try
        Dim pTableX() As Double = GetField(m_Frame, "TableX")
        Dim pTableY() As Double = GetField(m_Frame, "TableY")
        ' Runs of digits are divided by 100000 and assigned alternately to X and Y. Spaces,
        ' letters, semicolons, commas and either line ending only separate the runs. The minus
        ' before 7300000 is not part of a run, so it gives 73.0 and not −73.0.
        Assert.Equal(New Double() {120.34567, 25.12345, 73.0, 10.0}, New Double() {pTableX(0), pTableY(0), pTableX(1), pTableY(1)})
        Assert.True(GetField(m_Frame, "InitTable"))
        ' Loading the table also enables PanelMain again.
        Assert.True(CType(GetField(m_Frame, "PanelMain"), Control).Enabled)
    End Sub

    <Fact>
    Public Sub SearchMediaFiles_ListsMp4BeforeAviAndMarksReadOnlyFiles()
        Dim pMixed As String = IO.Path.Combine(m_Folder, "mixed")
        ' A folder named like a clip must be searched into and not listed, as c.mp4 inside it
        ' shows.
        IO.Directory.CreateDirectory(IO.Path.Combine(pMixed, "sub.mp4"))
        IO.Directory.CreateDirectory(IO.Path.Combine(m_Folder, "vga"))
        WriteClip(IO.Path.Combine(pMixed, "a.mp4"), 10)
        WriteClip(IO.Path.Combine(pMixed, "ro.mp4"), 10)
        IO.File.SetAttributes(IO.Path.Combine(pMixed, "ro.mp4"), IO.FileAttributes.ReadOnly)
        IO.File.WriteAllBytes(IO.Path.Combine(pMixed, "empty.mp4"), New Byte() {})
        WriteClip(IO.Path.Combine(pMixed, "b.avi"), 10)
        WriteClip(IO.Path.Combine(pMixed, "sub.mp4", "c.mp4"), 10)
        WriteClip(IO.Path.Combine(m_Folder, "vga", "v.avi"), 10)
        Dim pTable As Data.DataTable = GetField(m_Frame, "m_DataTable")
        Dim pReverse As Control = GetField(m_Frame, "Reversebtn")

        ' m_VGA starts True so the test can show that finding mp4 clips clears it.
        SetField(m_Frame, "m_VGA", True)
        CallMember(m_Frame, "SearchMediaFiles", pMixed)
        Dim pRows As New List(Of String)
        For Each pRow As Data.DataRow In pTable.Rows
            pRows.Add(pRow("Filename") & " " & pRow("Type"))
        Next
        ' Sorting makes the assert independent of the order the rows were added. The list shows
        ' that empty.mp4 and b.avi are left out once mp4 clips exist, and that the read-only clip
        ' is typed EVENT.
        pRows.Sort()
        Assert.Equal(New String() {"a NORMAL", "c NORMAL", "ro EVENT"}, pRows)
        Assert.False(GetField(m_Frame, "m_VGA"))
        Assert.True(pReverse.Enabled)

        ' The table is cleared because the second search adds rows to it, and the check reads row
        ' 0.
        pTable.Clear()
        CallMember(m_Frame, "SearchMediaFiles", IO.Path.Combine(m_Folder, "vga"))
        Assert.Equal("v", pTable.Rows(0)("Filename"))
        Assert.True(GetField(m_Frame, "m_VGA"))
        ' A folder with only avi clips sets m_VGA and disables Reversebtn.
        Assert.False(pReverse.Enabled)
    End Sub

    ''' <summary>
    ''' Opens a clip of the given length in the main player and holds it paused.
    ''' </summary>
    Private Function OpenPaused(ByVal pSeconds As Integer) As AxWMPLib.AxWindowsMediaPlayer
        ' The length is part of the name, so each clip length gets its own file.
        Dim pFile As String = IO.Path.Combine(m_Folder, "RuleTests" & pSeconds & ".mp4")
        WriteClip(pFile, pSeconds)
        Player.URL = pFile
        Player.Ctlcontrols.pause()
        Return Player
    End Function

    <Fact>
    Public Sub PlayBar_Scrolled_SeeksToThePercentageOrResetsWithoutLength()
        Dim pBar As MediaManeger.ucMediaSlider.MediaSlider = GetField(m_Frame, "PlayBar")
        Dim pPlayer As AxWMPLib.AxWindowsMediaPlayer = OpenPaused(180)
        pBar.Value = 25
        CallMember(m_Frame, "PlayBar_Scrolled", pBar, EventArgs.Empty)
        ' 25 % of 180 seconds seeks to 45 seconds.
        Assert.Equal(45.0, pPlayer.Ctlcontrols.currentPosition)

        OpenPaused(0)
        pBar.Value = 25
        CallMember(m_Frame, "PlayBar_Scrolled", pBar, EventArgs.Empty)
        ' With a zero-length clip there is nothing to seek, so the bar goes back to 0.
        Assert.Equal(0, pBar.Value)
    End Sub

    <Fact>
    Public Sub PlayBar_FlyOutInfo_ShowsMinutesAndSeconds()
        ' The text comes back through the ByRef slot of the argument array.
        Dim pArgs() As Object = {Nothing}
        CallMember(m_Frame, "PlayBar_FlyOutInfo", pArgs)
        Assert.Equal("0:00", pArgs(0))

        OpenPaused(180).Ctlcontrols.currentPosition = 125
        CallMember(m_Frame, "PlayBar_FlyOutInfo", pArgs)
        ' 125 seconds gives 2 minutes and 5 seconds, with the minutes unpadded and the seconds
        ' padded to two digits.
        Assert.Equal("2:05", pArgs(0))
    End Sub

    <Fact>
    Public Sub DataChart_KeepsHalfTheWidthAndClearsAllSeries()
        Dim pChart As MediaManeger.SystemMonitor.DataChart = GetField(m_Frame, "dataChartG")
        ' The chart keeps half its client width in samples per series.
        Dim pKept As Integer = pChart.ClientRectangle.Width \ 2
        For i As Integer = 1 To pKept + 5
            pChart.UpdateChart(i, -i, 2 * i)
        Next
        Dim pX As Collections.ArrayList = GetField(pChart, "_arrayListX")
        Dim pY As Collections.ArrayList = GetField(pChart, "_arrayListY")
        Dim pZ As Collections.ArrayList = GetField(pChart, "_arrayListZ")
        Assert.Equal(New Integer() {pKept, pKept, pKept}, New Integer() {pX.Count, pY.Count, pZ.Count})
        ' Five samples beyond the limit push out samples 1 to 5, so the oldest kept X is 6, with Y
        ' −6 and Z 12.
        Assert.Equal(New Object() {6.0, -6.0, 12.0}, New Object() {pX(0), pY(0), pZ(0)})

        pChart.Clear()
        ' Clear empties the same three lists read above.
        Assert.Equal(New Integer() {0, 0, 0}, New Integer() {pX.Count, pY.Count, pZ.Count})
    End Sub

    <Fact>
    Public Sub DataChart_StickChartDrawsTheNewestSampleAtTheRightEdge()
        Dim pChart As New MediaManeger.SystemMonitor.DataChart With {.Size = New Size(100, 50)}
        pChart.UpdateChart(500, 500, 500)
        Using pBitmap As New Bitmap(100, 50), pGraphics As Graphics = Graphics.FromImage(pBitmap)
            CallMember(pChart, "OnPaint", New PaintEventArgs(pGraphics, pChart.ClientRectangle))
            ' One sample of 500 on a 100 × 50 chart must colour pixel (98, 45) blue, at the right
            ' edge.
            Assert.Equal(Color.Blue.ToArgb(), pBitmap.GetPixel(98, 45).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub DashboardView_IndexedPropertiesUseTheNamedSlot()
        Dim pSpeed As MediaManeger.DashboardControl.DashboardView = GetField(m_Frame, "DashboardView1")
        ' Range_Idx chooses which slot RangeEndValue reads and writes.
        pSpeed.Range_Idx = 2
        Assert.Equal(240.0F, pSpeed.RangeEndValue)
        pSpeed.RangeEndValue = 200
        ' Only slot 2 changes, from 240 to 200.
        Assert.Equal(New Single() {90, 150, 200, 0, 0}, pSpeed.RangesEndValue)

        Dim pCompass As MediaManeger.DashboardControl.DashboardView = GetField(m_Frame, "DashboardView2")
        pCompass.Cap_Idx = 1
        ' Cap_Idx 1 selects the second caption in CapsText.
        Assert.Equal("東", pCompass.CapText)
        pCompass.CapText = "E"
        Assert.Equal(New String() {"北", "E", "南", "西", ""}, pCompass.CapsText)
    End Sub
End Class

''' <summary>
''' The seek bar alone, since in the main form its Scrolled handler seeks the player.
''' </summary>
Public Class MediaSliderTests

    <Fact>
    Public Sub MediaSlider_RaisesScrolledOnlyForTheMouse()
        Dim pSlider As New MediaManeger.ucMediaSlider.MediaSlider With {.Size = New Size(101, 20)}
        Dim pScrolled As Integer = 0
        AddHandler pSlider.Scrolled, Sub(sender, e) pScrolled += 1
        ' OnMouseDown is overridable, so invoking Control's method through reflection runs the
        ' slider's own handler. A press at x 25 on a 101-pixel slider gives Value 25.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pSlider, {New MouseEventArgs(MouseButtons.Left, 1, 25, 10, 0)})
        Assert.Equal(25, pSlider.Value)
        Assert.Equal(1, pScrolled)

        pSlider.Value = 60
        ' Setting Value from code must not raise Scrolled, so the count stays at 1.
        Assert.Equal(1, pScrolled)
    End Sub
End Class
