Imports WMPLib.WMPPlayState

''' <summary>
''' One test a job of the program, run through its own main form as the program joins its parts.
''' </summary>
Public Class JobTests
    Inherits ClipTests

    ''' <summary>
    ''' Runs entirely on the state the ProgramAccess constructor leaves after showing the form and
    ''' pumping once, with no clip loaded.
    ''' </summary>
    <Fact>
    Public Sub StartLoadsTheGaugesAndTheMapAndClosesTheEmptyZoomDialog()
        Assert.Equal(FormBorderStyle.None, m_Form.FormBorderStyle)
        ' RangesEndValue holds five entries, and the last two are expected to be zero.
        Assert.Equal(New Single() {90, 150, 240, 0, 0}, GetField(m_Frame, "DashboardView1").RangesEndValue)
        Assert.Equal("北", GetField(m_Frame, "DashboardView2").CapsText(0))
        Assert.True(GetField(m_Frame, "_MapOn"))
        ' The zoom dialog is already created when the form starts, but it is not showing.
        Assert.False(CType(GetField(m_Frame, "m_DlgZoom"), Form).Visible)
    End Sub

    ''' <summary>
    ''' Only the read-only attribute tells the two clips apart, because both are ten-second MP4s.
    ''' </summary>
    <Fact>
    Public Sub FolderButtonListsTheClipsWithReadOnlyOnesAsEvents()
        WriteClip(m_Folder & "/FILE0001.mp4", 10)
        WriteClip(m_Folder & "/FILE0002.mp4", 10)
        IO.File.SetAttributes(m_Folder & "/FILE0002.mp4", IO.FileAttributes.ReadOnly)
        Dim pDialog As FolderBrowserDialog = GetField(m_Frame, "FolderBrowserDialog1")
        pDialog.SelectedPath = m_Folder
        ' Scheduled before the click because pbMovieFolder's click shows the folder dialog modally
        ' and does not return until the dialog closes; the timer then presses the topmost form's
        ' accept button to take SelectedPath.
        Later(Sub() Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick())
        CallMember(GetField(m_Frame, "pbMovieFolder"), "OnClick", EventArgs.Empty)
        ' Lets the grid fill and the tab switch before the checks.
        Pump(200)

        Dim pGrid As DataGridView = GetField(m_Frame, "dgvFiles")
        ' Single fails unless exactly one row is named FILE0002, so it also shows that cell 0
        ' holds the name without its extension.
        Dim pEvent As DataGridViewRow = pGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value = "FILE0002")
        Assert.Equal(2, pGrid.Rows.Count)
        Assert.Equal("EVENT", pEvent.Cells(3).Value)
        Assert.Equal(Color.Red, pEvent.DefaultCellStyle.ForeColor)
        ' Column 2 holds the clip path, as the Player.URL check in the transport test shows, and
        ' it stays hidden.
        Assert.False(pGrid.Columns(2).Visible)
        Assert.Same(GetField(m_Frame, "tpFiles"), GetField(m_Frame, "TabControl1").SelectedTab)
    End Sub

    ''' <summary>
    ''' The AVI sits in a Video subfolder, while its GPS and GSN logs share its number and sit one
    ''' folder up.
    ''' </summary>
    <Fact>
    Public Sub ClickingARowReadsTheAviLogsDrawsTheRouteAndPlays()
        IO.Directory.CreateDirectory(m_Folder & "/Video")
        WriteClip(m_Folder & "/Video/SCVR0001.avi", 30)
        IO.File.WriteAllLines(m_Folder & "/GPS0001.txt", {RMC(0), RMC(1)})
        IO.File.WriteAllLines(m_Folder & "/GSN0001.txt", {"$GSENS,16,-8,0,2"})
        ' Lists the folder directly, bypassing the folder dialog.
        CallMember(m_Frame, "SearchMediaFiles", m_Folder & "/Video")
        ClickRow(0)
        Pump(200)

        ' The single $GSENS line becomes one entry.
        Assert.Equal(1, CInt(GetField(m_Frame, "m_GSENSE").Count))
        ' m_Route holds the drawn points with longitude as X and latitude as Y.
        Dim pRoute As List(Of PointF) = GetField(GetField(m_Frame, "wbMap").Document, "m_Route")
        Assert.Equal(2, pRoute.Count)
        ' RMC(0) has latitude 2503.1234; 25 + 3.1234/60 = 25.05206, which matches 25.0521 to three
        ' places.
        Assert.Equal(25.0521, pRoute(0).Y, 3)
        Assert.Same(GetField(m_Frame, "tpGoogleMap"), GetField(m_Frame, "TabControl1").SelectedTab)
        Assert.Equal(m_Folder & "/Video/SCVR0001.avi", Player.URL)
        Assert.Equal(wmppsPlaying, Player.playState)
    End Sub

    ''' <summary>
    ''' Each clip is 60 seconds long, and the log of FILE000i repeats RMC(0) i times.
    ''' </summary>
    <Fact>
    Public Sub TransportButtonsDriveThePlayerAndTheClipsFollowEachOther()
        For i As Integer = 1 To 3
            WriteMp4("FILE000" & i, 60, Enumerable.Repeat(RMC(0), i).ToArray())
        Next
        ClickRow(0)
        Pump(100)
        ' Moving to mid-clip leaves room for both scanning directions and for a step.
        Player.Ctlcontrols.currentPosition = 30
        ' Each case is a button name and the expected state name, and the state is compared
        ' through the enum's ToString.
        For Each pCase As String In {"Pausebtn wmppsPaused", "Playbtn wmppsPlaying", "Forwardbtn wmppsScanForward", "Reversebtn wmppsScanReverse", "Stepbtn wmppsPaused"}
            Press(pCase.Split(" "c)(0))
            Assert.Equal(pCase.Split(" "c)(1), Player.playState.ToString())
        Next
        ' The bar is moved off zero so the check after Stop shows a reset.
        GetField(m_Frame, "PlayBar").Value = 50
        Press("Stopbtn")
        Assert.Equal(wmppsStopped, Player.playState)
        Assert.Equal(0, CInt(GetField(m_Frame, "PlayBar").Value))

        Dim pGrid As DataGridView = GetField(m_Frame, "dgvFiles")
        ' With three rows, Previous from row 0 wraps to the last row, 2.
        Press("Previousbtn")
        Assert.Equal(2, pGrid.CurrentRow.Index)
        ' Next from the last row wraps back to row 0.
        Press("Nextbtn")
        Assert.Equal(0, pGrid.CurrentRow.Index)
        ' A tenth of a second before the end of the 60-second clip, the pump lets playback end and
        ' the next row start.
        Player.Ctlcontrols.currentPosition = 59.9
        Pump(400)
        Assert.Equal(1, pGrid.CurrentRow.Index)
        Assert.Equal(pGrid.CurrentRow.Cells(2).Value, Player.URL)
        ' The log of FILE000k holds k records.
        Assert.Equal(CInt(Right(pGrid.CurrentRow.Cells(0).Value, 1)), CInt(GetField(m_Frame, "m_RMC").Count))
        ' The next clip starts playing without any press.
        Assert.Equal(wmppsPlaying, Player.playState)
    End Sub

    ''' <summary>
    ''' At 244 seconds, a quarter of the clip is exactly 61 seconds.
    ''' </summary>
    <Fact>
    Public Sub PressingTheSeekBarSeeksPausesWhileHeldAndShowsTheTime()
        WriteMp4("FILE0001", 244)
        ClickRow(0)
        Pump(100)
        Dim pBar As Control = GetField(m_Frame, "PlayBar")
        ' Pressing at x = (Width - 1) \ 4 falls a quarter of the way along the bar, which gives 61
        ' seconds.
        CallMember(pBar, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, (pBar.Width - 1) \ 4, 5, 0))
        Pump(100)
        Assert.Equal(61.0, Player.Ctlcontrols.currentPosition)
        Assert.Equal(wmppsPaused, Player.playState)
        Dim pText() As Object = {""}
        ' DynamicInvoke writes ByRef arguments back into the array, so pText(0) receives the text
        ' the handler sets; 61 seconds shows as 1:01.
        GetField(pBar, "FlyOutInfoEvent").DynamicInvoke(pText)
        Assert.Equal("1:01", pText(0))

        ' Releasing the button resumes playback.
        CallMember(pBar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 5, 0))
        Pump(100)
        Assert.Equal(wmppsPlaying, Player.playState)
    End Sub

    ''' <summary>
    ''' The $GSENS lines follow the RMC sentence of their own second, so second 1 pairs RMC(1) with
    ''' 16,-8,0.
    ''' </summary>
    <Fact>
    Public Sub EachSecondOfPlayShowsThatSecondsRecord()
        WriteMp4("FILE0001", 60, RMC(0), "$GSENS,1,2,3", RMC(1), "$GSENS,16,-8,0")
        ClickRow(0)
        ' Waiting just past one second lets the display reach the second-1 record.
        Pump(1300)

        ' RMC(1) reports 20 knots, and 20 × 1.852 = 37.04 rounds to 37.
        Assert.Equal("37 Km/h", GetField(m_Frame, "lblSpeed").Text)
        Assert.Equal(37, CInt(GetField(m_Frame, "DashboardView1").Value))
        ' RMC(1) gives a heading of 90 + 90 = 180.
        Assert.Equal(180, CInt(GetField(m_Frame, "DashboardView2").Value))
        ' 2503.2000 becomes 25 + 3.2/60 = 25.05333, and 12133.1 becomes 121 + 33.1/60 = 121.55167.
        Assert.Equal("25.0533 N", GetField(m_Frame, "lblLat").Text)
        Assert.Equal("121.5517 E", GetField(m_Frame, "lblLng").Text)
        Assert.Equal("X:16 Y:-8 Z:0", GetField(m_Frame, "lblX").Text & " " & GetField(m_Frame, "lblY").Text & " " & GetField(m_Frame, "lblZ").Text)
        Dim pMarker As PointF = GetField(GetField(m_Frame, "wbMap").Document, "m_Marker")
        ' The marker's X is the longitude that panTo received.
        Assert.Equal(121.5517, pMarker.X, 3)

        ' The gauges and labels follow the log also when the map page is off.
        SetField(m_Frame, "_MapOn", False)
        ' Pausing and returning to 0 makes a manual tick read the second-0 record: 10 knots ×
        ' 1.852 = 18.52, which shows as 19.
        Press("Pausebtn")
        Player.Ctlcontrols.currentPosition = 0
        ' The tick handler is called directly with a Nothing sender.
        CallMember(m_Frame, "InfoTimer_Tick", Nothing, EventArgs.Empty)
        Assert.Equal("19 Km/h", GetField(m_Frame, "lblSpeed").Text)
    End Sub

    ''' <summary>
    ''' The mouse-down call blocks while the zoom window is open, so the check runs from the timer
    ''' inside it.
    ''' </summary>
    <Fact>
    Public Sub ClickingThePlayingPlayerOpensTheZoomWindowAndTakesItsPositionBack()
        WriteMp4("FILE0001", 60)
        ClickRow(0)
        Pump(100)
        Player.Ctlcontrols.currentPosition = 10
        Dim pZoom As Form = GetField(m_Frame, "m_DlgZoom")
        Dim pSeen As String = ""
        ' The timer's 300 ms is longer than the 100 ms pump that follows, so pSeen can only be
        ' filled while the mouse-down call is still blocked in the open window.
        Later(Sub()
                  pSeen = pZoom.Visible & " " & pZoom.Width & " " & Math.Floor(GetField(pZoom, "PLayerControl").Ctlcontrols.currentPosition) &
                      " " & CType(GetField(pZoom, "Panel2"), Control).Controls.OfType(Of MediaManeger.ucMediaSlider.MediaSlider)().Count()
                  ' Closing the window lets the mouse-down call return.
                  pZoom.Close()
              End Sub)
        CallMember(Player, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Pump(100)

        ' Expected values: the window is visible, 732 pixels wide, at position 10, and holds one
        ' MediaSlider in Panel2.
        Assert.Equal("True 732 10 1", pSeen)
        ' The main player resumes from the zoom window's position.
        Assert.Equal(10.0, Math.Floor(Player.Ctlcontrols.currentPosition))
        Assert.Equal(wmppsPlaying, Player.playState)
    End Sub

    <Fact>
    Public Sub SnapshotSavesAJpegUnderTheClipNameAndPosition()
        WriteMp4("FILE0001", 60)
        ClickRow(0)
        Pump(100)
        ' At 32.5 seconds, the proposed name shows the whole seconds as 00-32.
        Player.Ctlcontrols.currentPosition = 65 / 2
        Dim pZoom As Form = GetField(m_Frame, "m_DlgZoom")
        Dim pSaveDialog As SaveFileDialog = GetField(pZoom, "sfdlgSnapshot")
        Dim pProposed As String = ""
        Dim pState As WMPLib.WMPPlayState
        ' The outer timer runs inside the zoom window and arms the inner one before Snapshotbtn
        ' blocks in the save dialog; the inner timer reads the dialog's state and then accepts it.
        Later(Sub()
                  Later(Sub()
                            pProposed = pSaveDialog.FileName
                            pState = GetField(pZoom, "PLayerControl").playState
                            Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick()
                        End Sub)
                  CallMember(GetField(pZoom, "Snapshotbtn"), "OnClick", EventArgs.Empty)
                  pZoom.Close()
              End Sub)
        ' No pump follows because this call returns only after the zoom window has closed.
        CallMember(Player, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))

        Assert.Equal(wmppsPaused, pState)
        Assert.Equal(m_Folder & "/FILE0001.00-32.jpg", pProposed)
        ' A JPEG file always starts with the bytes FF D8.
        Assert.Equal(New Byte() {&HFF, &HD8}, IO.File.ReadAllBytes(pProposed).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub ButtonsSwapTheirImagesTheTitleDragsAndCloseStopsAll()
        ' Replacing the resource manager that My.Resources keeps lets every image the buttons load
        ' carry its name as its Tag.
        Dim pResources As Reflection.FieldInfo = GetType(MediaManeger.ucMainFrame).Assembly.GetType("MediaManeger.My.Resources.Resources").GetField("resourceMan", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        pResources.SetValue(Nothing, New NamedResources)
        Try
            Dim pZoom As Object = GetField(m_Frame, "m_DlgZoom")
            ' Owners (F main frame, Z zoom window), button, then its images on enter, press, release, leave.
            For Each pCase As String In {"F pbMovieFolder Movie_Folder Movie_Folder_S Movie_Folder_BK Movie_Folder_BK",
                                         "F pbMini Mini Mini_S Mini_BK Mini_BK", "F Closebtn PrgClose PrgClose_S PrgClose PrgClose_BK",
                                         "FZ Playbtn Play Play_S Play Play_BK", "FZ Pausebtn Pause Pause_S Pause Pause_BK",
                                         "FZ Stopbtn _Stop Stop_S _Stop Stop_BK", "FZ Stepbtn _Step Step_S _Step Step_BK",
                                         "FZ Forwardbtn Fwd Fwd_S Fwd Fwd_BK", "FZ Reversebtn Rew Rew_S Rew Rew_BK",
                                         "FZ Previousbtn Last Last_S Last_BK Last_BK", "FZ Nextbtn _Next Next_S Next_BK Next_BK",
                                         "Z Snapshotbtn Snapshot Snapshot_S Snapshot_BK Snapshot_BK"}
                Dim p() As String = pCase.Split(" "c)
                ' Each owner letter, F or Z, runs the same four steps on the button of that name
                ' in the main frame or the zoom window.
                For Each pOwner As Char In p(0)
                    Dim pButton As Control = GetField(If(pOwner = "F"c, m_Frame, pZoom), p(1))
                    For k As Integer = 0 To 3
                        ' Step k sends the k-th event and then expects image p(k + 2).
                        CallMember(pButton, "OnMouse" & {"Enter", "Down", "Up", "Leave"}(k), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                        Assert.Equal(p(k + 2), pButton.BackgroundImage.Tag)
                    Next
                Next
            Next
        Finally
            ' Clearing the field makes later resource reads use a newly built manager.
            pResources.SetValue(Nothing, Nothing)
        End Try

        Dim pStart As Point = m_Form.Location
        CallMember(GetField(m_Frame, "Panel3"), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        CallMember(GetField(m_Frame, "Panel3"), "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 30, 0))
        ' Pressing at (10,10) and moving to (40,30) shifts the form by (30,20).
        Assert.Equal(pStart + New Size(30, 20), m_Form.Location)

        WriteMp4("FILE0001", 60)
        ClickRow(0)
        Pump(100)
        ' Closing the form stops playback and disposes it.
        Press("Closebtn")
        Assert.Equal(wmppsStopped, Player.playState)
        Assert.True(m_Form.IsDisposed)
    End Sub

    ''' <summary>
    ''' The program's resources, each image tagged with its name, so that a test can tell which one
    ''' a button shows.
    ''' </summary>
    Private Class NamedResources
        Inherits System.Resources.ResourceManager

        Public Sub New()
            MyBase.New("MediaManeger.Resources", GetType(MediaManeger.ucMainFrame).Assembly)
        End Sub

        Public Overrides Function GetObject(ByVal name As String, ByVal culture As Globalization.CultureInfo) As Object
            ' Tags every image with the name it was requested under.
            Dim pImage As Image = MyBase.GetObject(name, culture)
            pImage.Tag = name
            Return pImage
        End Function
    End Class
End Class

''' <summary>
''' The correction alone: its main form starts with a Mars2Wgs.txt beside the program.
''' </summary>
Public Class MarsTableJobTests
    Inherits ClipTests
    Implements IClassFixture(Of MarsTable)

    <Fact>
    Public Sub TheTableCorrectsRouteAndPositionUntilTheMapTypeTurnsItOff()
        Dim pClock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        ' Waits up to 10 s for the table to load and for PanelMain to be enabled.
        Do Until GetField(m_Frame, "InitTable") AndAlso GetField(m_Frame, "PanelMain").Enabled OrElse pClock.ElapsedMilliseconds > 10000
            Pump(50)
        Loop
        ' Both records hold the same point, 3112.0000 N and 12124.0000 E, which is 31.2 and 121.4
        ' degrees.
        WriteMp4("FILE0001", 60, "$GPRMC,120000,A,3112.0000,N,12124.0000,E,10.0,90.0,010120,,", "$GPRMC,120001,A,3112.0000,N,12124.0000,E,10.0,90.0,010120,,")
        ClickRow(0)
        Pump(1300)

        Dim pPage As Object = GetField(m_Frame, "wbMap").Document
        Dim pRoute As List(Of PointF) = GetField(pPage, "m_Route")
        Dim pMarker As PointF = GetField(pPage, "m_Marker")
        ' The table shifts the point by 0.01 east and 0.005 north, giving 121.41 and 31.205.
        Assert.Equal(New PointF(121.41, 31.205), New PointF(Math.Round(pRoute(0).X, 3), Math.Round(pRoute(0).Y, 3)))
        Assert.Equal(New PointF(121.41, 31.205), New PointF(Math.Round(pMarker.X, 3), Math.Round(pMarker.Y, 3)))
        ' After this call, encoded_points holds the uncorrected points as latitude,longitude pairs
        ' joined by "|".
        m_Frame.wbMap_MapTypeIdChanged("False")
        Assert.Equal("31.2,121.4|31.2,121.4", pPage.GetElementById("encoded_points").GetAttribute("value"))
    End Sub
End Class

''' <summary>
''' A Mars2Wgs.txt in the program's folder whose every grid point is moved by 0.01 degree east and
''' 0.005 degree north; removed after the tests.
''' </summary>
Public Class MarsTable
    Implements IDisposable

    ''' <summary>
    ''' The file is written beside the program, where the main form looks for it at start.
    ''' </summary>
    Private ReadOnly m_File As String = IO.Path.Combine(Application.StartupPath, "Mars2Wgs.txt")

    Public Sub New()
        Using pWriter As New IO.StreamWriter(m_File)
            ' Writes 450 × 660 = 297,000 lines; the first field steps 10000 with i, and the second
            ' steps 10000 with j.
            For j As Integer = 0 To 449
                For i As Integer = 0 To 659
                    pWriter.WriteLine("{0},{1}", 7201000 + 10000 * i, 1000500 + 10000 * j)
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' As a class fixture, the table is deleted once all of that class's tests have run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(m_File)
    End Sub
End Class

''' <summary>
''' Clips and their logs in a new temporary folder, removed after each test, and the user's steps.
''' </summary>
Public MustInherit Class ClipTests
    Inherits ProgramAccess
    Implements IDisposable

    ''' <summary>
    ''' A new Guid gives every test its own folder.
    ''' </summary>
    Protected ReadOnly m_Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())

    Protected Sub New()
        IO.Directory.CreateDirectory(m_Folder)
    End Sub

    Protected ReadOnly Property Player As AxWMPLib.AxWindowsMediaPlayer
        Get
            Return GetField(m_Frame, "PLayerControl")
        End Get
    End Property

    ''' <summary>
    ''' The RMC sentence of second N: 2503.1234 N, 12133.0000 E at 10 knots, heading 90, then each
    ''' second 0.0766 minute further north, 0.1 minute further east, 10 knots faster, 90 degrees more.
    ''' </summary>
    Protected Shared Function RMC(ByVal pSecond As Integer) As String
        ' The time field is "12000" followed by the second, so only seconds 0 through 9 give six
        ' digits. InvariantCulture makes "." the decimal point; RMC(1) gives 2503.2000,
        ' 12133.1000, 20.0 and 180.0.
        Return String.Format(Globalization.CultureInfo.InvariantCulture, "$GPRMC,12000{0},A,{1:0.0000},N,{2:0.0000},E,{3:0.0},{4:0.0},010120,,", pSecond,
                             2503.1234 + 0.0766 * pSecond, 12133 + 0.1 * pSecond, 10 + 10 * pSecond, 90 + 90 * pSecond)
    End Function

    ''' <summary>
    ''' An MP4 clip in the folder, with its log beside it, and lists the folder.
    ''' </summary>
    Protected Sub WriteMp4(ByVal pName As String, ByVal pSeconds As Integer, ByVal ParamArray pLog() As String)
        WriteClip(m_Folder & "/" & pName & ".mp4", pSeconds)
        IO.File.WriteAllLines(m_Folder & "/" & pName & ".ifo", pLog)
        ' Empties the table before listing, so the grid reflects the folder as it is now.
        GetField(m_Frame, "m_DataTable").Clear()
        CallMember(m_Frame, "SearchMediaFiles", m_Folder)
    End Sub

    ''' <summary>
    ''' A click on the grid's row, as the grid raises it.
    ''' </summary>
    Protected Sub ClickRow(ByVal pIndex As Integer)
        Dim pGrid As DataGridView = GetField(m_Frame, "dgvFiles")
        ' The current cell is set first, as the grid's own click sets it before raising CellClick.
        pGrid.CurrentCell = pGrid.Rows(pIndex).Cells(0)
        CallMember(pGrid, "OnCellClick", New DataGridViewCellEventArgs(0, pIndex))
    End Sub

    ''' <summary>
    ''' A click on the frame's button, then the player's reports.
    ''' </summary>
    Protected Sub Press(ByVal pButton As String)
        CallMember(GetField(m_Frame, pButton), "OnClick", EventArgs.Empty)
        ' Gives the player time to report its new state before any check.
        Pump(150)
    End Sub

    ''' <summary>
    ''' Runs pAction once from the message loop a moment later, so that it can answer a modal dialog.
    ''' </summary>
    Protected Shared Sub Later(ByVal pAction As Action)
        ' A Windows Forms timer ticks through the message loop, which includes a modal dialog's
        ' own loop.
        Dim pTimer As New Timer With {.Interval = 300}
        AddHandler pTimer.Tick, Sub()
                                    ' Disposing the timer on its first tick makes the action run
                                    ' only once.
                                    pTimer.Dispose()
                                    pAction()
                                End Sub
        pTimer.Start()
    End Sub

    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        ' The base disposal drops the main form before the folder and its clips are deleted
        ' recursively.
        MyBase.Dispose()
        IO.Directory.Delete(m_Folder, True)
    End Sub
End Class
