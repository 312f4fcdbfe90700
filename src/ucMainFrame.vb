' Plays video clips found under a chosen folder and, second by second, shows the matching GPS
' position, speed, heading and three-axis G-sensor readings from text logs kept beside each clip.
' A folder scan fills a grid. Choosing a row, or moving to the next or previous one, parses that
' clip's log into two per-second string lists, draws the route on a script-driven web map and
' starts the Windows Media Player control. Two timers then read the playback position: one moves
' the progress bar, the other indexes into those lists to update the gauges, labels, chart and
' map. Every transport command targets either the embedded player or the zoom dialog's player,
' chosen by m_dlgPlaying, and coordinates pass through a grid-interpolated correction whose table
' is loaded on a background thread at startup.
Imports AxWMPLib
Imports WMPLib
Imports System.ComponentModel
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports MediaManeger.Tools

''' <summary>
''' ComVisible(True) is needed because Load sets the map browser's ObjectForScripting to this
''' instance, which lets the page's script call public members such as wbMap_MapTypeIdChanged.
''' </summary>
<PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
<ComVisible(True)> _
Public Class ucMainFrame
    ''' <summary>
    ''' Set by StepMovie and cleared by play, fast-forward and fast-reverse. While it is True,
    ''' PlayStatus_Changed pauses the active player again as soon as it reports Playing, so a step
    ''' lets playback run only until that state arrives.
    ''' </summary>
    Private isStep As Boolean
    ''' <summary>
    ''' File list bound to dgvFiles. By index its columns are 0 Filename (name without extension), 1
    ''' Date, 2 Path (hidden) and 3 Type, and the row handlers read cells 0 and 2 by those indexes.
    ''' </summary>
    Private m_DataTable As New DataTable
    ''' <summary>
    ''' True once the map page reports "on" in its map_status element; it gates every script call
    ''' into wbMap.
    ''' </summary>
    Dim _MapOn As Boolean = False

    ''' <summary>
    ''' One "lat|lng|speed|heading" string per accepted $GPRMC line, in file order. InfoTimer_Tick
    ''' uses the playback second as the index, so entry n is shown at second n.
    ''' </summary>
    Private m_RMC As New List(Of String)
    ''' <summary>
    ''' One "x|y|z" string per $GSENS line, or "x|y|z|h" for AVI folders, indexed by playback second
    ''' like m_RMC.
    ''' </summary>
    Private m_GSENSE As New List(Of String)
    Private m_dtG As New DataTable
    Private Delegate Sub Delegate_EnableControl(ByVal pEnables As Boolean)

    Public Event m_PrgClose()

    ''' <summary>
    ''' 660 × 450 = 297000 slots. GetID maps a 0.1-degree cell (A, B) to A + 660·B, matching the
    ''' 72.0–137.9 by 10.0–54.9 range that Parse accepts; LoadText fills both arrays from
    ''' alternating numbers.
    ''' </summary>
    Private TableX(296999) As Double
    Private TableY(296999) As Double

    ''' <summary>
    ''' Written only on the loader thread, after the whole table has been read. Parse does nothing
    ''' until it is True, so early calls leave coordinates uncorrected.
    ''' </summary>
    Private InitTable As Boolean = False
    ''' <summary>
    ''' 1 while the mouse button is held on the title area, 0 otherwise; Panel3_MouseMove drags the
    ''' parent form only while it is 1.
    ''' </summary>
    Private bit As Integer
    Private p1 As Point
    Private p2 As Point
    ''' <summary>
    ''' True when the last folder scan with matches found .avi files and no .mp4 entries. It selects
    ''' the log layout (separate GPS/GSN text files versus one .ifo per clip), the G-sensor field
    ''' count and scaling, and whether fast reverse is enabled.
    ''' </summary>
    Private m_VGA As Boolean = False

    ''' <summary>
    ''' Created along with the control, so its player exists before first use; PlayMovie and the
    ''' other commands address its PLayerControl even when the dialog has never been shown.
    ''' </summary>
    Private WithEvents m_DlgZoom As New dlgZoom
    ''' <summary>
    ''' While True, transport commands, both timers and the position readouts use the zoom dialog's
    ''' player instead of the embedded one.
    ''' </summary>
    Public Property dlgPlaying() As Boolean
        Get
            Return m_dlgPlaying
        End Get
        Set(ByVal value As Boolean)
            m_dlgPlaying = value
        End Set
    End Property
    Private m_dlgPlaying As Boolean = False
    ''' <summary>
    ''' Toggled from the map page through wbMap_MapTypeIdChanged. When it is False, Parse returns
    ''' without changing coordinates.
    ''' </summary>
    Private m_Deviation As Boolean = True
    ''' <summary>
    ''' Set when a new clip is chosen, and cleared by CreatePath after it has centred the map once
    ''' on the first route point.
    ''' </summary>
    Private m_FirstPoit As Boolean = False

    ''' <summary>
    ''' An empty URL means no clip has been chosen, so the timers are turned off instead of started.
    ''' Otherwise isStep is cleared in both this control and the dialog, so the Playing event does
    ''' not pause again, and only the active player is started.
    ''' </summary>
    Public Sub PlayMovie()
        If Not (PLayerControl.URL = "") Then
            isStep = False
            m_DlgZoom.isStep = False
            If (Not m_dlgPlaying) Then
                PLayerControl.Ctlcontrols.play()
            End If

            If (m_dlgPlaying) Then
                m_DlgZoom.PLayerControl.Ctlcontrols.play()
            End If

            DurationTimer.Enabled = True
            InfoTimer.Enabled = True
        Else
            DurationTimer.Enabled = False
            InfoTimer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Pauses both players regardless of m_dlgPlaying and stops both timers, so the bar and
    ''' readouts freeze at the paused position.
    ''' </summary>
    Public Sub PauseMovie()

        PLayerControl.Ctlcontrols.pause()
        m_DlgZoom.PLayerControl.Ctlcontrols.pause()
        DurationTimer.Stop()
        InfoTimer.Stop()
    End Sub

    ''' <summary>
    ''' Stops both players, turns off both timers and rewinds the progress bar to 0.
    ''' </summary>
    Public Sub StopMovie()

        PLayerControl.Ctlcontrols.stop()
        m_DlgZoom.PLayerControl.Ctlcontrols.stop()
        DurationTimer.Enabled = False
        InfoTimer.Enabled = False
        PlayBar.Value = 0

    End Sub

    ''' <summary>
    ''' Order is pause, set isStep, then play. When the player reports Playing, PlayStatus_Changed
    ''' sees isStep and pauses again, so each call ends paused. The timers are re-enabled so the
    ''' readouts catch up with the new position.
    ''' </summary>
    Public Sub StepMovie()
        If (Not m_dlgPlaying) Then
            PLayerControl.Ctlcontrols.pause()
        End If

        If (m_dlgPlaying) Then
            m_DlgZoom.PLayerControl.Ctlcontrols.pause()
        End If

        ' Set between the pause and the play, so it is the Playing event caused by this play that
        ' triggers the re-pause.
        isStep = True
        m_DlgZoom.isStep = True
        If (Not m_dlgPlaying) Then
            PLayerControl.Ctlcontrols.play()
        End If

        If (m_dlgPlaying) Then
            m_DlgZoom.PLayerControl.Ctlcontrols.play()
        End If

        DurationTimer.Enabled = True
        InfoTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Clears step mode so the Playing handler does not pause the scan, then scans only the active
    ''' player and restarts the timers.
    ''' </summary>
    Public Sub FastForward()
        isStep = False
        m_DlgZoom.isStep = False
        If (Not m_dlgPlaying) Then
            PLayerControl.Ctlcontrols.fastForward()
        End If


        If (m_dlgPlaying) Then
            m_DlgZoom.PLayerControl.Ctlcontrols.fastForward()
        End If

        DurationTimer.Enabled = True
        InfoTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirror of FastForward. SearchMediaFiles disables the button for AVI folders, but this method
    ''' does not check m_VGA itself.
    ''' </summary>
    Public Sub FastReverse()
        isStep = False
        m_DlgZoom.isStep = False
        If (Not m_dlgPlaying) Then
            PLayerControl.Ctlcontrols.fastReverse()
        End If

        If (m_dlgPlaying) Then
            m_DlgZoom.PLayerControl.Ctlcontrols.fastReverse()
        End If

        DurationTimer.Enabled = True
        InfoTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Moves the grid selection one row down, wrapping from the last row to row 0, then loads that
    ''' row's logs and clip and plays it. The timers are off while the new logs load, and PlayMovie
    ''' turns them on again. Nothing happens when the grid has no data source or no current row.
    ''' </summary>
    Public Sub PlayNextTrack()
        DurationTimer.Enabled = False
        InfoTimer.Enabled = False
        If Not (dgvFiles.DataSource Is Nothing) AndAlso Not (dgvFiles.CurrentRow Is Nothing) Then

            Dim testRowIndex As Integer = dgvFiles.CurrentRow.Index
            dgvFiles.Rows(testRowIndex).Selected = False
            ' With 5 rows, current row 4 wraps to 0; current row 2 moves to 3.
            If (testRowIndex < dgvFiles.Rows.Count - 1) Then
                testRowIndex += 1
                dgvFiles.CurrentCell = dgvFiles.Rows(testRowIndex).Cells(0)
            Else
                testRowIndex = 0
                dgvFiles.CurrentCell = dgvFiles.Rows(testRowIndex).Cells(0)
            End If

            dgvFiles.Rows(testRowIndex).Selected = True


            ' For AVI folders the logs sit one directory above the clip and are named after the
            ' clip with "SCVR" replaced.
            If (m_VGA) Then
                Dim pFolderName As String = dgvFiles.CurrentRow.Cells(0).Value.ToString()
                Dim pFileName As String = dgvFiles.CurrentRow.Cells(2).Value.ToString()
                If Not (String.IsNullOrEmpty(pFileName)) AndAlso Not (String.IsNullOrEmpty(pFolderName)) Then

                    ' Parent of the clip's directory, with a trailing separator. Example:
                    ' D:\Root\Video\SCVR0007.avi gives GetDirectoryName "D:\Root\Video", whose
                    ' last separator is at index 7, so the result is "D:\Root\" and the logs read
                    ' are D:\Root\GPS0007.txt and D:\Root\GSN0007.txt.
                    Dim pDirectory As String = IO.Path.GetDirectoryName(pFileName).Substring(0, IO.Path.GetDirectoryName(pFileName).LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                    m_FirstPoit = True

                    dataChartG.Clear()

                    ' ParseLog must run before ParseGLog. ParseLog clears m_GSENSE and refills it
                    ' from the GPS file, then ParseGLog clears it again and refills it from the
                    ' GSN file; the reverse order would leave only the G-sensor lines found in the
                    ' GPS file.
                    ParseLog(pDirectory & pFolderName.Replace("SCVR", "GPS") & ".txt")
                    ParseGLog(pDirectory & pFolderName.Replace("SCVR", "GSN") & ".txt")

                    PLayerControl.URL = pFileName
                    m_DlgZoom.PLayerControl.URL = pFileName
                    PlayMovie()

                End If
            Else

                ' For MP4 clips, one log holds both GPS and G-sensor lines. Its path is the clip
                ' path with every "mp4", in any case, replaced by "ifo".
                If Not (dgvFiles.CurrentRow.Cells(2).Value Is Nothing) Then
                    m_FirstPoit = True

                    dataChartG.Clear()

                    ParseLog(Replace(dgvFiles.CurrentRow.Cells(2).Value.ToString(), "mp4", "ifo", Compare:=CompareMethod.Text))

                    PLayerControl.URL = dgvFiles.CurrentRow.Cells(2).Value
                    m_DlgZoom.PLayerControl.URL = dgvFiles.CurrentRow.Cells(2).Value
                    PlayMovie()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirror of PlayNextTrack that moves one row up, wrapping from row 0 to the last row; unlike
    ''' PlayNextTrack it leaves m_FirstPoit unchanged.
    ''' </summary>
    Public Sub PlayPreviousTrack()

        DurationTimer.Enabled = False
        InfoTimer.Enabled = False
        If Not (dgvFiles.DataSource Is Nothing) AndAlso Not (dgvFiles.CurrentRow Is Nothing) Then


            Dim testRowIndex As Integer = dgvFiles.CurrentRow.Index
            dgvFiles.Rows(testRowIndex).Selected = False
            If (testRowIndex > 0) Then
                testRowIndex -= 1
                dgvFiles.CurrentCell = dgvFiles.Rows(testRowIndex).Cells(0)
            Else
                testRowIndex = dgvFiles.Rows.Count - 1
                dgvFiles.CurrentCell = dgvFiles.Rows(testRowIndex).Cells(0)
            End If

            dgvFiles.Rows(testRowIndex).Selected = True

            If (m_VGA) Then
                Dim pFolderName As String = dgvFiles.CurrentRow.Cells(0).Value.ToString()
                Dim pFileName As String = dgvFiles.CurrentRow.Cells(2).Value.ToString()
                If Not (String.IsNullOrEmpty(pFileName)) AndAlso Not (String.IsNullOrEmpty(pFolderName)) Then

                    Dim pDirectory As String = IO.Path.GetDirectoryName(pFileName).Substring(0, IO.Path.GetDirectoryName(pFileName).LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                    dataChartG.Clear()

                    ParseLog(pDirectory & pFolderName.Replace("SCVR", "GPS") & ".txt")
                    ParseGLog(pDirectory & pFolderName.Replace("SCVR", "GSN") & ".txt")

                    PLayerControl.URL = pFileName
                    m_DlgZoom.PLayerControl.URL = pFileName
                    PlayMovie()
                End If
            Else
                If Not (dgvFiles.CurrentRow.Cells(2).Value Is Nothing) Then

                    dataChartG.Clear()

                    ParseLog(Replace(dgvFiles.CurrentRow.Cells(2).Value.ToString(), "mp4", "ifo", Compare:=CompareMethod.Text))

                    PLayerControl.URL = dgvFiles.CurrentRow.Cells(2).Value
                    m_DlgZoom.PLayerControl.URL = dgvFiles.CurrentRow.Cells(2).Value
                    PlayMovie()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the timers and step mode in line with the embedded player's state. Stopped turns the
    ''' timers off unless the zoom dialog is the active player. MediaEnded advances to the next row.
    ''' Ready falls out of the Select and calls PlayMovie. All other states return with no action.
    ''' </summary>
    Private Sub PlayStatus_Changed(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles PLayerControl.PlayStateChange
        Select Case e.newState
            Case WMPPlayState.wmppsStopped
                If Not (m_dlgPlaying) Then DurationTimer.Enabled = False

                If Not (m_dlgPlaying) Then InfoTimer.Enabled = False
                Exit Sub

            Case WMPPlayState.wmppsPlaying

                ' Second half of StepMovie: the play it issued has now taken effect, so the active
                ' player is paused again and the timers stop, leaving the position where it
                ' landed.
                If (isStep) Then
                    If (Not m_dlgPlaying) Then
                        PLayerControl.Ctlcontrols.pause()
                    End If

                    If (m_dlgPlaying) Then
                        m_DlgZoom.PLayerControl.Ctlcontrols.pause()
                    End If

                    DurationTimer.Stop()
                    InfoTimer.Stop()
                End If

                Exit Sub

            ' Falling out of the Select reaches the PlayMovie call below, so a clip that becomes
            ' ready starts playing even though autoStart is off.
            Case WMPPlayState.wmppsReady

            ' Moving to the next row loads its logs and plays it, so a folder plays through and
            ' loops back to the first row after the last.
            Case WMPPlayState.wmppsMediaEnded
                PlayNextTrack()
                Exit Sub

            Case Else
                Exit Sub
        End Select


        PlayMovie()

    End Sub

#Region "Parse Log"
    ''' <summary>
    ''' Row-major index into TableX and TableY with 660 cells per row. Example: GetID(3, 2) = 3 +
    ''' 1320 = 1323.
    ''' </summary>
    Private Function GetID(I As Integer, J As Integer) As Integer
        Return (I + (660 * J))

    End Function
    ''' <summary>
    ''' Runs on the thread started in ucMainFrame_Load. If Mars2Wgs.txt is missing beside the
    ''' executable, nothing happens and InitTable stays False, so Parse never corrects. PanelMain is
    ''' disabled while the file is read and re-enabled in Finally, both through EnableControl,
    ''' because this is not the UI thread.
    ''' </summary>
    Private Sub LoadText()

        Dim pFile As String = Application.StartupPath & "\Mars2Wgs.txt"
        If (IO.File.Exists(pFile) = False) Then
        Else
            EnableControl(False)
            Using sr As New IO.StreamReader(pFile)
                Try
                    Dim Content As String = sr.ReadToEnd()


                    ' Every run of digits is one value; signs, points and all other characters
                    ' only separate values.
                    Dim m As Match = Regex.Match(Content, "(\d+)")
                    Dim i As Integer = 0
                    While m.Success
                        ' Values alternate X and Y: match 0 goes to TableX(0), match 1 to
                        ' TableY(0), match 2 to TableX(1), and so on. Each is divided by 100000,
                        ' so "12150000" becomes 121.5.
                        If (i Mod 2 = 0) Then
                            TableX(i \ 2) = Convert.ToDouble(m.Value) / 100000
                        Else
                            TableY((i - 1) \ 2) = Convert.ToDouble(m.Value) / 100000
                        End If

                        i = i + 1
                        m = m.NextMatch()
                    End While

                    ' Reached only if every match fit in the arrays. More than 594000 numbers
                    ' raise an index error, which the empty Catch absorbs, leaving InitTable
                    ' False.
                    InitTable = True
                Catch ex As Exception

                Finally
                    sr.Close()
                    EnableControl(True)
                End Try
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Corrects a point given as longitude xMars and latitude yMars by ten rounds of bilinear
    ''' interpolation in the loaded table and writes the result to xWgs and yWgs. It returns without
    ''' assigning the outputs when the table is not loaded, m_Deviation is False, or an estimate
    ''' falls outside the accepted box or inside either excluded box. Callers that pass their input
    ''' variables ByRef therefore keep the original values.
    ''' </summary>
    Private Sub Parse(xMars As Double, yMars As Double, ByRef xWgs As Double, ByRef yWgs As Double)

        If (InitTable = True) AndAlso (m_Deviation) Then

            Dim A, B As Integer
            Dim lngX, lngY As Double
            Dim x1, y1, x2, y2, x3, y3, x4, y4 As Double
            Dim MarsX, MarsY As Double

            MarsX = xMars
            MarsY = yMars
            ' Each round interpolates the table at the current estimate and takes the difference
            ' from that estimate (lngX, lngY). The new estimate is the average of the old estimate
            ' and the original point plus that difference. The range check is repeated every round
            ' because the estimate moves.
            For i = 0 To 9
                '先檢查座標是否在我們的範圍內，並排除不需校正的區域
                If (MarsX < 72.0 OrElse MarsX > 137.9 OrElse MarsY < 10.0 OrElse MarsY > 54.9 OrElse
                    ((MarsX < 118.5 And MarsX > 118.21) AndAlso (MarsY < 24.525 And MarsY > 24.38)) OrElse
                    ((MarsX < 121.9875 And MarsX > 119.45) AndAlso (MarsY < 25.305556 And MarsY > 21.897222))) Then
                    Exit Sub
                End If

                ' Cell indexes in 0.1-degree steps. Example: MarsX 116.35 and MarsY 39.92 give A =
                ' Truncate(443.5) = 443 and B = Truncate(299.2) = 299, so the lower-left corner is
                ' GetID(443, 299) = 197783.
                A = CInt(Math.Truncate((MarsX - 72.0) * 10.0))
                B = CInt(Math.Truncate((MarsY - 10.0) * 10.0))

                x1 = TableX(GetID(A, B))
                y1 = TableY(GetID(A, B))
                x2 = TableX(GetID(A + 1, B))
                y2 = TableY(GetID(A + 1, B))
                x3 = TableX(GetID(A + 1, B + 1))
                y3 = TableY(GetID(A + 1, B + 1))
                x4 = TableX(GetID(A, B + 1))
                y4 = TableY(GetID(A, B + 1))

                '內插
                Dim dx1, dy1 As Double
                ' Position inside the cell as fractions from 0 to 1. For the same example dx1 =
                ' (116.35 − 72 − 44.3) × 10 = 0.5 and dy1 = (39.92 − 10 − 29.9) × 10 = 0.2, within
                ' floating-point rounding.
                dx1 = (MarsX - 72.0 - 0.1 * A) * 10.0
                dy1 = (MarsY - 10.0 - 0.1 * B) * 10.0
                ' The corner weights (1−dx)(1−dy), dx(1−dy), dx·dy and (1−dx)dy sum to 1. With 0.5
                ' and 0.2 they are 0.4, 0.4, 0.1 and 0.1 for corners (A,B), (A+1,B), (A+1,B+1) and
                ' (A,B+1).
                lngX = ((1.0 - dx1) * (1.0 - dy1) * x1 + dx1 * (1.0 - dy1) * x2 + dx1 * dy1 * x3 + (1.0 - dx1) * dy1 * x4) - MarsX
                lngY = ((1.0 - dx1) * (1.0 - dy1) * y1 + dx1 * (1.0 - dy1) * y2 + dx1 * dy1 * y3 + (1.0 - dx1) * dy1 * y4) - MarsY

                '縮放校正，將目前的Mars座標帶回校正
                MarsX = (MarsX + xMars + lngX) / 2.0
                MarsY = (MarsY + yMars + lngY) / 2.0

            Next
            ' Reached only when all ten rounds stayed in range; an exit in any round discards the
            ' earlier rounds as well.
            xWgs = MarsX
            yWgs = MarsY
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Starts the table loader first, so it reads in the background while the gauges, player, grid
    ''' columns and map are set up. The map page is loaded synchronously, and any failure there is
    ''' swallowed and leaves _MapOn False. Load ends by opening the zoom dialog modally, so it does
    ''' not return until that dialog closes.
    ''' </summary>
    Private Sub ucMainFrame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim thLoadTable As New Threading.Thread(AddressOf LoadText)
        thLoadTable.Start()
        ' Speed gauge bands are green 0–90, yellow 90–150 and red 150–240; the last two bands are
        ' disabled.
        DashboardView1.RangesEnabled = New Boolean() {True, True, True, False, False}
        DashboardView1.RangesColor = New Drawing.Color() {Color.LawnGreen, Color.Yellow, Color.Red, Color.FromKnownColor(KnownColor.Control), Color.FromKnownColor(KnownColor.Control)}
        DashboardView1.RangesStartValue = New Single() {0.0, 90, 150, 0, 0}
        DashboardView1.RangesEndValue = New Single() {90, 150, 240, 0, 0}
        DashboardView1.RangesInnerRadius = New Integer() {55, 55, 55, 70, 70}
        DashboardView1.RangesOuterRadius = New Integer() {70, 70, 70, 80, 80}

        DashboardView2.CapColors = New Drawing.Color() {Color.White, Color.White, Color.White, Color.White, Color.White}
        ' Compass caps in the order north, east, south, west, plus a fifth empty cap; the heading
        ' from each $GPRMC entry drives DashboardView2.
        DashboardView2.CapsText = New String() {"北", "東", "南", "西", ""}
        DashboardView2.CapsPosition = New Point() {New Point(54, 20), New Point(90, 55), New Point(54, 90), New Point(20, 55), New Point(10, 10)}


        ' With autoStart off, setting URL only loads a clip. Playback then starts through
        ' PlayMovie, the Ready handling in PlayStatus_Changed, or the timers.
        PLayerControl.settings.autoStart = False
        PLayerControl.settings.enableErrorDialogs = False
        PLayerControl.enableContextMenu = False
        PLayerControl.uiMode = "none"
        PLayerControl.fullScreen = False

        AddHandler PlayBar.FlyOutInfo, AddressOf PlayBar_FlyOutInfo

        m_DataTable.Columns.Add("Filename", Type.GetType("System.String"))
        m_DataTable.Columns.Add("Date", Type.GetType("System.String"))
        m_DataTable.Columns.Add("Path", Type.GetType("System.String"))
        m_DataTable.Columns.Add("Type", Type.GetType("System.String"))

        Try
            ' Exposes this object to the page script as window.external, which is what the
            ' ComVisible attribute on the class supports.
            wbMap.ObjectForScripting = Me
            wbMap.DocumentText = My.Resources.Map

            ' DocumentText loads asynchronously, so the loop pumps messages until the document is
            ' complete before its elements are read. DoEvents lets other queued events run during
            ' Load.
            While wbMap.ReadyState <> WebBrowserReadyState.Complete
                My.Application.DoEvents()
            End While
            Dim status As String
            ' The page reports whether the map is available through the value of a hidden element;
            ' any value containing "on" enables and shows the map.
            status = wbMap.Document.GetElementById("map_status").GetAttribute("value").ToString()
            _MapOn = (status.IndexOf("on") > -1)
            wbMap.Visible = (status.IndexOf("on") > -1)

        Catch ex As Exception

        End Try

        lblX.Text = ""
        lblY.Text = ""
        lblZ.Text = ""

        m_DlgZoom.ShowDialog()
    End Sub
    Private Sub PLayerControl_ClickEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_ClickEvent) Handles PLayerControl.ClickEvent

    End Sub

    ''' <summary>
    ''' Clicking the video while a clip is playing, paused or scanning hands playback to the zoom
    ''' dialog. The dialog gets the same URL and position, the embedded player stops, and the dialog
    ''' is shown modally. On OK its URL and position are copied back and playback resumes here,
    ''' stepped if the dialog was paused. While the dialog is open m_dlgPlaying is True, so the
    ''' timers read the dialog's player.
    ''' </summary>
    Private Sub PLayerControl_MouseDownEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseDownEvent) Handles PLayerControl.MouseDownEvent
        If (Not PLayerControl.currentMedia Is Nothing) Then
            If (PLayerControl.playState = WMPLib.WMPPlayState.wmppsPlaying OrElse PLayerControl.playState = WMPLib.WMPPlayState.wmppsPaused OrElse PLayerControl.playState = WMPLib.WMPPlayState.wmppsScanForward OrElse PLayerControl.playState = WMPLib.WMPPlayState.wmppsScanReverse) Then
                If (Not m_dlgPlaying) Then
                    m_dlgPlaying = True
                    m_DlgZoom.PLayerControl.URL = PLayerControl.URL
                    m_DlgZoom.PLayerControl.Ctlcontrols.play()
                    ' Set after play() so the dialog continues from the embedded player's position
                    ' rather than the clip's start.
                    m_DlgZoom.PLayerControl.Ctlcontrols.currentPosition = PLayerControl.Ctlcontrols.currentPosition
                    m_DlgZoom.PLayerControl.fullScreen = False
                    ' Removing before adding keeps exactly one subscription however often the
                    ' dialog is opened; RemoveHandler has no effect when no subscription exists.
                    RemoveHandler m_DlgZoom.PLayerControl.MouseDownEvent, AddressOf m_DlgZoom.PLayerControl_MouseDownEvent
                    AddHandler m_DlgZoom.PLayerControl.MouseDownEvent, AddressOf m_DlgZoom.PLayerControl_MouseDownEvent

                    ' Checked before the stop below, so it reflects the embedded player's paused
                    ' state; stepping then leaves the dialog's player paused at the copied
                    ' position.
                    If (PLayerControl.playState = WMPLib.WMPPlayState.wmppsPaused) Then
                        StepMovie()
                    End If

                    ' The embedded player is stopped only after its URL and position were copied
                    ' above.
                    PLayerControl.Ctlcontrols.stop()
                    m_DlgZoom.VGA = m_VGA
                    m_DlgZoom.ShowDialog()
                    If (m_DlgZoom.DialogResult = Windows.Forms.DialogResult.OK) Then
                        m_dlgPlaying = False

                        PLayerControl.URL = m_DlgZoom.PLayerControl.URL
                        PLayerControl.Ctlcontrols.currentPosition = m_DlgZoom.currentPosition
                        If (m_DlgZoom.PLayerControl.playState = WMPLib.WMPPlayState.wmppsPaused) Then
                            StepMovie()
                        Else
                            PlayMovie()
                        End If

                    End If
                End If

            End If
        End If
    End Sub

    Private Sub PLayerControl_DoubleClickEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_DoubleClickEvent) Handles PLayerControl.DoubleClickEvent

    End Sub


    Private Sub Previousbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Previousbtn.Click
        PlayPreviousTrack()
    End Sub
    ''' <summary>
    ''' Each button swaps among three images: the hover image on MouseEnter, the _BK image on
    ''' MouseLeave and the _S image while pressed. MouseUp restores the hover image, except on
    ''' Previousbtn and Nextbtn, which restore _BK.
    ''' </summary>
    Private Sub Previousbtn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseEnter
        Previousbtn.BackgroundImage = My.Resources.Last
    End Sub
    Private Sub Previousbtn_Leave(ByVal sendre As Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseLeave
        Previousbtn.BackgroundImage = My.Resources.Last_BK

    End Sub

    Private Sub Previousbtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseDown
        Previousbtn.BackgroundImage = My.Resources.Last_S
    End Sub
    Private Sub Previousbtn_MouseUp(ByVal sendre As Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseUp

        Previousbtn.BackgroundImage = My.Resources.Last_BK


    End Sub
    ''' <summary>
    ''' Two handlers with different argument types are attached to the same MouseUp and MouseDown
    ''' events. Both run, and these empty ones do nothing.
    ''' </summary>
    Private Sub Previousbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Previousbtn.MouseUp

    End Sub
    Private Sub Previousbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Previousbtn.MouseDown
    End Sub
    Private Sub Reversebtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reversebtn.Click
        FastReverse()
    End Sub
    Private Sub Reversebtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseEnter
        Reversebtn.BackgroundImage = My.Resources.Rew


    End Sub
    Private Sub Reversebtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseLeave
        Reversebtn.BackgroundImage = My.Resources.Rew_BK
    End Sub
    Private Sub Reversebtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseDown

        Reversebtn.BackgroundImage = My.Resources.Rew_S

    End Sub
    Private Sub Reversebtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseUp
        Reversebtn.BackgroundImage = My.Resources.Rew

    End Sub
    Private Sub Reversebtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Reversebtn.MouseUp


    End Sub
    Private Sub Reversebtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Reversebtn.MouseDown


    End Sub
    Private Sub PauseBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pausebtn.Click
        PauseMovie()
    End Sub

    Private Sub Pausebtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseLeave
        Pausebtn.BackgroundImage = My.Resources.Pause_BK
    End Sub
    Private Sub Pausebtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseEnter
        Pausebtn.BackgroundImage = My.Resources.Pause
    End Sub
    Private Sub Pausebtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseDown
        Pausebtn.BackgroundImage = My.Resources.Pause_S
    End Sub
    Private Sub Pausebtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseUp
        Pausebtn.BackgroundImage = My.Resources.Pause

    End Sub
    Private Sub Pausebtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pausebtn.MouseUp


    End Sub
    Private Sub Pausebtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pausebtn.MouseDown

    End Sub
    Private Sub StopBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stopbtn.Click
        StopMovie()
    End Sub

    Private Sub Stopbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseEnter
        Stopbtn.BackgroundImage = My.Resources._Stop

    End Sub
    Private Sub Stopbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseLeave
        Stopbtn.BackgroundImage = My.Resources.Stop_BK


    End Sub
    Private Sub Stopbtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseDown
        Stopbtn.BackgroundImage = My.Resources.Stop_S

    End Sub
    Private Sub Stopbtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseUp
        Stopbtn.BackgroundImage = My.Resources._Stop
    End Sub
    Private Sub Stopbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stopbtn.MouseUp

    End Sub
    Private Sub Stopbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stopbtn.MouseDown
    End Sub
    Private Sub PlayBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Playbtn.Click
        PlayMovie()

    End Sub

    Private Sub Playbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Playbtn.MouseLeave
        Playbtn.BackgroundImage = My.Resources.Play_BK


    End Sub
    Private Sub Playbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Playbtn.MouseEnter
        Playbtn.BackgroundImage = My.Resources.Play

    End Sub
    Private Sub Playbtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Playbtn.MouseDown
        Playbtn.BackgroundImage = My.Resources.Play_S

    End Sub
    Private Sub Playbtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Playbtn.MouseUp
        Playbtn.BackgroundImage = My.Resources.Play

    End Sub
    Private Sub Playbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Playbtn.MouseUp


    End Sub
    Private Sub Playbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Playbtn.MouseDown

    End Sub
    Private Sub StepBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stepbtn.Click
        StepMovie()

    End Sub
    Private Sub Stepbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseLeave
        Stepbtn.BackgroundImage = My.Resources.Step_BK


    End Sub
    Private Sub Stepbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseEnter
        Stepbtn.BackgroundImage = My.Resources._Step


    End Sub
    Private Sub Stepbtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseDown
        Stepbtn.BackgroundImage = My.Resources.Step_S


    End Sub
    Private Sub Stepbtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseUp
        Stepbtn.BackgroundImage = My.Resources._Step


    End Sub
    Private Sub Stepbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stepbtn.MouseUp


    End Sub
    Private Sub Stepbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stepbtn.MouseDown


    End Sub
    Private Sub Forwardbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Forwardbtn.Click
        FastForward()


    End Sub
    Private Sub Forwardbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseEnter
        Forwardbtn.BackgroundImage = My.Resources.Fwd

    End Sub
    Private Sub Forwardbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseLeave
        Forwardbtn.BackgroundImage = My.Resources.Fwd_BK

    End Sub
    Private Sub Forwardbtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseDown
        Forwardbtn.BackgroundImage = My.Resources.Fwd_S


    End Sub
    Private Sub Forwardbtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseUp
        Forwardbtn.BackgroundImage = My.Resources.Fwd

    End Sub
    Private Sub Forwardbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Forwardbtn.MouseUp

    End Sub
    Private Sub Forwardbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Forwardbtn.MouseDown


    End Sub
    Private Sub Nextbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nextbtn.Click
        PlayNextTrack()

    End Sub


    Private Sub Nextbtn_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseEnter
        Nextbtn.BackgroundImage = My.Resources._Next

    End Sub
    Private Sub Nextbtn_Leave(ByVal sendre As Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseLeave
        Nextbtn.BackgroundImage = My.Resources.Next_BK


    End Sub
    Private Sub Nextbtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseDown
        Nextbtn.BackgroundImage = My.Resources.Next_S

    End Sub
    Private Sub Nextbtn_MouseUp(ByVal sendre As Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseUp
        Nextbtn.BackgroundImage = My.Resources.Next_BK

    End Sub
    Private Sub Nextbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Nextbtn.MouseUp


    End Sub
    Private Sub Nextbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Nextbtn.MouseDown


    End Sub
    ''' <summary>
    ''' Stops any loaded clip, asks for a folder, clears the file table, rescans from the chosen
    ''' folder and then shows the Files tab. Cancelling the dialog leaves the current list
    ''' unchanged.
    ''' </summary>
    Private Sub pbMovieFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMovieFolder.Click
        Dim srcFolder As String = 17
        If Not (PLayerControl.currentMedia Is Nothing) Then
            StopMovie()
        End If
        With Me.FolderBrowserDialog1

            .ShowNewFolderButton = False

            If .ShowDialog() = DialogResult.OK Then
                srcFolder = .SelectedPath
                m_DataTable.Clear()
                SearchMediaFiles(srcFolder)

                TabControl1.SelectedTab = tpFiles
            End If
        End With

    End Sub
    Private Sub pbMovieFolder_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMovieFolder.MouseEnter

        pbMovieFolder.BackgroundImage = My.Resources.Movie_Folder

    End Sub

    Private Sub pbMovieFolder_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMovieFolder.MouseLeave


        pbMovieFolder.BackgroundImage = My.Resources.Movie_Folder_BK
    End Sub

    Private Sub pbMovieFolder_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMovieFolder.MouseDown

        pbMovieFolder.BackgroundImage = My.Resources.Movie_Folder_S
    End Sub

    Private Sub pbMovieFolder_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMovieFolder.MouseUp


        pbMovieFolder.BackgroundImage = My.Resources.Movie_Folder_BK
    End Sub
    Private Sub pbMovieFolder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMovieFolder.MouseUp
    End Sub
    Private Sub pbMovieFolder_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMovieFolder.MouseDown


    End Sub

    ''' <summary>
    ''' Seeks the embedded player to the bar's percentage. Example: a duration of 120.5 s with the
    ''' bar at 25 gives 120500 × 0.25 / 1000 = 30.125, stored in an Integer as 30 s. With zero
    ''' duration the bar snaps back to 0. Errors, including the null reference when no clip is
    ''' loaded, are shown in a message box.
    ''' </summary>
    Private Sub PlayBar_Scrolled(ByVal sender As Object, ByVal e As EventArgs) Handles PlayBar.Scrolled
        Try
            If Not (PLayerControl.currentMedia.duration = 0) Then
                Dim pFraction As Double = Convert.ToDouble(PlayBar.Value) / 100
                Dim pSeconds As Integer = Convert.ToInt32(PLayerControl.currentMedia.duration * 1000) * pFraction / 1000
                PLayerControl.Ctlcontrols.currentPosition = pSeconds
            Else
                PlayBar.Value = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PlayBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayBar.MouseUp


    End Sub

    Private Sub PlayBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayBar.MouseDown

    End Sub

    ''' <summary>
    ''' Dragging the bar pauses playback with both timers stopped, so nothing else moves the bar
    ''' while it is dragged; MouseUp resumes with PlayMovie, which also clears step mode.
    ''' </summary>
    Private Sub PlayBar_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayBar.MouseDown

        PauseMovie()
        DurationTimer.Stop()
        InfoTimer.Stop()
    End Sub

    Private Sub PlayBar_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayBar.MouseUp

        PlayMovie()
        DurationTimer.Start()
        InfoTimer.Start()
    End Sub

    ''' <summary>
    ''' Tooltip text for the bar: the active player's position as minutes and two-digit seconds. 125
    ''' s shows "2:05", and no loaded clip shows "0:00". Positions are rounded to whole seconds by
    ''' Convert.ToInt32.
    ''' </summary>
    Private Sub PlayBar_FlyOutInfo(ByRef data As String)

        If Not (PLayerControl.currentMedia Is Nothing) Then
            Dim pSpanTotalSeconds As UInt32
            If (m_dlgPlaying) Then
                pSpanTotalSeconds = Convert.ToInt32(m_DlgZoom.PLayerControl.Ctlcontrols.currentPosition)
            Else
                pSpanTotalSeconds = Convert.ToInt32(PLayerControl.Ctlcontrols.currentPosition)
            End If

            Dim pSpanSeconds As Integer = pSpanTotalSeconds Mod 60
            Dim pSpanMinutes As Integer = pSpanTotalSeconds \ 60
            data = String.Format("{0}:{1:00}", pSpanMinutes, pSpanSeconds)
        Else
            data = "0:00"
        End If
    End Sub

    ''' <summary>
    ''' Lists non-empty .mp4 files under pRootFolder, or .avi files when the folder has no .mp4
    ''' entries. GetFileSystemEntries returns directories as well as files that match the pattern,
    ''' so recursion enters only subdirectories whose names match "*.mp4" or "*.avi". Each call,
    ''' recursive ones included, decides m_VGA for its folder and rebinds the grid, so the last
    ''' folder with matches sets the mode; a folder with neither leaves m_VGA as it was.
    ''' </summary>
    Private Sub SearchMediaFiles(ByVal pRootFolder As String)

        If IO.Directory.Exists(pRootFolder) Then
            Dim pFiles() As String = IO.Directory.GetFileSystemEntries(pRootFolder, "*.mp4")
            If pFiles.Length = 0 Then
                pFiles = IO.Directory.GetFileSystemEntries(pRootFolder, "*.avi")
                If (pFiles.Length > 0) Then
                    m_VGA = True
                End If
            Else
                m_VGA = False
            End If

            Reversebtn.Enabled = (Not m_VGA)
            For Each pFile As String In pFiles
                If IO.Directory.Exists(pFile) Then
                    SearchMediaFiles(pFile)
                Else
                    ' Zero-length files are skipped, so they never appear in the grid.
                    If FileLen(pFile) > 0 Then
                        ' Type is "EVENT" when the file's attribute list includes ReadOnly and
                        ' "NORMAL" otherwise; dgvFiles_CellFormatting colours EVENT rows.
                        m_DataTable.Rows.Add(IO.Path.GetFileNameWithoutExtension(pFile),
                                             IO.File.GetLastWriteTime(pFile),
                                             pFile,
                                             IIf(IO.File.GetAttributes(pFile).ToString.IndexOf(IO.FileAttributes.ReadOnly.ToString) > -1, "EVENT", "NORMAL"))
                    End If

                End If
            Next
            ' Path is hidden after this binding; dgvFiles_DataBindingComplete hides it again on
            ' later rebinds.
            dgvFiles.DataSource = m_DataTable
            dgvFiles.Columns(0).Width = 80
            dgvFiles.Columns(1).Width = 140
            dgvFiles.Columns(2).Visible = False

        End If

    End Sub
    ''' <summary>
    ''' Moves the progress bar to the active player's position as a percentage; for example, 30000
    ''' ms of 120000 gives 25. The timer turns itself off when the embedded player has stopped and
    ''' nothing plays in the dialog. When the embedded player is Ready, it restarts playback and
    ''' InfoTimer.
    ''' </summary>
    Private Sub DurationTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DurationTimer.Tick

        If Not (PLayerControl.currentMedia Is Nothing) Then

            Dim pCurMilliSeconds As Integer
            Dim pTotalMilliSeconds As Integer

            If (m_dlgPlaying) Then
                pCurMilliSeconds = Convert.ToInt32(m_DlgZoom.PLayerControl.Ctlcontrols.currentPosition * 1000)
                pTotalMilliSeconds = Convert.ToInt32(m_DlgZoom.PLayerControl.currentMedia.duration * 1000)
            Else
                pCurMilliSeconds = Convert.ToInt32(PLayerControl.Ctlcontrols.currentPosition * 1000)
                pTotalMilliSeconds = Convert.ToInt32(PLayerControl.currentMedia.duration * 1000)
            End If

            If (pTotalMilliSeconds > 0) Then

                ' Integer arithmetic: pCurMilliSeconds * 100 fits in Int32 only up to 21474836 ms,
                ' about 5.9 hours, and larger positions overflow.
                PlayBar.Value = Convert.ToInt32((pCurMilliSeconds * 100) / pTotalMilliSeconds)
                If (m_dlgPlaying) Then
                    m_DlgZoom.PlayBar.Value = Convert.ToInt32((pCurMilliSeconds * 100) / pTotalMilliSeconds)
                End If
            End If

            If ((PLayerControl.playState = WMPPlayState.wmppsStopped) AndAlso (Not m_dlgPlaying)) Then
                DurationTimer.Enabled = False
                PlayBar.Value = 0
            End If

            If (PLayerControl.playState = WMPPlayState.wmppsReady) Then
                InfoTimer.Enabled = True

                If (Not m_dlgPlaying) Then
                    PLayerControl.Ctlcontrols.play()
                End If

                If (m_dlgPlaying) Then
                    m_DlgZoom.PLayerControl.Ctlcontrols.play()
                End If
            End If


        End If

    End Sub


    ''' <summary>
    ''' Updates the gauges, labels, map and chart for the current second of the active player. The
    ''' position is rounded to whole seconds and used directly as the index into m_RMC and m_GSENSE,
    ''' so at 12.6 s entry 13 is shown. Seconds past the end of a list leave that list's displays
    ''' unchanged.
    ''' </summary>
    Private Sub InfoTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoTimer.Tick

        If Not (PLayerControl.currentMedia Is Nothing) Then

            Dim pCurSeconds As Integer

            If (m_dlgPlaying) Then
                pCurSeconds = Convert.ToInt32(m_DlgZoom.PLayerControl.Ctlcontrols.currentPosition)
            Else
                pCurSeconds = Convert.ToInt32(PLayerControl.Ctlcontrols.currentPosition)
            End If

            'RMC more than gsensor
            If (pCurSeconds >= 0) AndAlso (pCurSeconds <= m_RMC.Count - 1) Then

                ' Fields are lat, lng, speed and heading as built by GetRMC. Index 1 is passed as
                ' X because Parse takes longitude first.
                Dim pRMC() As String = m_RMC(pCurSeconds).Split("|")
                Dim xMars, yMars As Double
                xMars = Val(pRMC(1))
                yMars = Val(pRMC(0))

                ' The same variables serve as input and output: Parse writes the corrected values
                ' back, or leaves the raw ones when it does not correct.
                Parse(xMars, yMars, xMars, yMars)

                ' Serialized as {"lat":…,"lng":…} for the page's panTo function. cPoint stores
                ' Singles, so precision drops to about seven significant digits.
                Dim Item As String = JsonConvert.SerializeObject(New cPoint() With {.lat = yMars, .lng = xMars})
                If (_MapOn) Then wbMap.Document.InvokeScript("panTo", New Object() {Item})


                ' Speed is already in km/h, because GetRMC multiplied knots by 1.852; CInt rounds
                ' it, so 18.52 becomes 19.
                Dim pSpeed As Integer = CInt(Val(pRMC(2)))

                DashboardView1.Text = pSpeed
                DashboardView1.Value = pSpeed
                lblSpeed.Text = String.Format("{0} Km/h", pSpeed)
                ' Int truncates before CInt, so a heading of 84.7 shows as 84, not 85.
                Dim pHead As Integer = CInt(Int(Val(pRMC(3))))
                DashboardView2.Value = pHead

                ' The labels show the uncorrected log values; only the map receives corrected
                ' ones. Zero counts as W or S because the test is > 0. Example: −25.123456 shows
                ' "25.1235 S".
                lblLng.Text = Math.Abs(Val(pRMC(1))).ToString("F4", New CultureInfo("en-us")) & IIf(Val(pRMC(1)) > 0, " E", " W")
                lblLat.Text = Math.Abs(Val(pRMC(0))).ToString("F4", New CultureInfo("en-us")) & IIf(Val(pRMC(0)) > 0, " N", " S")
            End If
            'GSENSOR
            If (pCurSeconds >= 0) AndAlso (pCurSeconds <= m_GSENSE.Count - 1) Then
                ' The fourth value h comes from field 4 of the $GSENS line. GetGENSE also sets
                ' dataChartG.InitialHeight to 2h, so each reading here is scaled by h/32 and
                ' offset by h, half of InitialHeight.
                If (m_VGA) Then
                    Dim pGData() As String = m_GSENSE(pCurSeconds).Split("|")

                    Dim xGI, yGI, zGI As Single
                    ' For v ≥ 0 the value is (v + 1)·h/32 + h, otherwise v·h/32 + h. Example with
                    ' h = 2: v = 15 gives 16/16 + 2 = 3, and v = −16 gives −1 + 2 = 1.
                    xGI = IIf(CDbl(pGData(0)) >= 0, ((CDbl(pGData(0)) + 1) / (32 / CDbl(pGData(3)))) + CDbl(pGData(3)), (CDbl(pGData(0)) / (32 / CDbl(pGData(3)))) + CDbl(pGData(3)))
                    yGI = IIf(CDbl(pGData(1)) >= 0, ((CDbl(pGData(1)) + 1) / (32 / CDbl(pGData(3)))) + CDbl(pGData(3)), (CDbl(pGData(1)) / (32 / CDbl(pGData(3)))) + CDbl(pGData(3)))
                    zGI = IIf(CDbl(pGData(2)) >= 0, ((CDbl(pGData(2)) + 1) / (32 / CDbl(pGData(3)))) + CDbl(pGData(3)), (CDbl(pGData(2)) / (32 / CDbl(pGData(3)))) + CDbl(pGData(3)))

                    dataChartG.UpdateChart(xGI, yGI, zGI)

                    lblX.Text = "X:" & pGData(0)
                    lblY.Text = "Y:" & pGData(1)
                    lblZ.Text = "Z:" & pGData(2)
                Else

                    Dim pGData() As String = m_GSENSE(pCurSeconds).Split("|")

                    Dim xGI, yGI, zGI As Single
                    ' Fixed scale for MP4 logs, offset by 2, half the InitialHeight of 4 set in
                    ' dgvFiles_CellContentClick. Examples: v = 31 gives 32/32 + 2 = 3; v = −32
                    ' gives −1 + 2 = 1; v = 0 gives 2.03125.
                    xGI = IIf(CDbl(pGData(0)) >= 0, ((CDbl(pGData(0)) + 1) / 32) + 2, (CDbl(pGData(0)) / 32) + 2)
                    yGI = IIf(CDbl(pGData(1)) >= 0, ((CDbl(pGData(1)) + 1) / 32) + 2, (CDbl(pGData(1)) / 32) + 2)
                    zGI = IIf(CDbl(pGData(2)) >= 0, ((CDbl(pGData(2)) + 1) / 32) + 2, (CDbl(pGData(2)) / 32) + 2)
                    dataChartG.UpdateChart(xGI, yGI, zGI)

                    lblX.Text = "X:" & pGData(0)
                    lblY.Text = "Y:" & pGData(1)
                    lblZ.Text = "Z:" & pGData(2)
                End If
            End If

            ' Only the embedded player's state is checked, so the timer keeps running while the
            ' dialog plays.
            If ((PLayerControl.playState = WMPPlayState.wmppsStopped) AndAlso (Not m_dlgPlaying)) Then
                InfoTimer.Enabled = False
            End If


            ' Same Ready restart as in DurationTimer_Tick, so whichever timer fires first starts
            ' playback.
            If (PLayerControl.playState = WMPPlayState.wmppsReady) Then
                If (Not m_dlgPlaying) Then
                    PLayerControl.Ctlcontrols.play()
                End If

                If (m_dlgPlaying) Then
                    m_DlgZoom.PLayerControl.Ctlcontrols.play()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Turns one log line containing a $GPRMC sentence into "lat|lng|speed|heading". It returns
    ''' Nothing when the line has no such sentence, fewer than nine fields, or a status other than
    ''' "A". Example: "$GPRMC,000000,A,2500.0000,N,12130.0000,E,10.0,90.0" yields
    ''' DMtoD("2500.0000"), DMtoD("12130.0000"), 18.52 and 90.0, joined by "|".
    ''' </summary>
    Private Function GetRMC(ByVal pNMEA As String) As String
        If (pNMEA.IndexOf("$GPRMC") < 0) Then
            Return Nothing
        End If

        Dim pBuilder As New Text.StringBuilder
        ' Splitting on "$" lets one line hold several sentences. The first piece containing
        ' "GPRMC" is used, and its field 0 is the sentence name itself.
        Dim pArrayData() As String = pNMEA.Split(New Char() {"$"})
        Dim pRMCData() As String = Nothing
        Dim pLat As String = ""
        Dim pLng As String = ""
        Dim pSpeed As String = ""
        Dim pHead As String = ""


        For i As Integer = 0 To pArrayData.GetUpperBound(0)
            If (pArrayData(i).IndexOf("GPRMC") > -1) Then
                pRMCData = pArrayData(i).Split(",")
                Exit For
            End If
        Next

        If (pRMCData Is Nothing) Then
            Return Nothing
        End If

        If (pRMCData.GetUpperBound(0) < 8) Then
            Return Nothing
        End If

        ' Cases 4 and 6 are not handled on their own, because cases 3 and 5 read them as the
        ' hemisphere letters.
        For i As Integer = 2 To 8
            Select Case i
                Case 2
                    If (pRMCData(i) <> "A") Then
                        Return Nothing
                    End If

                Case 3
                    pLat = DataConvert.DMtoD(pRMCData(i))
                    ' Any letter other than "N", including an empty field, makes the latitude
                    ' negative; likewise any letter other than "E" for the longitude.
                    pLat = IIf(pRMCData(i + 1) = "N", pLat, "-" & pLat)
                    pBuilder.Append(pLat + "|")
                Case 5
                    pLng = DataConvert.DMtoD(pRMCData(i))
                    pLng = IIf(pRMCData(i + 1) = "E", pLng, "-" & pLng)

                    pBuilder.Append(pLng + "|")

                Case 7
                    ' Field 7 is in knots, and 1.852 converts it to km/h. en-us formatting keeps a
                    ' "." decimal so Val can read it back in InfoTimer_Tick.
                    pSpeed = (1.852 * Val(pRMCData(i))).ToString(New CultureInfo("en-us"))
                    pBuilder.Append(pSpeed + "|")

                Case 8
                    ' An empty heading leaves the string ending in "|", which still splits into
                    ' four fields; Val("") then makes the heading 0.
                    pHead = IIf(String.IsNullOrEmpty(pRMCData(i)), "", pRMCData(i))
                    pBuilder.Append(pHead)

            End Select
        Next

        Return pBuilder.ToString()
    End Function

    ''' <summary>
    ''' Turns a line containing $GSENS into "x|y|z" for MP4 or "x|y|z|h" for AVI, or returns Nothing
    ''' when the sentence is absent or too short. Empty fields count as 0, and each value passes
    ''' through an Integer, so fractions are rounded. Example: the AVI line "$GSENS,5,-3,12,2" gives
    ''' "5|-3|12|2" and sets InitialHeight to 4.
    ''' </summary>
    Private Function GetGENSE(ByVal pData As String) As String
        Dim pFieldCount As Integer = 4
        If (m_VGA) Then
            pFieldCount = 5
        End If

        If (pData.IndexOf("$GSENS") < 0) Then
            Return Nothing
        End If

        Dim pBuilder As New Text.StringBuilder
        Dim pArrayData() As String = pData.Split(New Char() {"$"})
        Dim pGSENSE() As String = Nothing

        For i As Integer = 0 To pArrayData.GetUpperBound(0)
            If (pArrayData(i).IndexOf("GSENS") > -1) Then
                pGSENSE = pArrayData(i).Split(",")
                Exit For
            End If
        Next

        If (pGSENSE Is Nothing) Or (pGSENSE.Length < pFieldCount) Then
            Return Nothing
        End If

        For i As Integer = 1 To pFieldCount - 1
            Dim pT As Integer = IIf(String.IsNullOrEmpty(pGSENSE(i)), 0, Val(pGSENSE(i)))
            pBuilder.Append(pT & "|")
        Next
        ' Written only when the value changes, so repeated lines with the same h leave the chart
        ' property alone.
        If (m_VGA) AndAlso (Val(pGSENSE(4)) * 2 <> dataChartG.InitialHeight) Then
            dataChartG.InitialHeight = Val(pGSENSE(4)) * 2
        End If
        ' Drops the "|" after the last value.
        Return pBuilder.ToString().TrimEnd("|"c)

    End Function

    ''' <summary>
    ''' Reads a log line by line, filling m_RMC and m_GSENSE from the same lines, then draws the
    ''' route. Both lists are cleared first, so a missing file leaves them empty and the readouts
    ''' stop updating instead of showing the previous clip's data. The map keeps the previous route
    ''' because CreatePathV3 is not reached.
    ''' </summary>
    Private Sub ParseLog(ByVal pFileaname As String)


        m_RMC.Clear()
        m_GSENSE.Clear()
        If Not (IO.File.Exists(pFileaname)) Then
            Return
        End If

        Dim nFileNumber As Integer = FreeFile()
        Dim pLine As String
        Dim pData As String
        ' Uses the VB runtime's numbered-file API; FileClose below releases the number taken from
        ' FreeFile.
        FileOpen(nFileNumber, pFileaname, OpenMode.Input)

        Do While Not EOF(nFileNumber)
            pLine = LineInput(nFileNumber)
            '-取得RMC資料
            pData = GetRMC(pLine)
            If Not String.IsNullOrEmpty(pData) Then
                m_RMC.Add(pData)
            End If
            '-取得GSENSOR資料
            pData = GetGENSE(pLine)
            If Not String.IsNullOrEmpty(pData) Then
                m_GSENSE.Add(pData)
            End If
        Loop
        FileClose(nFileNumber)
        ' Route drawing happens here, so every clip change that parses a log also redraws the map.
        CreatePathV3()

    End Sub

    ''' <summary>
    ''' Sends the whole route to the page as one JSON Polyline for its addPolyline function, after
    ''' clearMap. With no GPS entries it returns before touching the map. If the map was off, it
    ''' reloads the page and checks map_status again, so the map can come on later.
    ''' </summary>
    Private Sub CreatePathV3()
        If (m_RMC.Count < 1) Then
            Exit Sub
        End If

        If (Not _MapOn) Then
            Try
                wbMap.DocumentText = My.Resources.Map
                While wbMap.ReadyState <> WebBrowserReadyState.Complete
                    My.Application.DoEvents()
                End While

                Dim status As String
                status = wbMap.Document.GetElementById("map_status").GetAttribute("value").ToString()
                _MapOn = (status.IndexOf("on") > -1)
                wbMap.Visible = (status.IndexOf("on") > -1)
            Catch ex As Exception

            End Try
        End If
        ' Reached with _MapOn False when the page still reports off or loading failed; nothing is
        ' drawn then.
        If Not (_MapOn) Then Exit Sub

        Dim pData() As String

        pData = m_RMC(0).Split("|")

        ' pData(1) and pData(0) are passed ByRef to Double parameters, so VB converts them to
        ' numbers for the call and writes the corrected values back into the array as strings. The
        ' cPoint lines below then read those corrected values.
        Parse(Val(pData(1)), Val(pData(0)), pData(1), pData(0))

        Dim pPolyline As New Polyline
        ' The centre is the first point, and the zoom level is set to 14, which overrides the
        ' class default of 16.
        Dim pPoint As New cPoint With {.lat = pData(0), .lng = pData(1)}
        pPolyline.Points.Add(pPoint)

        pPolyline.Center.lat = pData(0)
        pPolyline.Center.lng = pData(1)

        pPolyline.Zoomlevel = 14
        For nIdx As Integer = 1 To m_RMC.Count - 1
            pData = m_RMC(nIdx).Split("|")

            Parse(Val(pData(1)), Val(pData(0)), pData(1), pData(0))
            pPoint = New cPoint With {.lat = pData(0), .lng = pData(1)}
            pPolyline.Points.Add(pPoint)

        Next

        ' clearMap is called before addPolyline, so the new route is sent after the page's earlier
        ' content is cleared.
        wbMap.Document.InvokeScript("clearMap", New Object() {})
        Dim Item As String = JsonConvert.SerializeObject(pPolyline)
        wbMap.Document.InvokeScript("addPolyline", New Object() {Item})
    End Sub
    ''' <summary>
    ''' Draws the route by writing it as text into hidden page fields rather than by a script call;
    ''' wbMap_MapTypeIdChanged uses it. Like CreatePathV3, it reloads the page when the map is off
    ''' and draws nothing without GPS entries.
    ''' </summary>
    Private Sub CreatePath()
        If (m_RMC.Count < 1) Then
            Exit Sub
        End If

        If (Not _MapOn) Then
            Try
                wbMap.DocumentText = My.Resources.Map
                While wbMap.ReadyState <> WebBrowserReadyState.Complete
                    My.Application.DoEvents()
                End While

                Dim status As String
                status = wbMap.Document.GetElementById("map_status").GetAttribute("value").ToString()
                _MapOn = (status.IndexOf("on") > -1)
                wbMap.Visible = (status.IndexOf("on") > -1)
            Catch ex As Exception

            End Try
        End If
        If Not (_MapOn) Then Exit Sub

        Dim pBuilder As New Text.StringBuilder
        Dim pData() As String
        Dim cLat As String, [cLng] As String, cZoom As Integer
        pData = m_RMC(0).Split("|")

        Parse(Val(pData(1)), Val(pData(0)), pData(1), pData(0))
        ' Each point adds "lat,lng|"; two points give "25.1,121.5|25.2,121.6" once the final "|"
        ' is trimmed.
        pBuilder.Append(pData(0).ToString() + "," + pData(1).ToString() + "|")
        cLat = pData(0)
        [cLng] = pData(1)
        cZoom = 16
        For nIdx As Integer = 1 To m_RMC.Count - 1
            pData = m_RMC(nIdx).Split("|")

            Parse(Val(pData(1)), Val(pData(0)), pData(1), pData(0))
            pBuilder.Append(pData(0).ToString() + "," + pData(1).ToString() + "|")

        Next
        wbMap.Document.GetElementById("encoded_points").SetAttribute("value", pBuilder.ToString().TrimEnd("|"c))
        ' The centre fields are set only on the first draw after a clip is chosen; later redraws
        ' leave them as they were.
        If (m_FirstPoit) Then
            wbMap.Document.GetElementById("center_lat").SetAttribute("value", cLat)
            wbMap.Document.GetElementById("center_lng").SetAttribute("value", [cLng])
            m_FirstPoit = False
        End If


        wbMap.Document.GetElementById("zoom_level").SetAttribute("value", cZoom)

    End Sub
