' Stand-in for Windows Media Player's ActiveX control (AxWMPLib.AxWindowsMediaPlayer) and the
' WMPLib types the players use: there is no COM host here. It decodes nothing and plays no sound.
' Setting URL reads the clip's length from the file's own header (MP4 mvhd, AVI avih); the
' position then follows a clock, and the control paints black with the file name, position and
' length. As with the real control, a state change is reported after the call that caused it.
Imports System.IO

Namespace Global.WMPLib

    ''' <summary>
    ''' The player's own numbers for the states the program compares.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsScanForward = 4
        wmppsScanReverse = 5
        wmppsMediaEnded = 8
        wmppsReady = 10
    End Enum

    Public Class IWMPSettings
        Public Property autoStart As Boolean = True
        Public Property enableErrorDialogs As Boolean = True
    End Class

    Public Class IWMPMedia
        ''' <summary>
        ''' Length in seconds; 0 when the file's header could not be read.
        ''' </summary>
        Public ReadOnly Property duration As Double

        Friend Sub New(ByVal pDuration As Double)
            duration = pDuration
        End Sub
    End Class

    ''' <summary>
    ''' Transport commands and the position, all carried out by the player that owns this object.
    ''' </summary>
    Public Class IWMPControls
        Private m_Player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(ByVal pPlayer As AxWMPLib.AxWindowsMediaPlayer)
            m_Player = pPlayer
        End Sub

        Public Sub play()
            m_Player.Command(WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause()
            m_Player.Command(WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            m_Player.Command(WMPPlayState.wmppsStopped)
        End Sub

        Public Sub fastForward()
            m_Player.Command(WMPPlayState.wmppsScanForward)
        End Sub

        Public Sub fastReverse()
            m_Player.Command(WMPPlayState.wmppsScanReverse)
        End Sub

        ''' <summary>
        ''' Seconds from the start of the clip; setting it seeks, within 0 and the clip's length.
        ''' </summary>
        Public Property currentPosition As Double
            Get
                Return m_Player.Position
            End Get
            Set(ByVal value As Double)
                m_Player.Position = value
            End Set
        End Property

        ''' <summary>
        ''' The position as mm:ss, for example 01:05.
        ''' </summary>
        Public ReadOnly Property currentPositionString As String
            Get
                Return AxWMPLib.AxWindowsMediaPlayer.FormatTime(m_Player.Position)
            End Get
        End Property
    End Class

End Namespace

Namespace Global.AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer

        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_ClickEvent
    End Class

    Public Class _WMPOCXEvents_MouseDownEvent
    End Class

    Public Class _WMPOCXEvents_DoubleClickEvent
    End Class

    ''' <summary>
    ''' A player without a picture. m_Timer hands on the queued state changes and ends the clip
    ''' when the clock reaches its length (or 0 in reverse).
    ''' </summary>
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ComponentModel.ISupportInitialize

        ''' <summary>
        ''' The fixed multiple of clock speed at which fastForward and fastReverse move.
        ''' </summary>
        Private Const SCAN_RATE As Double = 5

        Private m_Url As String = ""
        Private m_Media As WMPLib.IWMPMedia
        Private m_State As WMPLib.WMPPlayState
        ''' <summary>
        ''' The position when m_Clock last started; the state's rate runs on from there.
        ''' </summary>
        Private m_Start As Double
        Private m_Clock As New Diagnostics.Stopwatch
        Private m_Pending As New Queue(Of WMPLib.WMPPlayState)
        Private WithEvents m_Timer As New System.Windows.Forms.Timer With {.Interval = 50}

        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event ClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_ClickEvent)
        Public Event MouseDownEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseDownEvent)
        Public Event DoubleClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_DoubleClickEvent)

        Public Property OcxState As AxHost.State
        Public Property uiMode As String = "full"
        Public Property fullScreen As Boolean
        Public Property stretchToFit As Boolean
        Public Property enableContextMenu As Boolean = True
        Public ReadOnly Property settings As New WMPLib.IWMPSettings
        Public ReadOnly Property Ctlcontrols As WMPLib.IWMPControls

        Public Sub New()
            Ctlcontrols = New WMPLib.IWMPControls(Me)
            BackColor = Color.Black
            ForeColor = Color.White
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Nothing until a URL is set.
        ''' </summary>
        Public ReadOnly Property currentMedia As WMPLib.IWMPMedia
            Get
                Return m_Media
            End Get
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return m_State
            End Get
        End Property

        ''' <summary>
        ''' Opens the file at position 0 and reports Ready, or Stopped when its header gives no
        ''' length; with autoStart on it then plays.
        ''' </summary>
        Public Property URL As String
            Get
                Return m_Url
            End Get
            Set(ByVal value As String)
                m_Url = value
                m_Media = New WMPLib.IWMPMedia(ReadDuration(value))
                ChangeState(If(m_Media.duration > 0, WMPLib.WMPPlayState.wmppsReady, WMPLib.WMPPlayState.wmppsStopped))
                m_Start = 0
                If settings.autoStart Then Ctlcontrols.play()
            End Set
        End Property

        Private ReadOnly Property Length As Double
            Get
                Return If(m_Media Is Nothing, 0, m_Media.duration)
            End Get
        End Property

        Friend Property Position As Double
            Get
                Dim pRate As Double = 0
                Select Case m_State
                    Case WMPLib.WMPPlayState.wmppsPlaying
                        pRate = 1
                    Case WMPLib.WMPPlayState.wmppsScanForward
                        pRate = SCAN_RATE
                    Case WMPLib.WMPPlayState.wmppsScanReverse
                        pRate = -SCAN_RATE
                End Select
                Return Math.Max(0, Math.Min(Length, m_Start + m_Clock.Elapsed.TotalSeconds * pRate))
            End Get
            Set(ByVal value As Double)
                m_Start = Math.Max(0, Math.Min(Length, value))
                m_Clock.Restart()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' A transport command: does nothing without a clip to play or when the player is already
        ''' in that state. Stop returns to 0.
        ''' </summary>
        Friend Sub Command(ByVal pState As WMPLib.WMPPlayState)
            If Length <= 0 OrElse pState = m_State Then Return
            ChangeState(pState)
            If pState = WMPLib.WMPPlayState.wmppsStopped Then m_Start = 0
        End Sub

        ''' <summary>
        ''' Holds the position reached so far and queues the new state for m_Timer to report.
        ''' </summary>
        Private Sub ChangeState(ByVal pState As WMPLib.WMPPlayState)
            m_Start = Position
            m_Clock.Restart()
            m_State = pState
            m_Pending.Enqueue(pState)
            m_Timer.Start()
            Invalidate()
        End Sub

        Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            Dim pPosition As Double = Position
            If (m_State = WMPLib.WMPPlayState.wmppsPlaying OrElse m_State = WMPLib.WMPPlayState.wmppsScanForward) AndAlso pPosition >= Length Then
                ChangeState(WMPLib.WMPPlayState.wmppsMediaEnded)
            ElseIf m_State = WMPLib.WMPPlayState.wmppsScanReverse AndAlso pPosition <= 0 Then
                ChangeState(WMPLib.WMPPlayState.wmppsStopped)
            End If

            Do While m_Pending.Count > 0
                RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(m_Pending.Dequeue()))
            Loop

            Select Case m_State
                Case WMPLib.WMPPlayState.wmppsPlaying, WMPLib.WMPPlayState.wmppsScanForward, WMPLib.WMPPlayState.wmppsScanReverse
                    Invalidate()
                Case Else
                    m_Timer.Stop()
            End Select
        End Sub

        Friend Shared Function FormatTime(ByVal pSeconds As Double) As String
            Dim pWhole As Integer = CInt(Math.Floor(pSeconds))
            Return String.Format("{0:00}:{1:00}", pWhole \ 60, pWhole Mod 60)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Media Is Nothing Then Return
            Dim pText As String = Path.GetFileName(m_Url) & vbCrLf & FormatTime(Position) & " / " & FormatTime(Length)
            TextRenderer.DrawText(e.Graphics, pText, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, New _WMPOCXEvents_ClickEvent())
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            RaiseEvent MouseDownEvent(Me, New _WMPOCXEvents_MouseDownEvent())
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DoubleClickEvent(Me, New _WMPOCXEvents_DoubleClickEvent())
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_Timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' The clip's length in seconds from its own header, or 0 when the file cannot be read as
        ''' MP4 or AVI.
        ''' </summary>
        Private Shared Function ReadDuration(ByVal pFileName As String) As Double
            Try
                Using pReader As New BinaryReader(File.OpenRead(pFileName))
                    If System.Text.Encoding.ASCII.GetString(pReader.ReadBytes(4)) = "RIFF" Then
                        Return ReadAviDuration(pReader)
                    End If
                    pReader.BaseStream.Position = 0
                    Return ReadMp4Duration(pReader, pReader.BaseStream.Length)
                End Using
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Walks the boxes up to pEnd, going into moov, and reads mvhd: after the version byte,
        ''' three flag bytes and the creation and modification times come the time scale and the
        ''' duration; times and duration are 32 bits wide in version 0 and 64 in version 1.
        ''' </summary>
        Private Shared Function ReadMp4Duration(ByVal pReader As BinaryReader, ByVal pEnd As Long) As Double
            Dim pStream As Stream = pReader.BaseStream
            Do While pStream.Position + 8 <= pEnd
                Dim pStart As Long = pStream.Position
                Dim pSize As Long = ReadBigEndian(pReader, 4)
                Dim pType As String = System.Text.Encoding.ASCII.GetString(pReader.ReadBytes(4))
                If pSize = 1 Then pSize = ReadBigEndian(pReader, 8)
                If pSize = 0 Then pSize = pEnd - pStart
                If pSize < 8 Then Exit Do

                If pType = "moov" Then
                    pEnd = pStart + pSize
                ElseIf pType = "mvhd" Then
                    Dim pWidth As Integer = If(pReader.ReadByte() = 1, 8, 4)
                    pStream.Seek(3 + 2 * pWidth, SeekOrigin.Current)
                    Dim pScale As Long = ReadBigEndian(pReader, 4)
                    Dim pDuration As Long = ReadBigEndian(pReader, pWidth)
                    Return If(pScale > 0, pDuration / pScale, 0)
                Else
                    pStream.Position = pStart + pSize
                End If
            Loop
            Return 0
        End Function

        ''' <summary>
        ''' Walks the chunks after RIFF's size and form type, going into LIST chunks, and reads
        ''' avih: microseconds per frame at byte 0, total frames at byte 16.
        ''' </summary>
        Private Shared Function ReadAviDuration(ByVal pReader As BinaryReader) As Double
            Dim pStream As Stream = pReader.BaseStream
            pStream.Position = 12
            Do While pStream.Position + 8 <= pStream.Length
                Dim pId As String = System.Text.Encoding.ASCII.GetString(pReader.ReadBytes(4))
                Dim pSize As Long = pReader.ReadUInt32()
                If pId = "LIST" Then
                    pStream.Seek(4, SeekOrigin.Current)
                ElseIf pId = "avih" Then
                    Dim pMicroSeconds As Long = pReader.ReadUInt32()
                    pStream.Seek(12, SeekOrigin.Current)
                    Return pMicroSeconds * pReader.ReadUInt32() / 1000000.0
                Else
                    pStream.Seek(pSize + (pSize And 1), SeekOrigin.Current)
                End If
            Loop
            Return 0
        End Function

        Private Shared Function ReadBigEndian(ByVal pReader As BinaryReader, ByVal pCount As Integer) As Long
            Dim pValue As Long = 0
            For Each pByte As Byte In pReader.ReadBytes(pCount)
                pValue = pValue * 256 + pByte
            Next
            Return pValue
        End Function
    End Class

End Namespace
