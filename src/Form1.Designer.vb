<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Player = New AxWMPLib.AxWindowsMediaPlayer()
        Me.bBack = New System.Windows.Forms.PictureBox()
        Me.bStop = New System.Windows.Forms.PictureBox()
        Me.bPause = New System.Windows.Forms.PictureBox()
        Me.bPlay = New System.Windows.Forms.PictureBox()
        Me.bFF = New System.Windows.Forms.PictureBox()
        Me.bNext = New System.Windows.Forms.PictureBox()
        Me.LBMain = New System.Windows.Forms.ListBox()
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMSShowPlaylist = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSRadio = New System.Windows.Forms.ToolStripMenuItem()
        Me.TalkNewsRadioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RockAndRollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClassicalMusicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BBCNewsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSRepeat = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSShuffle = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeftLight = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.RightLight = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.AOT = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.Player, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bFF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS.SuspendLayout()
        CType(Me.LeftLight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightLight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Player
        '
        Me.Player.Enabled = True
        Me.Player.Location = New System.Drawing.Point(285, 251)
        Me.Player.Name = "Player"
        Me.Player.OcxState = CType(resources.GetObject("Player.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Player.Size = New System.Drawing.Size(166, 91)
        Me.Player.TabIndex = 0
        Me.Player.Visible = False
        '
        'bBack
        '
        Me.bBack.Image = CType(resources.GetObject("bBack.Image"), System.Drawing.Image)
        Me.bBack.Location = New System.Drawing.Point(8, 178)
        Me.bBack.Name = "bBack"
        Me.bBack.Size = New System.Drawing.Size(30, 16)
        Me.bBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.bBack.TabIndex = 1
        Me.bBack.TabStop = False
        '
        'bStop
        '
        Me.bStop.Image = CType(resources.GetObject("bStop.Image"), System.Drawing.Image)
        Me.bStop.Location = New System.Drawing.Point(37, 178)
        Me.bStop.Name = "bStop"
        Me.bStop.Size = New System.Drawing.Size(31, 16)
        Me.bStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.bStop.TabIndex = 3
        Me.bStop.TabStop = False
        '
        'bPause
        '
        Me.bPause.Image = CType(resources.GetObject("bPause.Image"), System.Drawing.Image)
        Me.bPause.Location = New System.Drawing.Point(67, 178)
        Me.bPause.Name = "bPause"
        Me.bPause.Size = New System.Drawing.Size(32, 16)
        Me.bPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.bPause.TabIndex = 4
        Me.bPause.TabStop = False
        '
        'bPlay
        '
        Me.bPlay.Image = CType(resources.GetObject("bPlay.Image"), System.Drawing.Image)
        Me.bPlay.Location = New System.Drawing.Point(98, 178)
        Me.bPlay.Name = "bPlay"
        Me.bPlay.Size = New System.Drawing.Size(32, 16)
        Me.bPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.bPlay.TabIndex = 5
        Me.bPlay.TabStop = False
        '
        'bFF
        '
        Me.bFF.Image = CType(resources.GetObject("bFF.Image"), System.Drawing.Image)
        Me.bFF.Location = New System.Drawing.Point(129, 178)
        Me.bFF.Name = "bFF"
        Me.bFF.Size = New System.Drawing.Size(32, 16)
        Me.bFF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.bFF.TabIndex = 6
        Me.bFF.TabStop = False
        '
        'bNext
        '
        Me.bNext.Image = CType(resources.GetObject("bNext.Image"), System.Drawing.Image)
        Me.bNext.Location = New System.Drawing.Point(160, 178)
        Me.bNext.Name = "bNext"
        Me.bNext.Size = New System.Drawing.Size(33, 16)
        Me.bNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.bNext.TabIndex = 7
        Me.bNext.TabStop = False
        '
        'LBMain
        '
        Me.LBMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(142, Byte), Integer))
        Me.LBMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LBMain.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBMain.ForeColor = System.Drawing.Color.Black
        Me.LBMain.FormattingEnabled = True
        Me.LBMain.IntegralHeight = False
        Me.LBMain.Location = New System.Drawing.Point(0, -2)
        Me.LBMain.Name = "LBMain"
        Me.LBMain.Size = New System.Drawing.Size(202, 180)
        Me.LBMain.TabIndex = 12
        '
        'CMS
        '
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AOT, Me.CMSShowPlaylist, Me.CMSChange, Me.CMSRadio, Me.CMSRepeat, Me.CMSShuffle, Me.CMSExit})
        Me.CMS.Name = "CMS"
        Me.CMS.ShowCheckMargin = True
        Me.CMS.ShowImageMargin = False
        Me.CMS.Size = New System.Drawing.Size(207, 180)
        '
        'CMSShowPlaylist
        '
        Me.CMSShowPlaylist.CheckOnClick = True
        Me.CMSShowPlaylist.Name = "CMSShowPlaylist"
        Me.CMSShowPlaylist.Size = New System.Drawing.Size(206, 22)
        Me.CMSShowPlaylist.Text = "Show Playlist"
        '
        'CMSChange
        '
        Me.CMSChange.Name = "CMSChange"
        Me.CMSChange.Size = New System.Drawing.Size(206, 22)
        Me.CMSChange.Text = "Change Playlist Directory"
        '
        'CMSRadio
        '
        Me.CMSRadio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TalkNewsRadioToolStripMenuItem, Me.RockAndRollToolStripMenuItem, Me.ClassicalMusicToolStripMenuItem, Me.BBCNewsToolStripMenuItem})
        Me.CMSRadio.Name = "CMSRadio"
        Me.CMSRadio.Size = New System.Drawing.Size(206, 22)
        Me.CMSRadio.Text = "Radio Stations"
        '
        'TalkNewsRadioToolStripMenuItem
        '
        Me.TalkNewsRadioToolStripMenuItem.CheckOnClick = True
        Me.TalkNewsRadioToolStripMenuItem.Name = "TalkNewsRadioToolStripMenuItem"
        Me.TalkNewsRadioToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TalkNewsRadioToolStripMenuItem.Text = "Talk News Radio"
        '
        'RockAndRollToolStripMenuItem
        '
        Me.RockAndRollToolStripMenuItem.CheckOnClick = True
        Me.RockAndRollToolStripMenuItem.Name = "RockAndRollToolStripMenuItem"
        Me.RockAndRollToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.RockAndRollToolStripMenuItem.Text = "Classic Rock"
        '
        'ClassicalMusicToolStripMenuItem
        '
        Me.ClassicalMusicToolStripMenuItem.CheckOnClick = True
        Me.ClassicalMusicToolStripMenuItem.Name = "ClassicalMusicToolStripMenuItem"
        Me.ClassicalMusicToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ClassicalMusicToolStripMenuItem.Text = "Classical Music"
        '
        'BBCNewsToolStripMenuItem
        '
        Me.BBCNewsToolStripMenuItem.CheckOnClick = True
        Me.BBCNewsToolStripMenuItem.Name = "BBCNewsToolStripMenuItem"
        Me.BBCNewsToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.BBCNewsToolStripMenuItem.Text = "BBC News"
        '
        'CMSRepeat
        '
        Me.CMSRepeat.CheckOnClick = True
        Me.CMSRepeat.Name = "CMSRepeat"
        Me.CMSRepeat.Size = New System.Drawing.Size(206, 22)
        Me.CMSRepeat.Text = "Repeat"
        '
        'CMSShuffle
        '
        Me.CMSShuffle.CheckOnClick = True
        Me.CMSShuffle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CMSShuffle.Name = "CMSShuffle"
        Me.CMSShuffle.Size = New System.Drawing.Size(206, 22)
        Me.CMSShuffle.Text = "Shuffle"
        '
        'CMSExit
        '
        Me.CMSExit.Name = "CMSExit"
        Me.CMSExit.Size = New System.Drawing.Size(206, 22)
        Me.CMSExit.Text = "Exit"
        '
        'LeftLight
        '
        Me.LeftLight.BackColor = System.Drawing.Color.Blue
        Me.LeftLight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LeftLight.Location = New System.Drawing.Point(310, 90)
        Me.LeftLight.Name = "LeftLight"
        Me.LeftLight.Size = New System.Drawing.Size(7, 11)
        Me.LeftLight.TabIndex = 13
        Me.LeftLight.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Silver
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(310, 162)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(10, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(310, 110)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(12, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 15
        Me.PictureBox3.TabStop = False
        '
        'RightLight
        '
        Me.RightLight.BackColor = System.Drawing.Color.Blue
        Me.RightLight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RightLight.Location = New System.Drawing.Point(310, 132)
        Me.RightLight.Name = "RightLight"
        Me.RightLight.Size = New System.Drawing.Size(7, 11)
        Me.RightLight.TabIndex = 16
        Me.RightLight.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "newleft.jpg")
        Me.ImageList1.Images.SetKeyName(1, "1.jpg")
        Me.ImageList1.Images.SetKeyName(2, "2.jpg")
        Me.ImageList1.Images.SetKeyName(3, "2b.jpg")
        Me.ImageList1.Images.SetKeyName(4, "3.jpg")
        Me.ImageList1.Images.SetKeyName(5, "3b.jpg")
        Me.ImageList1.Images.SetKeyName(6, "4.jpg")
        Me.ImageList1.Images.SetKeyName(7, "4b.jpg")
        Me.ImageList1.Images.SetKeyName(8, "5.jpg")
        Me.ImageList1.Images.SetKeyName(9, "5b.jpg")
        Me.ImageList1.Images.SetKeyName(10, "6.jpg")
        Me.ImageList1.Images.SetKeyName(11, "6b.jpg")
        Me.ImageList1.Images.SetKeyName(12, "7.jpg")
        Me.ImageList1.Images.SetKeyName(13, "7b.jpg")
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape4, Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(201, 194)
        Me.ShapeContainer1.TabIndex = 17
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape4
        '
        Me.LineShape4.BorderColor = System.Drawing.Color.Silver
        Me.LineShape4.BorderWidth = 6
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 1
        Me.LineShape4.X2 = 1
        Me.LineShape4.Y1 = 193
        Me.LineShape4.Y2 = 1
        '
        'LineShape3
        '
        Me.LineShape3.BorderColor = System.Drawing.Color.Silver
        Me.LineShape3.BorderWidth = 4
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 250
        Me.LineShape3.X2 = -3
        Me.LineShape3.Y1 = 192
        Me.LineShape3.Y2 = 192
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.Color.Silver
        Me.LineShape2.BorderWidth = 4
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 253
        Me.LineShape2.X2 = -16
        Me.LineShape2.Y1 = 179
        Me.LineShape2.Y2 = 179
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.Silver
        Me.LineShape1.BorderWidth = 12
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 202
        Me.LineShape1.X2 = 202
        Me.LineShape1.Y1 = 194
        Me.LineShape1.Y2 = -5
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(343, 81)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(96, 45)
        Me.TrackBar1.TabIndex = 18
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(288, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 53)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(252, 89)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(58, 36)
        Me.WebBrowser1.TabIndex = 20
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(288, 12)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(197, 170)
        Me.WebBrowser2.TabIndex = 21
        Me.WebBrowser2.Url = New System.Uri("http://www.playerhome.example/mp3slaveuses.htm", System.UriKind.Absolute)
        '
        'AOT
        '
        Me.AOT.Checked = True
        Me.AOT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AOT.Name = "AOT"
        Me.AOT.Size = New System.Drawing.Size(206, 22)
        Me.AOT.Text = "Always on Top"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Blue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(201, 194)
        Me.Controls.Add(Me.WebBrowser2)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.RightLight)
        Me.Controls.Add(Me.LeftLight)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.bNext)
        Me.Controls.Add(Me.bFF)
        Me.Controls.Add(Me.bPlay)
        Me.Controls.Add(Me.bPause)
        Me.Controls.Add(Me.bStop)
        Me.Controls.Add(Me.bBack)
        Me.Controls.Add(Me.Player)
        Me.Controls.Add(Me.LBMain)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.TopMost = True
        CType(Me.Player, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bFF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS.ResumeLayout(False)
        CType(Me.LeftLight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightLight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Player As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents bBack As System.Windows.Forms.PictureBox
    Friend WithEvents bStop As System.Windows.Forms.PictureBox
    Friend WithEvents bPause As System.Windows.Forms.PictureBox
    Friend WithEvents bPlay As System.Windows.Forms.PictureBox
    Friend WithEvents bFF As System.Windows.Forms.PictureBox
    Friend WithEvents bNext As System.Windows.Forms.PictureBox
    Friend WithEvents LBMain As System.Windows.Forms.ListBox
    Friend WithEvents CMS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CMSShuffle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSShowPlaylist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeftLight As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RightLight As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CMSRepeat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CMSRadio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TalkNewsRadioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RockAndRollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassicalMusicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BBCNewsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents AOT As System.Windows.Forms.ToolStripMenuItem

End Class