#Region "Upload"

    ''' <summary>
    ''' Refills m_GSENSE from a separate G-sensor file, replacing whatever ParseLog took from the
    ''' GPS file; the map is not redrawn. A missing file leaves m_GSENSE empty.
    ''' </summary>
    Private Sub ParseGLog(ByVal pFileaname As String)

        m_GSENSE.Clear()
        If Not (IO.File.Exists(pFileaname)) Then
            Return
        End If

        Dim nFileNumber As Integer = FreeFile()
        Dim pLine As String
        Dim pData As String
        FileOpen(nFileNumber, pFileaname, OpenMode.Input)

        Do While Not EOF(nFileNumber)
            pLine = LineInput(nFileNumber)
            '-取得GSENSOR資料
            pData = GetGENSE(pLine)
            If Not String.IsNullOrEmpty(pData) Then
                m_GSENSE.Add(pData)
            End If
        Loop
        FileClose(nFileNumber)
    End Sub
#End Region

    ''' <summary>
    ''' Clicking any cell loads that row the same way PlayNextTrack does and also switches to the
    ''' map tab. For MP4 rows it resets the chart's InitialHeight to 4 before parsing, matching the
    ''' fixed +2 offset used in InfoTimer_Tick.
    ''' </summary>
    Private Sub dgvFiles_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFiles.CellContentClick,
                                                                                                                                           dgvFiles.CellContentDoubleClick, dgvFiles.CellClick
        If (m_VGA) Then
            Dim pFolderName As String = dgvFiles.CurrentRow.Cells(0).Value.ToString()
            Dim pFileName As String = dgvFiles.CurrentRow.Cells(2).Value.ToString()
            If Not (String.IsNullOrEmpty(pFileName)) AndAlso Not (String.IsNullOrEmpty(pFolderName)) Then
                m_FirstPoit = True
                ' Same parent-folder computation as in PlayNextTrack.
                Dim pDirectory As String = IO.Path.GetDirectoryName(pFileName).Substring(0, IO.Path.GetDirectoryName(pFileName).LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

                dataChartG.Clear()
                TabControl1.SelectedTab = tpGoogleMap

                ParseLog(pDirectory & pFolderName.Replace("SCVR", "GPS") & ".txt")
                ParseGLog(pDirectory & pFolderName.Replace("SCVR", "GSN") & ".txt")

                PLayerControl.URL = pFileName
                m_DlgZoom.PLayerControl.URL = pFileName
                PlayMovie()
            End If
        Else

            If Not (dgvFiles.CurrentRow.Cells(2).Value Is Nothing) Then
                m_FirstPoit = True

                dataChartG.InitialHeight = 4
                TabControl1.SelectedTab = tpGoogleMap
                dataChartG.Clear()
                ' Example: "D:\Clips\A0001.MP4" becomes "D:\Clips\A0001.ifo".
                ParseLog(Replace(dgvFiles.CurrentRow.Cells(2).Value.ToString(), "mp4", "ifo", Compare:=CompareMethod.Text))

                PLayerControl.URL = dgvFiles.CurrentRow.Cells(2).Value
                m_DlgZoom.PLayerControl.URL = dgvFiles.CurrentRow.Cells(2).Value
                PlayMovie()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Detaches the bar's callback and stops both timers before the players are stopped and
    ''' disposed, so no tick or tooltip reads a disposed player; the hosting form is closed last.
    ''' </summary>
    Private Sub Closebtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Closebtn.Click

        RemoveHandler PlayBar.FlyOutInfo, AddressOf PlayBar_FlyOutInfo

        DurationTimer.Enabled = False
        InfoTimer.Enabled = False

        m_DlgZoom.PLayerControl.Ctlcontrols.stop()
        PLayerControl.Ctlcontrols.stop()
        dataChartG.Dispose()
        PLayerControl.Dispose()
        m_DlgZoom.Dispose()
        Me.ParentForm.Close()
    End Sub

    Private Sub Closebtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Closebtn.MouseEnter
        Closebtn.BackgroundImage = My.Resources.PrgClose

    End Sub

    Private Sub Closebtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Closebtn.MouseLeave
        Closebtn.BackgroundImage = My.Resources.PrgClose_BK
    End Sub

    Private Sub Closebtn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Closebtn.MouseDown
        Closebtn.BackgroundImage = My.Resources.PrgClose_S
    End Sub

    Private Sub Closebtn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Closebtn.MouseUp
        Closebtn.BackgroundImage = My.Resources.PrgClose

    End Sub
    Private Sub Closebtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Closebtn.MouseUp

    End Sub
    Private Sub Closebtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Closebtn.MouseDown


    End Sub

    ''' <summary>
    ''' Lets the title area (Panel3, pbLogo and pbProd) drag the whole window. p2 is the press point
    ''' in the pressed control's coordinates.
    ''' </summary>
    Private Sub Panel3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel3.MouseDown, pbLogo.MouseDown, pbProd.MouseDown
        bit = 1
        p1 = Me.ParentForm.Location
        p2 = e.Location
    End Sub

    Private Sub Panel3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel3.MouseMove, pbLogo.MouseMove, pbProd.MouseMove
        If (bit = 1) Then
            ' The control moves with the form, so e.Location - p2 is the movement since the last
            ' move event. Example: pressed at (10,10) with the mouse now at (15,12), the form
            ' moves by (5,2), after which the cursor is again at (10,10) relative to the control.
            Me.ParentForm.Location += (e.Location - p2)
        End If
    End Sub

    Private Sub Panel3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel3.MouseUp, pbLogo.MouseUp, pbProd.MouseUp
        bit = 0

    End Sub

    Private Sub Panel3_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub pbMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMini.Click
        Me.ParentForm.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub pbMini_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMini.MouseEnter
        pbMini.BackgroundImage = My.Resources.Mini
    End Sub

    Private Sub pbMini_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMini.MouseLeave
        pbMini.BackgroundImage = My.Resources.Mini_BK
    End Sub

    Private Sub pbMini_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMini.MouseDown
        pbMini.BackgroundImage = My.Resources.Mini_S
    End Sub

    Private Sub pbMini_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMini.MouseUp
        pbMini.BackgroundImage = My.Resources.Mini_BK

    End Sub
    Private Sub pbMini_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMini.MouseUp

    End Sub
    Private Sub pbMini_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbMini.MouseDown


    End Sub
    'ObjectForScripting = Me
    Public Sub wbMap_MapTypeIdChanged(Message As String)
        ' Called from page script through ObjectForScripting. The message string is converted to
        ' Boolean, so it switches the coordinate correction on or off, and the route is then
        ' redrawn through CreatePath with the new setting. A string that cannot be converted
        ' raises an error.
        m_Deviation = Message
        CreatePath()
    End Sub
    ''' <summary>
    ''' Marshals to the UI thread with BeginInvoke because LoadText calls it from a worker thread.
    ''' The call returns at once, and PanelMain changes later.
    ''' </summary>
    Private Sub EnableControl(Optional ByVal pEnabled As Boolean = True)

        Dim dTrdIns As New Delegate_EnableControl(AddressOf XEnableControl)
        Me.BeginInvoke(dTrdIns, pEnabled)
    End Sub
    Private Sub XEnableControl(Optional ByVal pEnabled As Boolean = True)

        PanelMain.Enabled = pEnabled
    End Sub

    ''' <summary>
    ''' Rows whose Type contains "EVENT" get red text and a dark orange selection background.
    ''' </summary>
    Private Sub dgvFiles_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvFiles.CellFormatting
        If (dgvFiles.Columns(e.ColumnIndex).Name = "Type") AndAlso (e.Value.ToString().IndexOf("EVENT") > -1) Then
            dgvFiles.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
            dgvFiles.Rows(e.RowIndex).DefaultCellStyle.SelectionBackColor = Color.DarkOrange
        End If
    End Sub
    ''' <summary>
    ''' Leaves the first row unhighlighted after binding. Mono binds again, with new columns, when
    ''' the grid is first shown, so Path is hidden here too.
    ''' </summary>
    Private Sub dgvFiles_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvFiles.DataBindingComplete
        dgvFiles.Columns(2).Visible = False
        If (dgvFiles.Rows.Count > 0) Then
            dgvFiles.Rows(0).Selected = False
        End If
    End Sub
    ''' <summary>
    ''' Serialized by Json.NET with the property names as written, so the page receives "lat" and
    ''' "lng" as Single values.
    ''' </summary>
    Public Class cPoint
        Public Property lat As Single
        Public Property lng As Single
    End Class

    ''' <summary>
    ''' Serialized as {"Points":[…],"Center":{…},"Zoomlevel":n} for the page's addPolyline;
    ''' CreatePathV3 sets Zoomlevel to 14.
    ''' </summary>
    Public Class Polyline
        Public Property Points As New List(Of cPoint)
        Public Property Center As New cPoint
        Public Property Zoomlevel As Integer = 16
    End Class

End Class
