<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgZoom
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgZoom))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Nextbtn = New System.Windows.Forms.PictureBox
        Me.Previousbtn = New System.Windows.Forms.PictureBox
        Me.Forwardbtn = New System.Windows.Forms.PictureBox
        Me.Stepbtn = New System.Windows.Forms.PictureBox
        Me.Playbtn = New System.Windows.Forms.PictureBox
        Me.Stopbtn = New System.Windows.Forms.PictureBox
        Me.Pausebtn = New System.Windows.Forms.PictureBox
        Me.Reversebtn = New System.Windows.Forms.PictureBox
        Me.Snapshotbtn = New System.Windows.Forms.PictureBox
        Me.panelPlayer = New System.Windows.Forms.Panel
        Me.PLayerControl = New AxWMPLib.AxWindowsMediaPlayer
        Me.sfdlgSnapshot = New System.Windows.Forms.SaveFileDialog
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Nextbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Previousbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Forwardbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stepbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Playbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Stopbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pausebtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reversebtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Snapshotbtn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPlayer.SuspendLayout()
        CType(Me.PLayerControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panelPlayer, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(726, 530)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Nextbtn)
        Me.Panel2.Controls.Add(Me.Previousbtn)
        Me.Panel2.Controls.Add(Me.Forwardbtn)
        Me.Panel2.Controls.Add(Me.Stepbtn)
        Me.Panel2.Controls.Add(Me.Playbtn)
        Me.Panel2.Controls.Add(Me.Stopbtn)
        Me.Panel2.Controls.Add(Me.Pausebtn)
        Me.Panel2.Controls.Add(Me.Reversebtn)
        Me.Panel2.Controls.Add(Me.Snapshotbtn)
        Me.Panel2.Location = New System.Drawing.Point(3, 489)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(720, 38)
        Me.Panel2.TabIndex = 1
        '
        'Nextbtn
        '
        Me.Nextbtn.BackColor = System.Drawing.Color.Silver
        Me.Nextbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Next_BK
        Me.Nextbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Nextbtn.Location = New System.Drawing.Point(270, 2)
        Me.Nextbtn.Name = "Nextbtn"
        Me.Nextbtn.Size = New System.Drawing.Size(32, 32)
        Me.Nextbtn.TabIndex = 39
        Me.Nextbtn.TabStop = False
        '
        'Previousbtn
        '
        Me.Previousbtn.BackColor = System.Drawing.Color.Silver
        Me.Previousbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Last_BK
        Me.Previousbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Previousbtn.Location = New System.Drawing.Point(4, 2)
        Me.Previousbtn.Name = "Previousbtn"
        Me.Previousbtn.Size = New System.Drawing.Size(32, 32)
        Me.Previousbtn.TabIndex = 38
        Me.Previousbtn.TabStop = False
        '
        'Forwardbtn
        '
        Me.Forwardbtn.BackColor = System.Drawing.Color.Silver
        Me.Forwardbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Fwd_BK
        Me.Forwardbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Forwardbtn.Location = New System.Drawing.Point(232, 2)
        Me.Forwardbtn.Name = "Forwardbtn"
        Me.Forwardbtn.Size = New System.Drawing.Size(32, 32)
        Me.Forwardbtn.TabIndex = 36
        Me.Forwardbtn.TabStop = False
        '
        'Stepbtn
        '
        Me.Stepbtn.BackColor = System.Drawing.Color.Silver
        Me.Stepbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Step_BK
        Me.Stepbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Stepbtn.Location = New System.Drawing.Point(194, 2)
        Me.Stepbtn.Name = "Stepbtn"
        Me.Stepbtn.Size = New System.Drawing.Size(32, 32)
        Me.Stepbtn.TabIndex = 35
        Me.Stepbtn.TabStop = False
        '
        'Playbtn
        '
        Me.Playbtn.BackColor = System.Drawing.Color.Silver
        Me.Playbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Play_BK
        Me.Playbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Playbtn.Location = New System.Drawing.Point(156, 2)
        Me.Playbtn.Name = "Playbtn"
        Me.Playbtn.Size = New System.Drawing.Size(32, 32)
        Me.Playbtn.TabIndex = 34
        Me.Playbtn.TabStop = False
        '
        'Stopbtn
        '
        Me.Stopbtn.BackColor = System.Drawing.Color.Silver
        Me.Stopbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Stop_BK
        Me.Stopbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Stopbtn.Location = New System.Drawing.Point(118, 2)
        Me.Stopbtn.Name = "Stopbtn"
        Me.Stopbtn.Size = New System.Drawing.Size(32, 32)
        Me.Stopbtn.TabIndex = 33
        Me.Stopbtn.TabStop = False
        '
        'Pausebtn
        '
        Me.Pausebtn.BackColor = System.Drawing.Color.Silver
        Me.Pausebtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Pause_BK
        Me.Pausebtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Pausebtn.Location = New System.Drawing.Point(80, 2)
        Me.Pausebtn.Name = "Pausebtn"
        Me.Pausebtn.Size = New System.Drawing.Size(32, 32)
        Me.Pausebtn.TabIndex = 32
        Me.Pausebtn.TabStop = False
        '
        'Reversebtn
        '
        Me.Reversebtn.BackColor = System.Drawing.Color.Silver
        Me.Reversebtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Rew_BK
        Me.Reversebtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Reversebtn.Location = New System.Drawing.Point(42, 2)
        Me.Reversebtn.Name = "Reversebtn"
        Me.Reversebtn.Size = New System.Drawing.Size(32, 32)
        Me.Reversebtn.TabIndex = 31
        Me.Reversebtn.TabStop = False
        '
        'Snapshotbtn
        '
        Me.Snapshotbtn.BackColor = System.Drawing.Color.Silver
        Me.Snapshotbtn.BackgroundImage = Global.MediaManeger.My.Resources.Resources.Snapshot_BK
        Me.Snapshotbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Snapshotbtn.Location = New System.Drawing.Point(308, 2)
        Me.Snapshotbtn.Name = "Snapshotbtn"
        Me.Snapshotbtn.Size = New System.Drawing.Size(32, 32)
        Me.Snapshotbtn.TabIndex = 30
        Me.Snapshotbtn.TabStop = False
        '
        'panelPlayer
        '
        Me.panelPlayer.Controls.Add(Me.PLayerControl)
        Me.panelPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPlayer.Location = New System.Drawing.Point(3, 3)
        Me.panelPlayer.Name = "panelPlayer"
        Me.panelPlayer.Size = New System.Drawing.Size(720, 480)
        Me.panelPlayer.TabIndex = 0
        '
        'PLayerControl
        '
        Me.PLayerControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PLayerControl.Enabled = True
        Me.PLayerControl.Location = New System.Drawing.Point(0, 0)
        Me.PLayerControl.Margin = New System.Windows.Forms.Padding(0)
        Me.PLayerControl.Name = "PLayerControl"
        Me.PLayerControl.OcxState = CType(resources.GetObject("PLayerControl.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PLayerControl.Size = New System.Drawing.Size(720, 480)
        Me.PLayerControl.TabIndex = 1
        '
        'dlgZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(726, 530)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgZoom"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.Nextbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Previousbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Forwardbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stepbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Playbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Stopbtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pausebtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reversebtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Snapshotbtn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPlayer.ResumeLayout(False)
        CType(Me.PLayerControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PLayerControl As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents panelPlayer As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Nextbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Previousbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Forwardbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Stepbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Playbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Stopbtn As System.Windows.Forms.PictureBox
    Friend WithEvents Pausebtn As System.Windows.Forms.PictureBox
    Friend WithEvents Reversebtn As System.Windows.Forms.PictureBox
    Friend WithEvents Snapshotbtn As System.Windows.Forms.PictureBox
    Friend WithEvents sfdlgSnapshot As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PlayBar As MediaManeger.ucMediaSlider.MediaSlider
End Class
