<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMainFrame
    Inherits System.Windows.Forms.UserControl

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucMainFrame))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DurationTimer = New System.Windows.Forms.Timer(Me.components)
        Me.InfoTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PanelMain = New MediaManeger.BuferedPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpGoogleMap = New System.Windows.Forms.TabPage()
        Me.panelMap = New System.Windows.Forms.Panel()
        Me.wbMap = New System.Windows.Forms.WebBrowser()
        Me.tpFiles = New System.Windows.Forms.TabPage()
        Me.panelFiles = New System.Windows.Forms.Panel()
        Me.dgvFiles = New System.Windows.Forms.DataGridView()
        Me.Nextbtn = New System.Windows.Forms.PictureBox()
        Me.Previousbtn = New System.Windows.Forms.PictureBox()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.Closebtn = New System.Windows.Forms.PictureBox()
        Me.Forwardbtn = New System.Windows.Forms.PictureBox()
        Me.Stepbtn = New System.Windows.Forms.PictureBox()
        Me.Playbtn = New System.Windows.Forms.PictureBox()
        Me.Stopbtn = New System.Windows.Forms.PictureBox()
        Me.Pausebtn = New System.Windows.Forms.PictureBox()
        Me.Reversebtn = New System.Windows.Forms.PictureBox()
        Me.pbMovieFolder = New System.Windows.Forms.PictureBox()
        Me.PanelPlayer = New MediaManeger.BuferedPanel()
        Me.PLayerControl = New AxWMPLib.AxWindowsMediaPlayer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.lblLat = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PlayBar = New MediaManeger.ucMediaSlider.MediaSlider()
        Me.lblLng = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblZ = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dataChartG = New MediaManeger.SystemMonitor.DataChart()
        Me.pbGsensor = New System.Windows.Forms.PictureBox()
        Me.DashboardView2 = New MediaManeger.DashboardControl.DashboardView()
        Me.DashboardView1 = New MediaManeger.DashboardControl.DashboardView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pbMini = New System.Windows.Forms.PictureBox()
        Me.pbProd = New System.Windows.Forms.PictureBox()
        Me.PanelMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpGoogleMap.SuspendLayout()
        Me.panelMap.SuspendLayout()
        Me.tpFiles.SuspendLayout()
        Me.panelFiles.SuspendLayout()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nextbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Previousbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Closebtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Forwardbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stepbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Playbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stopbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pausebtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reversebtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMovieFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPlayer.SuspendLayout()
        CType(Me.PLayerControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.pbGsensor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.pbMini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbProd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'DurationTimer
        '
        '
        'InfoTimer
        '
        Me.InfoTimer.Interval = 1000
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.Black
        Me.PanelMain.Controls.Add(Me.TabControl1)
        Me.PanelMain.Controls.Add(Me.Nextbtn)
        Me.PanelMain.Controls.Add(Me.Previousbtn)
        Me.PanelMain.Controls.Add(Me.pbLogo)
        Me.PanelMain.Controls.Add(Me.Closebtn)
        Me.PanelMain.Controls.Add(Me.Forwardbtn)
        Me.PanelMain.Controls.Add(Me.Stepbtn)
        Me.PanelMain.Controls.Add(Me.Playbtn)
        Me.PanelMain.Controls.Add(Me.Stopbtn)
        Me.PanelMain.Controls.Add(Me.Pausebtn)
        Me.PanelMain.Controls.Add(Me.Reversebtn)
        Me.PanelMain.Controls.Add(Me.pbMovieFolder)
        Me.PanelMain.Controls.Add(Me.PanelPlayer)
        Me.PanelMain.Controls.Add(Me.Panel1)
        Me.PanelMain.Controls.Add(Me.Panel3)
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(800, 600)
        Me.PanelMain.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.tpGoogleMap)
        Me.TabControl1.Controls.Add(Me.tpFiles)
        Me.TabControl1.Location = New System.Drawing.Point(474, 47)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(307, 334)
        Me.TabControl1.TabIndex = 31
        '
        'tpGoogleMap
        '
        Me.tpGoogleMap.Controls.Add(Me.panelMap)
        Me.tpGoogleMap.Location = New System.Drawing.Point(4, 25)
        Me.tpGoogleMap.Name = "tpGoogleMap"
        Me.tpGoogleMap.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGoogleMap.Size = New System.Drawing.Size(299, 305)
        Me.tpGoogleMap.TabIndex = 0
        Me.tpGoogleMap.Text = "Google 地圖"
        Me.tpGoogleMap.UseVisualStyleBackColor = True
        '
        'panelMap
        '
        Me.panelMap.BackgroundImage = My.Resources.Resources.AD
        Me.panelMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.panelMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelMap.Controls.Add(Me.wbMap)
        Me.panelMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMap.Location = New System.Drawing.Point(3, 3)
        Me.panelMap.Name = "panelMap"
        Me.panelMap.Size = New System.Drawing.Size(293, 299)
        Me.panelMap.TabIndex = 0
        '
        'wbMap
        '
        Me.wbMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbMap.Location = New System.Drawing.Point(0, 0)
        Me.wbMap.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMap.Name = "wbMap"
        Me.wbMap.ScriptErrorsSuppressed = True
        Me.wbMap.ScrollBarsEnabled = False
        Me.wbMap.Size = New System.Drawing.Size(291, 297)
        Me.wbMap.TabIndex = 16
        '
        'tpFiles
        '
        Me.tpFiles.Controls.Add(Me.panelFiles)
        Me.tpFiles.Location = New System.Drawing.Point(4, 25)
        Me.tpFiles.Name = "tpFiles"
        Me.tpFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFiles.Size = New System.Drawing.Size(299, 305)
        Me.tpFiles.TabIndex = 1
        Me.tpFiles.Text = "檔案列表"
        Me.tpFiles.UseVisualStyleBackColor = True
        '
        'panelFiles
        '
        Me.panelFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFiles.Controls.Add(Me.dgvFiles)
        Me.panelFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFiles.Location = New System.Drawing.Point(3, 3)
        Me.panelFiles.Name = "panelFiles"
        Me.panelFiles.Size = New System.Drawing.Size(293, 299)
        Me.panelFiles.TabIndex = 0
        '
        'dgvFiles
        '
        Me.dgvFiles.AllowUserToAddRows = False
        Me.dgvFiles.AllowUserToDeleteRows = False
        Me.dgvFiles.AllowUserToResizeColumns = False
        Me.dgvFiles.AllowUserToResizeRows = False
        Me.dgvFiles.BackgroundColor = System.Drawing.Color.White
        Me.dgvFiles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvFiles.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFiles.GridColor = System.Drawing.Color.Silver
        Me.dgvFiles.Location = New System.Drawing.Point(0, 0)
        Me.dgvFiles.MultiSelect = False
        Me.dgvFiles.Name = "dgvFiles"
        Me.dgvFiles.ReadOnly = True
        Me.dgvFiles.RowHeadersVisible = False
        Me.dgvFiles.RowTemplate.Height = 24
        Me.dgvFiles.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFiles.Size = New System.Drawing.Size(291, 297)
        Me.dgvFiles.TabIndex = 15
        '
        'Nextbtn
        '
        Me.Nextbtn.BackColor = System.Drawing.Color.Silver
        Me.Nextbtn.BackgroundImage = My.Resources.Resources.Next_BK
        Me.Nextbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Nextbtn.Location = New System.Drawing.Point(291, 555)
        Me.Nextbtn.Name = "Nextbtn"
        Me.Nextbtn.Size = New System.Drawing.Size(32, 32)
        Me.Nextbtn.TabIndex = 29
        Me.Nextbtn.TabStop = False
        '
        'Previousbtn
        '
        Me.Previousbtn.BackColor = System.Drawing.Color.Silver
        Me.Previousbtn.BackgroundImage = My.Resources.Resources.Last_BK
        Me.Previousbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Previousbtn.Location = New System.Drawing.Point(25, 555)
        Me.Previousbtn.Name = "Previousbtn"
        Me.Previousbtn.Size = New System.Drawing.Size(32, 32)
        Me.Previousbtn.TabIndex = 28
        Me.Previousbtn.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.BackgroundImage = My.Resources.Resources.logo1
        Me.pbLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbLogo.Location = New System.Drawing.Point(20, 5)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(125, 37)
        Me.pbLogo.TabIndex = 27
        Me.pbLogo.TabStop = False
        '
        'Closebtn
        '
        Me.Closebtn.BackColor = System.Drawing.Color.Transparent
        Me.Closebtn.BackgroundImage = My.Resources.Resources.PrgClose_BK
        Me.Closebtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Closebtn.Location = New System.Drawing.Point(757, 10)
        Me.Closebtn.Name = "Closebtn"
        Me.Closebtn.Size = New System.Drawing.Size(24, 24)
        Me.Closebtn.TabIndex = 26
        Me.Closebtn.TabStop = False
        '
        'Forwardbtn
        '
        Me.Forwardbtn.BackColor = System.Drawing.Color.Silver
        Me.Forwardbtn.BackgroundImage = My.Resources.Resources.Fwd_BK
        Me.Forwardbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Forwardbtn.Location = New System.Drawing.Point(253, 555)
        Me.Forwardbtn.Name = "Forwardbtn"
        Me.Forwardbtn.Size = New System.Drawing.Size(32, 32)
        Me.Forwardbtn.TabIndex = 9
        Me.Forwardbtn.TabStop = False
        '
        'Stepbtn
        '
        Me.Stepbtn.BackColor = System.Drawing.Color.Silver
        Me.Stepbtn.BackgroundImage = My.Resources.Resources.Step_BK
        Me.Stepbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Stepbtn.Location = New System.Drawing.Point(215, 555)
        Me.Stepbtn.Name = "Stepbtn"
        Me.Stepbtn.Size = New System.Drawing.Size(32, 32)
        Me.Stepbtn.TabIndex = 8
        Me.Stepbtn.TabStop = False
        '
        'Playbtn
        '
        Me.Playbtn.BackColor = System.Drawing.Color.Silver
        Me.Playbtn.BackgroundImage = My.Resources.Resources.Play_BK
        Me.Playbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Playbtn.Location = New System.Drawing.Point(177, 555)
        Me.Playbtn.Name = "Playbtn"
        Me.Playbtn.Size = New System.Drawing.Size(32, 32)
        Me.Playbtn.TabIndex = 7
        Me.Playbtn.TabStop = False
        '
        'Stopbtn
        '
        Me.Stopbtn.BackColor = System.Drawing.Color.Silver
        Me.Stopbtn.BackgroundImage = My.Resources.Resources.Stop_BK
        Me.Stopbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Stopbtn.Location = New System.Drawing.Point(139, 555)
        Me.Stopbtn.Name = "Stopbtn"
        Me.Stopbtn.Size = New System.Drawing.Size(32, 32)
        Me.Stopbtn.TabIndex = 6
        Me.Stopbtn.TabStop = False
        '
        'Pausebtn
        '
        Me.Pausebtn.BackColor = System.Drawing.Color.Silver
        Me.Pausebtn.BackgroundImage = My.Resources.Resources.Pause_BK
        Me.Pausebtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Pausebtn.Location = New System.Drawing.Point(101, 555)
        Me.Pausebtn.Name = "Pausebtn"
        Me.Pausebtn.Size = New System.Drawing.Size(32, 32)
        Me.Pausebtn.TabIndex = 5
        Me.Pausebtn.TabStop = False
        '
        'Reversebtn
        '
        Me.Reversebtn.BackColor = System.Drawing.Color.Silver
        Me.Reversebtn.BackgroundImage = My.Resources.Resources.Rew_BK
        Me.Reversebtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Reversebtn.Location = New System.Drawing.Point(63, 555)
        Me.Reversebtn.Name = "Reversebtn"
        Me.Reversebtn.Size = New System.Drawing.Size(32, 32)
        Me.Reversebtn.TabIndex = 3
        Me.Reversebtn.TabStop = False
        '
        'pbMovieFolder
        '
        Me.pbMovieFolder.BackColor = System.Drawing.Color.Silver
        Me.pbMovieFolder.BackgroundImage = My.Resources.Resources.Movie_Folder_BK
        Me.pbMovieFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbMovieFolder.Location = New System.Drawing.Point(329, 555)
        Me.pbMovieFolder.Name = "pbMovieFolder"
        Me.pbMovieFolder.Size = New System.Drawing.Size(32, 32)
        Me.pbMovieFolder.TabIndex = 2
        Me.pbMovieFolder.TabStop = False
        '
        'PanelPlayer
        '
        Me.PanelPlayer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPlayer.Controls.Add(Me.PLayerControl)
        Me.PanelPlayer.Location = New System.Drawing.Point(21, 46)
        Me.PanelPlayer.Name = "PanelPlayer"
        Me.PanelPlayer.Size = New System.Drawing.Size(448, 336)
        Me.PanelPlayer.TabIndex = 1
        '
        'PLayerControl
        '
        Me.PLayerControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PLayerControl.Enabled = True
        Me.PLayerControl.Location = New System.Drawing.Point(0, 0)
        Me.PLayerControl.Name = "PLayerControl"
        Me.PLayerControl.OcxState = CType(resources.GetObject("PLayerControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PLayerControl.Size = New System.Drawing.Size(446, 334)
        Me.PLayerControl.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.BackgroundImage = My.Resources.Resources.Title
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblSpeed)
        Me.Panel1.Controls.Add(Me.lblLat)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblLng)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.lblZ)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblY)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblX)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.dataChartG)
        Me.Panel1.Controls.Add(Me.pbGsensor)
        Me.Panel1.Controls.Add(Me.DashboardView2)
        Me.Panel1.Controls.Add(Me.DashboardView1)
        Me.Panel1.Location = New System.Drawing.Point(18, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(766, 546)
        Me.Panel1.TabIndex = 46
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.Color.DarkOrange
        Me.lblSpeed.Font = New System.Drawing.Font("Segoe UI Symbol", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeed.ForeColor = System.Drawing.Color.Red
        Me.lblSpeed.Location = New System.Drawing.Point(115, 467)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(74, 19)
        Me.lblSpeed.TabIndex = 32
        Me.lblSpeed.Text = "0 Km/h"
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLat
        '
        Me.lblLat.BackColor = System.Drawing.Color.DarkOrange
        Me.lblLat.Font = New System.Drawing.Font("Segoe UI Symbol", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLat.ForeColor = System.Drawing.Color.Red
        Me.lblLat.Location = New System.Drawing.Point(327, 474)
        Me.lblLat.Name = "lblLat"
        Me.lblLat.Size = New System.Drawing.Size(81, 17)
        Me.lblLat.TabIndex = 45
        Me.lblLat.Text = "23.4543 N"
        Me.lblLat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.PlayBar)
        Me.Panel2.Location = New System.Drawing.Point(0, 508)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(762, 38)
        Me.Panel2.TabIndex = 0
        '
        'PlayBar
        '
        Me.PlayBar.Animated = True
        Me.PlayBar.AnimationSize = 0.2!
        Me.PlayBar.AnimationSpeed = MediaManeger.ucMediaSlider.MediaSlider.AnimateSpeed.Normal
        Me.PlayBar.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PlayBar.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PlayBar.BackColor = System.Drawing.Color.Gray
        Me.PlayBar.BackgroundImage = Nothing
        Me.PlayBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlayBar.ButtonAccentColor = System.Drawing.Color.Blue
        Me.PlayBar.ButtonBorderColor = System.Drawing.Color.Navy
        Me.PlayBar.ButtonColor = System.Drawing.Color.Blue
        Me.PlayBar.ButtonCornerRadius = CType(4UI, UInteger)
        Me.PlayBar.ButtonSize = New System.Drawing.Size(8, 10)
        Me.PlayBar.ButtonStyle = MediaManeger.ucMediaSlider.MediaSlider.ButtonType.RoundedRectOverlap
        Me.PlayBar.ContextMenuStrip = Nothing
        Me.PlayBar.LargeChange = 2
        Me.PlayBar.Location = New System.Drawing.Point(345, -2)
        Me.PlayBar.Maximum = 100
        Me.PlayBar.Minimum = 0
        Me.PlayBar.Name = "PlayBar"
        Me.PlayBar.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.PlayBar.ShowButtonOnHover = False
        Me.PlayBar.Size = New System.Drawing.Size(206, 34)
        Me.PlayBar.SliderFlyOut = MediaManeger.ucMediaSlider.MediaSlider.FlyOutStyle.Persistant
        Me.PlayBar.SmallChange = 1
        Me.PlayBar.SmoothScrolling = True
        Me.PlayBar.TabIndex = 14
        Me.PlayBar.TickColor = System.Drawing.Color.DarkGray
        Me.PlayBar.TickStyle = System.Windows.Forms.TickStyle.None
        Me.PlayBar.TickType = MediaManeger.ucMediaSlider.MediaSlider.TickMode.Standard
        Me.PlayBar.TrackBorderColor = System.Drawing.Color.CadetBlue
        Me.PlayBar.TrackDepth = 4
        Me.PlayBar.TrackFillColor = System.Drawing.Color.DodgerBlue
        Me.PlayBar.TrackProgressColor = System.Drawing.Color.Gray
        Me.PlayBar.TrackShadow = True
        Me.PlayBar.TrackShadowColor = System.Drawing.Color.DarkGray
        Me.PlayBar.TrackStyle = MediaManeger.ucMediaSlider.MediaSlider.TrackType.Value
        Me.PlayBar.Value = 0
        '
        'lblLng
        '
        Me.lblLng.BackColor = System.Drawing.Color.DarkOrange
        Me.lblLng.Font = New System.Drawing.Font("Segoe UI Symbol", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLng.ForeColor = System.Drawing.Color.Red
        Me.lblLng.Location = New System.Drawing.Point(240, 474)
        Me.lblLng.Name = "lblLng"
        Me.lblLng.Size = New System.Drawing.Size(81, 17)
        Me.lblLng.TabIndex = 44
        Me.lblLng.Text = "120.3295 E"
        Me.lblLng.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(467, 360)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 12)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "2.0"
        '
        'lblZ
        '
        Me.lblZ.AutoSize = True
        Me.lblZ.BackColor = System.Drawing.Color.Transparent
        Me.lblZ.ForeColor = System.Drawing.Color.Blue
        Me.lblZ.Location = New System.Drawing.Point(646, 485)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(37, 12)
        Me.lblZ.TabIndex = 21
        Me.lblZ.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(463, 462)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 12)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "-2.0"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.BackColor = System.Drawing.Color.Transparent
        Me.lblY.ForeColor = System.Drawing.Color.Green
        Me.lblY.Location = New System.Drawing.Point(570, 485)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(37, 12)
        Me.lblY.TabIndex = 20
        Me.lblY.Text = "Label2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(467, 386)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 12)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "1.0"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.BackColor = System.Drawing.Color.Transparent
        Me.lblX.ForeColor = System.Drawing.Color.Red
        Me.lblX.Location = New System.Drawing.Point(491, 486)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(37, 12)
        Me.lblX.TabIndex = 19
        Me.lblX.Text = "Label2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.Control
        Me.Label2.Location = New System.Drawing.Point(463, 438)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 12)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "-1.0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(476, 412)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 12)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "0"
        '
        'dataChartG
        '
        Me.dataChartG.BackColor = System.Drawing.Color.Black
        Me.dataChartG.ChartType = MediaManeger.SystemMonitor.ChartType.Line
        Me.dataChartG.GridColor = System.Drawing.Color.Yellow
        Me.dataChartG.GridPixels = 0
        Me.dataChartG.InitialHeight = 4
        Me.dataChartG.LineXColor = System.Drawing.Color.Red
        Me.dataChartG.LineYColor = System.Drawing.Color.Green
        Me.dataChartG.LineZColor = System.Drawing.Color.Blue
        Me.dataChartG.Location = New System.Drawing.Point(493, 361)
        Me.dataChartG.Name = "dataChartG"
        Me.dataChartG.Size = New System.Drawing.Size(260, 110)
        Me.dataChartG.TabIndex = 23
        '
        'pbGsensor
        '
        Me.pbGsensor.BackgroundImage = My.Resources.Resources.gsensor
        Me.pbGsensor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbGsensor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbGsensor.Location = New System.Drawing.Point(454, 357)
        Me.pbGsensor.Name = "pbGsensor"
        Me.pbGsensor.Size = New System.Drawing.Size(300, 120)
        Me.pbGsensor.TabIndex = 33
        Me.pbGsensor.TabStop = False
        '
        'DashboardView2
        '
        Me.DashboardView2.BackColor = System.Drawing.Color.White
        Me.DashboardView2.BackgroundImage = My.Resources.Resources.Title
        Me.DashboardView2.BaseArcColor = System.Drawing.Color.Gray
        Me.DashboardView2.BaseArcRadius = 60
        Me.DashboardView2.BaseArcStart = 270
        Me.DashboardView2.BaseArcSweep = 360
        Me.DashboardView2.BaseArcWidth = 2
        Me.DashboardView2.Cap_Idx = CType(1, Short)
        Me.DashboardView2.CapColors = New System.Drawing.Color() {System.Drawing.Color.Red, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black}
        Me.DashboardView2.CapPosition = New System.Drawing.Point(10, 10)
        Me.DashboardView2.CapsPosition = New System.Drawing.Point() {New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10)}
        Me.DashboardView2.CapsText = New String() {"", "", "", "", ""}
        Me.DashboardView2.CapText = ""
        Me.DashboardView2.Center = New System.Drawing.Point(60, 60)
        Me.DashboardView2.Location = New System.Drawing.Point(260, 351)
        Me.DashboardView2.MaxValue = 360.0!
        Me.DashboardView2.MinValue = 0.0!
        Me.DashboardView2.Name = "DashboardView2"
        Me.DashboardView2.NeedleColor1 = MediaManeger.DashboardControl.DashboardView.NeedleColorEnum.Red
        Me.DashboardView2.NeedleColor2 = System.Drawing.Color.DarkRed
        Me.DashboardView2.NeedleRadius = 40
        Me.DashboardView2.NeedleType = CType(3, Short)
        Me.DashboardView2.NeedleWidth = 2
        Me.DashboardView2.Range_Idx = CType(0, Short)
        Me.DashboardView2.RangeColor = System.Drawing.Color.LightGreen
        Me.DashboardView2.RangeEnabled = True
        Me.DashboardView2.RangeEndValue = 360.0!
        Me.DashboardView2.RangeInnerRadius = 45
        Me.DashboardView2.RangeOuterRadius = 60
        Me.DashboardView2.RangesColor = New System.Drawing.Color() {System.Drawing.Color.LightGreen, System.Drawing.Color.Red, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control}
        Me.DashboardView2.RangesEnabled = New Boolean() {True, False, False, False, False}
        Me.DashboardView2.RangesEndValue = New Single() {360.0!, 400.0!, 0.0!, 0.0!, 0.0!}
        Me.DashboardView2.RangesInnerRadius = New Integer() {45, 70, 70, 70, 70}
        Me.DashboardView2.RangesOuterRadius = New Integer() {60, 80, 80, 80, 80}
        Me.DashboardView2.RangesStartValue = New Single() {0.0!, 300.0!, 0.0!, 0.0!, 0.0!}
        Me.DashboardView2.RangeStartValue = 0.0!
        Me.DashboardView2.ScaleLinesInterColor = System.Drawing.Color.Black
        Me.DashboardView2.ScaleLinesInterInnerRadius = 53
        Me.DashboardView2.ScaleLinesInterOuterRadius = 60
        Me.DashboardView2.ScaleLinesInterWidth = 1
        Me.DashboardView2.ScaleLinesMajorColor = System.Drawing.Color.Black
        Me.DashboardView2.ScaleLinesMajorInnerRadius = 50
        Me.DashboardView2.ScaleLinesMajorOuterRadius = 60
        Me.DashboardView2.ScaleLinesMajorStepValue = 45.0!
        Me.DashboardView2.ScaleLinesMajorWidth = 2
        Me.DashboardView2.ScaleLinesMinorColor = System.Drawing.Color.Gray
        Me.DashboardView2.ScaleLinesMinorInnerRadius = 55
        Me.DashboardView2.ScaleLinesMinorNumOf = 9
        Me.DashboardView2.ScaleLinesMinorOuterRadius = 60
        Me.DashboardView2.ScaleLinesMinorWidth = 1
        Me.DashboardView2.ScaleNumbersColor = System.Drawing.Color.Black
        Me.DashboardView2.ScaleNumbersFormat = Nothing
        Me.DashboardView2.ScaleNumbersRadius = 95
        Me.DashboardView2.ScaleNumbersRotation = 0
        Me.DashboardView2.ScaleNumbersStartScaleLine = 0
        Me.DashboardView2.ScaleNumbersStepScaleLines = 1
        Me.DashboardView2.Size = New System.Drawing.Size(122, 122)
        Me.DashboardView2.TabIndex = 39
        Me.DashboardView2.Text = "DashboardView2"
        Me.DashboardView2.TotalCharCount = CType(3, Short)
        Me.DashboardView2.Value = 0.0!
        '
        'DashboardView1
        '
        Me.DashboardView1.BackColor = System.Drawing.Color.White
        Me.DashboardView1.BackgroundImage = My.Resources.Resources.Title
        Me.DashboardView1.BaseArcColor = System.Drawing.Color.Gray
        Me.DashboardView1.BaseArcRadius = 70
        Me.DashboardView1.BaseArcStart = 135
        Me.DashboardView1.BaseArcSweep = 270
        Me.DashboardView1.BaseArcWidth = 2
        Me.DashboardView1.Cap_Idx = CType(1, Short)
        Me.DashboardView1.CapColors = New System.Drawing.Color() {System.Drawing.Color.Red, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black, System.Drawing.Color.Black}
        Me.DashboardView1.CapPosition = New System.Drawing.Point(10, 10)
        Me.DashboardView1.CapsPosition = New System.Drawing.Point() {New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10), New System.Drawing.Point(10, 10)}
        Me.DashboardView1.CapsText = New String() {"", "", "", "", ""}
        Me.DashboardView1.CapText = ""
        Me.DashboardView1.Center = New System.Drawing.Point(75, 75)
        Me.DashboardView1.Location = New System.Drawing.Point(77, 348)
        Me.DashboardView1.MaxValue = 240.0!
        Me.DashboardView1.MinValue = 0.0!
        Me.DashboardView1.Name = "DashboardView1"
        Me.DashboardView1.NeedleColor1 = MediaManeger.DashboardControl.DashboardView.NeedleColorEnum.Blue
        Me.DashboardView1.NeedleColor2 = System.Drawing.Color.Navy
        Me.DashboardView1.NeedleRadius = 60
        Me.DashboardView1.NeedleType = 0
        Me.DashboardView1.NeedleWidth = 2
        Me.DashboardView1.Range_Idx = CType(0, Short)
        Me.DashboardView1.RangeColor = System.Drawing.Color.LawnGreen
        Me.DashboardView1.RangeEnabled = True
        Me.DashboardView1.RangeEndValue = 240.0!
        Me.DashboardView1.RangeInnerRadius = 55
        Me.DashboardView1.RangeOuterRadius = 70
        Me.DashboardView1.RangesColor = New System.Drawing.Color() {System.Drawing.Color.LawnGreen, System.Drawing.Color.Red, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control}
        Me.DashboardView1.RangesEnabled = New Boolean() {True, False, False, False, False}
        Me.DashboardView1.RangesEndValue = New Single() {240.0!, 400.0!, 0.0!, 0.0!, 0.0!}
        Me.DashboardView1.RangesInnerRadius = New Integer() {55, 70, 70, 70, 70}
        Me.DashboardView1.RangesOuterRadius = New Integer() {70, 80, 80, 80, 80}
        Me.DashboardView1.RangesStartValue = New Single() {0.0!, 300.0!, 0.0!, 0.0!, 0.0!}
        Me.DashboardView1.RangeStartValue = 0.0!
        Me.DashboardView1.ScaleLinesInterColor = System.Drawing.Color.Black
        Me.DashboardView1.ScaleLinesInterInnerRadius = 63
        Me.DashboardView1.ScaleLinesInterOuterRadius = 70
        Me.DashboardView1.ScaleLinesInterWidth = 1
        Me.DashboardView1.ScaleLinesMajorColor = System.Drawing.Color.Orange
        Me.DashboardView1.ScaleLinesMajorInnerRadius = 60
        Me.DashboardView1.ScaleLinesMajorOuterRadius = 70
        Me.DashboardView1.ScaleLinesMajorStepValue = 30.0!
        Me.DashboardView1.ScaleLinesMajorWidth = 2
        Me.DashboardView1.ScaleLinesMinorColor = System.Drawing.Color.Gray
        Me.DashboardView1.ScaleLinesMinorInnerRadius = 65
        Me.DashboardView1.ScaleLinesMinorNumOf = 9
        Me.DashboardView1.ScaleLinesMinorOuterRadius = 70
        Me.DashboardView1.ScaleLinesMinorWidth = 1
        Me.DashboardView1.ScaleNumbersColor = System.Drawing.Color.Gold
        Me.DashboardView1.ScaleNumbersFormat = Nothing
        Me.DashboardView1.ScaleNumbersRadius = 40
        Me.DashboardView1.ScaleNumbersRotation = 0
        Me.DashboardView1.ScaleNumbersStartScaleLine = 0
        Me.DashboardView1.ScaleNumbersStepScaleLines = 1
        Me.DashboardView1.Size = New System.Drawing.Size(150, 156)
        Me.DashboardView1.TabIndex = 30
        Me.DashboardView1.Text = "DashboardView1"
        Me.DashboardView1.TextAlignment = MediaManeger.DashboardControl.DashboardView.Alignment.Right
        Me.DashboardView1.TotalCharCount = CType(3, Short)
        Me.DashboardView1.Value = 0.0!
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.pbMini)
        Me.Panel3.Controls.Add(Me.pbProd)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(800, 41)
        Me.Panel3.TabIndex = 47
        '
        'pbMini
        '
        Me.pbMini.BackgroundImage = My.Resources.Resources.Mini_BK
        Me.pbMini.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pbMini.Location = New System.Drawing.Point(716, 10)
        Me.pbMini.Name = "pbMini"
        Me.pbMini.Size = New System.Drawing.Size(24, 24)
        Me.pbMini.TabIndex = 1
        Me.pbMini.TabStop = False
        '
        'pbProd
        '
        Me.pbProd.BackgroundImage = My.Resources.Resources.Prod
        Me.pbProd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbProd.Location = New System.Drawing.Point(215, 5)
        Me.pbProd.Name = "pbProd"
        Me.pbProd.Size = New System.Drawing.Size(418, 30)
        Me.pbProd.TabIndex = 0
        Me.pbProd.TabStop = False
        '
        'ucMainFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelMain)
        Me.Name = "ucMainFrame"
        Me.Size = New System.Drawing.Size(800, 600)
        Me.PanelMain.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpGoogleMap.ResumeLayout(False)
        Me.panelMap.ResumeLayout(False)
        Me.tpFiles.ResumeLayout(False)
        Me.panelFiles.ResumeLayout(False)
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nextbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Previousbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Closebtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Forwardbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stepbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Playbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stopbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pausebtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reversebtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMovieFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelPlayer.ResumeLayout(False)
        CType(Me.PLayerControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.pbGsensor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.pbMini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbProd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PLayerControl As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents pbMovieFolder As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PanelMain As MediaManeger.BuferedPanel
    Friend WithEvents PanelPlayer As MediaManeger.BuferedPanel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Forwardbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Stepbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Playbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Stopbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Pausebtn As System.Windows.Forms.PictureBox
    Friend WithEvents Reversebtn As System.Windows.Forms.PictureBox
    Friend WithEvents DurationTimer As System.Windows.Forms.Timer
    Friend WithEvents PlayBar As MediaManeger.ucMediaSlider.MediaSlider
    Friend WithEvents dgvFiles As System.Windows.Forms.DataGridView
    Friend WithEvents wbMap As System.Windows.Forms.WebBrowser
    Friend WithEvents lblZ As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents dataChartG As MediaManeger.SystemMonitor.DataChart
    Friend WithEvents InfoTimer As System.Windows.Forms.Timer
    Friend WithEvents Closebtn As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Previousbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Nextbtn As System.Windows.Forms.PictureBox
    Friend WithEvents DashboardView1 As MediaManeger.DashboardControl.DashboardView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpGoogleMap As System.Windows.Forms.TabPage
    Friend WithEvents tpFiles As System.Windows.Forms.TabPage
    Friend WithEvents panelMap As System.Windows.Forms.Panel
    Friend WithEvents panelFiles As System.Windows.Forms.Panel
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents pbGsensor As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DashboardView2 As MediaManeger.DashboardControl.DashboardView
    Friend WithEvents lblLng As System.Windows.Forms.Label
    Friend WithEvents lblLat As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pbProd As System.Windows.Forms.PictureBox
    Friend WithEvents pbMini As System.Windows.Forms.PictureBox

End Class
