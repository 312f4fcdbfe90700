' Shows the current media item in an embedded Windows Media Player control inside a dialog, with
' image buttons and a slider for transport. The buttons, the slider and the player's play-state
' events pass the actual playback commands to frmMediaManager.UcMainFrame1. This form itself only
' swaps button images, seeks the player, saves snapshots and formats the slider's time label.
' Callers set VGA and isStep before showing the dialog, because Load and PlayStatus_Changed read
' them, and read currentPosition after it closes. Load builds a fresh slider at every showing, and
' FormClosing clears the main frame's dlgPlaying flag, stores the position and pauses the player.
Imports WMPLib.WMPPlayState
Imports MediaManeger.ucMediaSlider
Imports System.Drawing.Imaging
Public Class dlgZoom

    ''' <summary>
    ''' Read only in Load, so it must be set before ShowDialog: True gives the narrower 652-pixel
    ''' dialog and disables Reversebtn.
    ''' </summary>
    Public Property VGA As Boolean = False
    ''' <summary>
    ''' Playback position in whole seconds, written only by dlgZoom_FormClosing; it reads 0 until
    ''' the dialog has been closed once.
    ''' </summary>
    Public ReadOnly Property currentPosition As Integer
        Get
            Return m_CurrentPosition
        End Get
    End Property

    Private m_CurrentPosition As Integer

    ''' <summary>
    ''' Write-only switch for step mode, read only in PlayStatus_Changed. There it picks StepMovie
    ''' over PlayMovie when media becomes ready, and it forces a pause as soon as playing starts.
    ''' </summary>
    WriteOnly Property isStep As Boolean
        Set(ByVal value As Boolean)
            _isStep = value
        End Set
    End Property
    ''' <summary>
    ''' False until isStep is set. Load never resets it, so the last value carries over to later
    ''' showings of the same instance.
    ''' </summary>
    Private _isStep As Boolean


    ''' <summary>
    ''' Clears the main frame's dlgPlaying flag before closing. Close then runs dlgZoom_FormClosing,
    ''' which clears the flag again and sets DialogResult to OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmMediaManager.UcMainFrame1.dlgPlaying = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Cancel result set here is overwritten with OK by dlgZoom_FormClosing, which runs during
    ''' the Close call below.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmMediaManager.UcMainFrame1.dlgPlaying = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgZoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If PLayerControl.currentMedia Is Nothing Then
            Me.Close()
        End If

        ' With these settings all playback is driven by this form's buttons and slider. Nothing
        ' starts by itself, the player shows no error dialogs or context menu, and with uiMode
        ' "none" it draws no controls of its own.
        PLayerControl.settings.autoStart = False
        PLayerControl.settings.enableErrorDialogs = False
        PLayerControl.enableContextMenu = False
        PLayerControl.uiMode = "none"
        PLayerControl.fullScreen = False
        PLayerControl.stretchToFit = False

        ' Only the width depends on VGA: 652 pixels in VGA mode and 732 otherwise, with 558 pixels
        ' of height in both cases.
        If VGA = True Then
            Me.Size = New Size(652, 558)
        Else
            Me.Size = New Size(732, 558)
        End If
        Reversebtn.Enabled = Not VGA

        ' PlayBar is created here rather than in InitializeComponent. Its Location starts at x
        ' 346, just right of the Snapshot button, which spans 308 to 340.
        ' Load runs at every ShowDialog, so the bar of the last one is taken away first.
        Panel2.Controls.Remove(PlayBar)
        ' PlayBar is wired through Handles clauses, so assigning this new instance moves the
        ' Scrolled, MouseDown and MouseUp handlers onto it.
        PlayBar = New MediaSlider

        ' FlyOutInfo has no Handles clause, so it is attached here to each new slider. The slider
        ' removed above keeps its own handler but is no longer on the panel.
        AddHandler PlayBar.FlyOutInfo, AddressOf Me.PlayBar_FlyOutInfo
        PlayBar.Animated = True
        PlayBar.AnimationSize = 0.2F
        PlayBar.AnimationSpeed = MediaSlider.AnimateSpeed.Normal
        PlayBar.AutoScrollMargin = New System.Drawing.Size(0, 0)
        PlayBar.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        PlayBar.BackColor = System.Drawing.Color.Gray
        PlayBar.BackgroundImage = Nothing
        PlayBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        PlayBar.ButtonAccentColor = System.Drawing.Color.Blue
        PlayBar.ButtonBorderColor = System.Drawing.Color.Navy
        PlayBar.ButtonColor = System.Drawing.Color.Blue
        PlayBar.ButtonCornerRadius = 4UI
        PlayBar.ButtonSize = New System.Drawing.Size(8, 10)
        PlayBar.ButtonStyle = MediaSlider.ButtonType.RoundedRectOverlap
        PlayBar.ContextMenuStrip = Nothing
        PlayBar.LargeChange = 2
        PlayBar.Location = New System.Drawing.Point(346, 0)
        ' Minimum 0 and Maximum 100 make Value a percentage of the media length, which
        ' PlayBar_Scrolled divides by 100.
        PlayBar.Maximum = 100
        PlayBar.Minimum = 0
        PlayBar.Name = "PlayBar"
        PlayBar.Orientation = System.Windows.Forms.Orientation.Horizontal
        PlayBar.ShowButtonOnHover = False
        PlayBar.Size = New System.Drawing.Size(206, 34)
        ' The persistent fly-out shows whatever text PlayBar_FlyOutInfo writes into its ByRef
        ' argument.
        PlayBar.SliderFlyOut = MediaSlider.FlyOutStyle.Persistant
        PlayBar.SmallChange = 1
        PlayBar.SmoothScrolling = True
        PlayBar.TabIndex = 40
        PlayBar.TickColor = System.Drawing.Color.DarkGray
        PlayBar.TickStyle = System.Windows.Forms.TickStyle.None
        PlayBar.TickType = MediaSlider.TickMode.Standard
        PlayBar.TrackBorderColor = System.Drawing.Color.CadetBlue
        PlayBar.TrackDepth = 4
        PlayBar.TrackFillColor = System.Drawing.Color.DodgerBlue
        PlayBar.TrackProgressColor = System.Drawing.Color.Gray
        PlayBar.TrackShadow = True
        PlayBar.TrackShadowColor = System.Drawing.Color.DarkGray
        PlayBar.TrackStyle = MediaSlider.TrackType.Value
        PlayBar.Value = 0
        Panel2.Controls.Add(PlayBar)
    End Sub

    ''' <summary>
    ''' The state names work unqualified because of the WMPPlayState import. A ready item is passed
    ''' to StepMovie in step mode and to PlayMovie otherwise. If playback starts in step mode, it is
    ''' paused at once and both main-frame timers are stopped, so the picture holds still. A
    ''' finished item moves on through PlayNextTrack, and Stopped is listed with no action.
    ''' </summary>
    Private Sub PlayStatus_Changed(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles PLayerControl.PlayStateChange
        Select Case e.newState
            Case wmppsPlaying
                If _isStep Then
                    PLayerControl.Ctlcontrols.pause()
                    frmMediaManager.UcMainFrame1.DurationTimer.Stop()
                    frmMediaManager.UcMainFrame1.InfoTimer.Stop()
                End If
            Case wmppsMediaEnded
                frmMediaManager.UcMainFrame1.PlayNextTrack()
            Case wmppsStopped
            Case wmppsReady
                If _isStep Then
                    frmMediaManager.UcMainFrame1.StepMovie()
                Else
                    frmMediaManager.UcMainFrame1.PlayMovie()
                End If
        End Select

    End Sub


    ''' <summary>
    ''' Runs on every close path, including the Close calls in the button handlers and the window's
    ''' own close box. The position is read before the pause, and CType rounds it to the nearest
    ''' whole second, so 12.7 becomes 13. DialogResult is set to OK here whatever a handler set
    ''' before.
    ''' </summary>
    Private Sub dlgZoom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMediaManager.UcMainFrame1.dlgPlaying = False
        m_CurrentPosition = CType(PLayerControl.Ctlcontrols.currentPosition, Integer)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        PLayerControl.Ctlcontrols.pause()
    End Sub

    ''' <summary>
    ''' This handler and the three below reset the same two flags on any click, press, double-click
    ''' or focus. That keeps the video out of full screen and at its native size, as set in Load.
    ''' </summary>
    Private Sub PLayerControl_ClickEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_ClickEvent) Handles PLayerControl.ClickEvent
        PLayerControl.fullScreen = False
        PLayerControl.stretchToFit = False
    End Sub

    Public Sub PLayerControl_MouseDownEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseDownEvent) Handles PLayerControl.MouseDownEvent
        PLayerControl.fullScreen = False
        PLayerControl.stretchToFit = False
    End Sub

    Private Sub PLayerControl_DoubleClickEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_DoubleClickEvent) Handles PLayerControl.DoubleClickEvent
        PLayerControl.fullScreen = False
        PLayerControl.stretchToFit = False
    End Sub
    Private Sub PLayerControl_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PLayerControl.Enter
        PLayerControl.fullScreen = False
        PLayerControl.stretchToFit = False
    End Sub


    ''' <summary>
    ''' Each transport button only forwards its click to the main frame. Its other handlers swap
    ''' background images: the plain image on hover, the _BK image when the pointer leaves, and the
    ''' _S image while pressed.
    ''' </summary>
    Private Sub Previousbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Previousbtn.Click
        frmMediaManager.UcMainFrame1.PlayPreviousTrack()
    End Sub

    Private Sub Previousbtn_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseEnter
        Previousbtn.BackgroundImage = My.Resources.Last
    End Sub

    Private Sub Previousbtn_Leave(ByVal sendre As System.Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseLeave
        Previousbtn.BackgroundImage = My.Resources.Last_BK
    End Sub

    Private Sub Previousbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseDown
        Previousbtn.BackgroundImage = My.Resources.Last_S
    End Sub

    ''' <summary>
    ''' Previousbtn, Nextbtn and Snapshotbtn go back to their _BK image on release. Reverse, Pause,
    ''' Stop, Play, Step and Forward return to their hover image instead.
    ''' </summary>
    Private Sub Previousbtn_MouseUp(ByVal sendre As System.Object, ByVal e As System.EventArgs) Handles Previousbtn.MouseUp
        Previousbtn.BackgroundImage = My.Resources.Last_BK
    End Sub

    Private Sub Previousbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Previousbtn.MouseUp

    End Sub

    Private Sub Previousbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Previousbtn.MouseDown

    End Sub

    ''' <summary>
    ''' Load disables Reversebtn in VGA mode, so this click only fires in the wider layout.
    ''' </summary>
    Private Sub Reversebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reversebtn.Click
        frmMediaManager.UcMainFrame1.FastReverse()
    End Sub

    Private Sub Reversebtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseEnter
        Reversebtn.BackgroundImage = My.Resources.Rew
    End Sub

    Private Sub Reversebtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseLeave
        Reversebtn.BackgroundImage = My.Resources.Rew_BK
    End Sub

    Private Sub Reversebtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseDown
        Reversebtn.BackgroundImage = My.Resources.Rew_S
    End Sub

    Private Sub Reversebtn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reversebtn.MouseUp
        Reversebtn.BackgroundImage = My.Resources.Rew
    End Sub

    Private Sub Reversebtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Reversebtn.MouseUp

    End Sub

    Private Sub Reversebtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Reversebtn.MouseDown

    End Sub

    Private Sub PauseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pausebtn.Click
        frmMediaManager.UcMainFrame1.PauseMovie()
    End Sub

    Private Sub Pausebtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseLeave
        Pausebtn.BackgroundImage = My.Resources.Pause_BK
    End Sub

    Private Sub Pausebtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseEnter
        Pausebtn.BackgroundImage = My.Resources.Pause
    End Sub

    Private Sub Pausebtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseDown
        Pausebtn.BackgroundImage = My.Resources.Pause_S
    End Sub

    Private Sub Pausebtn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pausebtn.MouseUp
        Pausebtn.BackgroundImage = My.Resources.Pause
    End Sub

    Private Sub Pausebtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pausebtn.MouseUp

    End Sub

    Private Sub Pausebtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pausebtn.MouseDown

    End Sub

    Private Sub StopBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stopbtn.Click
        frmMediaManager.UcMainFrame1.StopMovie()
    End Sub

    Private Sub Stopbtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseEnter
        Stopbtn.BackgroundImage = My.Resources._Stop
    End Sub

    Private Sub Stopbtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseLeave
        Stopbtn.BackgroundImage = My.Resources.Stop_BK
    End Sub

    Private Sub Stopbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseDown
        Stopbtn.BackgroundImage = My.Resources.Stop_S
    End Sub

    Private Sub Stopbtn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stopbtn.MouseUp
        Stopbtn.BackgroundImage = My.Resources._Stop
    End Sub

    Private Sub Stopbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stopbtn.MouseUp

    End Sub

    Private Sub Stopbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stopbtn.MouseDown

    End Sub

    Private Sub PlayBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playbtn.Click
        frmMediaManager.UcMainFrame1.PlayMovie()
    End Sub

    Private Sub Playbtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playbtn.MouseLeave
        Playbtn.BackgroundImage = My.Resources.Play_BK
    End Sub

    Private Sub Playbtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playbtn.MouseEnter
        Playbtn.BackgroundImage = My.Resources.Play
    End Sub

    Private Sub Playbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playbtn.MouseDown
        Playbtn.BackgroundImage = My.Resources.Play_S
    End Sub

    Private Sub Playbtn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Playbtn.MouseUp
        Playbtn.BackgroundImage = My.Resources.Play
    End Sub

    Private Sub Playbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Playbtn.MouseUp

    End Sub

    Private Sub Playbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Playbtn.MouseDown

    End Sub

    Private Sub StepBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stepbtn.Click
        frmMediaManager.UcMainFrame1.StepMovie()
    End Sub

    Private Sub Stepbtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseLeave
        Stepbtn.BackgroundImage = My.Resources.Step_BK
    End Sub

    Private Sub Stepbtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseEnter
        Stepbtn.BackgroundImage = My.Resources._Step
    End Sub

    Private Sub Stepbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseDown
        Stepbtn.BackgroundImage = My.Resources.Step_S
    End Sub

    Private Sub Stepbtn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stepbtn.MouseUp
        Stepbtn.BackgroundImage = My.Resources._Step
    End Sub

    Private Sub Stepbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stepbtn.MouseUp

    End Sub

    Private Sub Stepbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Stepbtn.MouseDown

    End Sub

    Private Sub Forwardbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forwardbtn.Click
        frmMediaManager.UcMainFrame1.FastForward()
    End Sub

    Private Sub Forwardbtn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseEnter
        Forwardbtn.BackgroundImage = My.Resources.Fwd
    End Sub

    Private Sub Forwardbtn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseLeave
        Forwardbtn.BackgroundImage = My.Resources.Fwd_BK
    End Sub

    Private Sub Forwardbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseDown
        Forwardbtn.BackgroundImage = My.Resources.Fwd_S
    End Sub

    Private Sub Forwardbtn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Forwardbtn.MouseUp
        Forwardbtn.BackgroundImage = My.Resources.Fwd
    End Sub

    Private Sub Forwardbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Forwardbtn.MouseUp

    End Sub

    Private Sub Forwardbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Forwardbtn.MouseDown

    End Sub

    Private Sub Nextbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nextbtn.Click
        frmMediaManager.UcMainFrame1.PlayNextTrack()
    End Sub

    Private Sub Nextbtn_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseEnter
        Nextbtn.BackgroundImage = My.Resources._Next
    End Sub

    Private Sub Nextbtn_Leave(ByVal sendre As System.Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseLeave
        Nextbtn.BackgroundImage = My.Resources.Next_BK
    End Sub

    Private Sub Nextbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseDown
        Nextbtn.BackgroundImage = My.Resources.Next_S
    End Sub

    Private Sub Nextbtn_MouseUp(ByVal sendre As System.Object, ByVal e As System.EventArgs) Handles Nextbtn.MouseUp
        Nextbtn.BackgroundImage = My.Resources.Next_BK
    End Sub

    Private Sub Nextbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Nextbtn.MouseUp

    End Sub

    Private Sub Nextbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Nextbtn.MouseDown

    End Sub
    ''' <summary>
    ''' Copies the screen pixels under the player control into a bitmap of the control's size.
    ''' Anything drawn over that area on screen, such as another window, therefore ends up in the
    ''' image too.
    ''' </summary>
    Private Sub captureVideoFrame()
        Dim bmp As Bitmap = Nothing
        Dim g As Graphics = Nothing

        Dim w As Integer = PLayerControl.Width
        Dim h As Integer = PLayerControl.Height
        If bmp Is Nothing Then
            bmp = New Bitmap(w, h)
        End If

        If (g Is Nothing) Then
            g = Graphics.FromImage(bmp)
        End If

        g.CopyFromScreen(PLayerControl.PointToScreen(New Point(0, 0)), New Point(0, 0), New Point(w, h))
        With sfdlgSnapshot
            ' The name drops the last three characters of the URL, which for a three-letter
            ' extension leaves the trailing dot. It then appends the position string with colons
            ' turned into hyphens, since file names can't hold them. For example, C:\v\clip.avi at
            ' 01:23 gives C:\v\clip.01-23.jpg. A URL shorter than three characters makes Remove
            ' throw.
            .FileName = PLayerControl.URL.Remove(PLayerControl.URL.Length - 3) & PLayerControl.Ctlcontrols.currentPositionString.Replace(":", "-") & ".jpg"
            .Filter = "Capture|*.jpg"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                '「上書き保存」ダイアログで「OK」がクリックされた時の処理

                bmp.Save(.FileName, ImageFormat.Jpeg)
            End If
        End With
        ' Both objects are disposed whether or not the user saved the file.
        g.Dispose()
        bmp.Dispose()
    End Sub
    ''' <summary>
    ''' PauseMovie is called before the screen copy and file name are taken. Nothing here resumes
    ''' playback after the save dialog closes.
    ''' </summary>
    Private Sub Snapshotbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Snapshotbtn.Click
        frmMediaManager.UcMainFrame1.PauseMovie()
        captureVideoFrame()

    End Sub

    Private Sub Snapshotbtn_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Snapshotbtn.MouseEnter
        Snapshotbtn.BackgroundImage = My.Resources.Snapshot
    End Sub

    Private Sub Snapshotbtn_Leave(ByVal sendre As System.Object, ByVal e As System.EventArgs) Handles Snapshotbtn.MouseLeave
        Snapshotbtn.BackgroundImage = My.Resources.Snapshot_BK
    End Sub

    Private Sub Snapshotbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Snapshotbtn.MouseDown
        Snapshotbtn.BackgroundImage = My.Resources.Snapshot_S
    End Sub

    Private Sub Snapshotbtn_MouseUp(ByVal sendre As System.Object, ByVal e As System.EventArgs) Handles Snapshotbtn.MouseUp
        Snapshotbtn.BackgroundImage = My.Resources.Snapshot_BK
    End Sub

    Private Sub Snapshotbtn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Snapshotbtn.MouseUp

    End Sub

    Private Sub Snapshotbtn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Snapshotbtn.MouseDown

    End Sub

    ''' <summary>
    ''' Maps the percentage Value onto the media length. With a duration of 245.6 s and Value 40,
    ''' 245600 ms times 0.4 is 98240, and dividing by 1000 gives 98.24. Convert.ToInt32 rounds that
    ''' to 98, so the player seeks to second 98, and seeking always lands on whole seconds.
    ''' </summary>
    Private Sub PlayBar_Scrolled(sender As System.Object, ByVal e As System.EventArgs) Handles PlayBar.Scrolled
        Try


            ' A duration of 0 leaves nothing to scale by, so the bar is put back at the start
            ' instead of seeking.
            If PLayerControl.currentMedia.duration <> 0 Then

                Dim Scrub As Double = Convert.ToDouble(PlayBar.Value) / 100

                Dim Playtime As Integer = Convert.ToInt32(System.Convert.ToInt32(PLayerControl.currentMedia.duration * 1000) * Scrub / 1000)

                PLayerControl.Ctlcontrols.currentPosition = Playtime

            Else
                PlayBar.Value = 0
            End If

        Catch ex As System.Exception
            ' Any exception, including one from currentMedia being Nothing, is shown in a message
            ' box rather than passed on to the slider.
            MsgBox(ex.Message)

        End Try
    End Sub
    Private Sub PlayBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayBar.MouseUp

    End Sub

    Private Sub PlayBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayBar.MouseDown

    End Sub
    ''' <summary>
    ''' Holding the slider pauses playback and stops the main frame's DurationTimer and InfoTimer,
    ''' and PlayBar_MouseUp restarts all three. Between the two, Scrolled seeks a paused player. On
    ''' release, playback always resumes, even if it was paused before the drag.
    ''' </summary>
    Private Sub PlayBar_MouseDown(sender As Object, e As System.EventArgs) Handles PlayBar.MouseDown
        frmMediaManager.UcMainFrame1.PauseMovie()
        frmMediaManager.UcMainFrame1.DurationTimer.Stop()
        frmMediaManager.UcMainFrame1.InfoTimer.Stop()

    End Sub
    Private Sub PlayBar_MouseUp(sender As Object, e As System.EventArgs) Handles PlayBar.MouseUp
        frmMediaManager.UcMainFrame1.PlayMovie()
        frmMediaManager.UcMainFrame1.DurationTimer.Start()
        frmMediaManager.UcMainFrame1.InfoTimer.Start()

    End Sub

    ''' <summary>
    ''' Builds the fly-out text as minutes:seconds from the player position rounded to whole
    ''' seconds. A position of 125.4 gives 125, which is 2 minutes and 5 seconds, shown as 2:05.
    ''' Minutes are not wrapped into hours, so 3725 seconds shows as 62:05. Without media, the label
    ''' reads 0:00.
    ''' </summary>
    Private Sub PlayBar_FlyOutInfo(ByRef data As String)

        If PLayerControl.currentMedia IsNot Nothing Then
            Dim seconds As UInteger = System.Convert.ToInt32(PLayerControl.Ctlcontrols.currentPosition)
            Dim ss As Integer
            Dim mm As Integer

            ss = seconds Mod 60
            mm = seconds \ 60
            data = String.Format("{0}:{1:00}", mm, ss)
        Else
            data = "0:00"
        End If


    End Sub
End Class
