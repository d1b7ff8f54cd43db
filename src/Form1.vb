Imports System.IO


Public Class Form1
    'Declarations 
    Dim apppath As String
    ''' <summary>
    ''' Rows start at 1 because Main increments X before writing, so row 0 stays empty. List index i
    ''' maps to row i + 1. Column 0 holds the full path and column 1 the name shown in LBMain and
    ''' the tooltips. At most 99999 songs fit.
    ''' </summary>
    Dim Playlist(99999, 2) As String
    Dim PauseToggle As Boolean
    Dim justpath As String
    Dim newString As String
    Dim AllSongTotal As Integer
    Private Point As New Point
    Private Y As Integer
    ''' <summary>
    ''' X has two jobs. It is the drag offset set in form1_MouseDown, and after Main it is the
    ''' number of songs loaded. StartWithTunes copies it into AllSongTotal, so that copy has to
    ''' happen before any mouse press on the form overwrites it.
    ''' </summary>
    Private X As Long
    Private Sub form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = MousePosition
            Point.X = Point.X - X
            Point.Y = Point.Y - Y
            Me.Location = Point
        End If

        'Locks the edges to the actual border instead of going off screen.
        If Me.Left <= 0 Then Me.Left = 0
        If Me.Left >= Screen.PrimaryScreen.Bounds.Width - Me.Width Then Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width
        ' Top is kept at least 16 pixels above the bottom of the primary screen so the collapsed
        ' bar stays visible. Only the primary screen's bounds are checked.
        If Me.Top >= Screen.PrimaryScreen.Bounds.Height - 16 Then Me.Top = Screen.PrimaryScreen.Bounds.Height - 16
    End Sub

    Private Sub form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        On Error Resume Next
        ' This is the cursor's offset inside the form at press time. MouseMove subtracts it so the
        ' form follows the cursor without jumping. For example, pressing 30 pixels in from the
        ' left edge keeps Left at the cursor's X minus 30.
        X = MousePosition.X - Location.X
        Y = MousePosition.Y - Location.Y


        'Locks the edges to the actual border instead of going off screen.
        If Me.Left <= 0 Then Me.Left = 0
        If Me.Left >= Screen.PrimaryScreen.Bounds.Width - Me.Width Then Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width
        If Me.Top >= Screen.PrimaryScreen.Bounds.Height - 16 Then Me.Top = Screen.PrimaryScreen.Bounds.Height - 16

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Function GetFileName(ByVal path As String) As String

        ' Worked example: "C:\a\Song.mp3" gives last = 4 and ext = 9, so Substring(5, 4) returns
        ' "Song". Only paths found with "*.mp3" reach here, so a "." after the last separator is
        ' expected.
        Dim last As Integer = path.LastIndexOf(IO.Path.DirectorySeparatorChar)
        Dim ext As Integer = path.LastIndexOf(".")

        ' Return the filename, without the extension
        Return path.Substring(last + 1, ext - last - 1)

    End Function

    ' The saved folder and the position live in the user's application data folder.
    Private Function SettingsFile(ByVal name As String) As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), name)
    End Function

    'Checks if the INI file Mp3Slave.ini in the user's application data folder exists, if not, it writes it, if so, it reads it.
    Private Sub CheckForINI()
        On Error Resume Next
        Dim path As String = SettingsFile("Mp3Slave.ini")
        Dim Exists As Boolean 'Checks if path exists

        Exists = IO.File.Exists(path) 'Tests for file's existance

        ' On the first run, or after the file is removed, the bar starts at 500, 500.
        If Exists = False Then
            Me.Top = 500
            Me.Left = 500

        Else 'If the file does exist, it reads the data from it and stores it in Top, Left for the form.
            Dim TopIni As Integer
            Dim LeftIni As Integer
            Me.Top = TopIni
            Me.Left = LeftIni

            ' The file holds two integer lines as FormClosing writes them: Top first, then Left.
            ' Only these two lines are read, so anything after them is ignored.
            Using sr As New StreamReader(IO.File.Open(path, FileMode.OpenOrCreate))
                TopIni = sr.ReadLine 'Reads the file until the first line change, stores into an integer
                LeftIni = sr.ReadLine 'Reads the first line change until the second. stores into an integer
            End Using
            Me.Top = TopIni 'Sets the form to that location
            Me.Left = LeftIni 'Ditto
        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Call CheckForINI() 'Checks for INI before everything to get the form placed right

        'Initializing virgin variables. When the app is first run apppath should be empty, this of course
        'triggers a VB message that says this is the first time the app has been run.
        Dim sr As StreamReader
        sr = New StreamReader(SettingsFile("apppath.txt"))
        apppath = sr.ReadToEnd()
        sr.Dispose()

        'If apppath.txt is empty, it'll prompt and do the FolderBrowserDialog
        If apppath = Nothing Then
            Dim Folder As New FolderBrowserDialog
            Folder.RootFolder = Environment.SpecialFolder.Desktop
            Folder.SelectedPath = "C:"
            Folder.Description = "Select the topmost folder where all of your Mp3s live:"
            ' Cancelling ends the program with End, which skips FormClosing, so no position is
            ' written.
            If Folder.ShowDialog() = Windows.Forms.DialogResult.OK Then
                apppath = Folder.SelectedPath
                justpath = apppath + IO.Path.DirectorySeparatorChar
            Else
                End
            End If

            Dim path As String = SettingsFile("apppath.txt")

            ' The stored path ends in the separator and WriteLine adds a line break after it. For example,
            ' "D:\Music\" is saved followed by CR/LF.
            newString = justpath.Replace(vbCr, "").Replace(vbLf, "")
            Using sw As New StreamWriter(IO.File.Open(path, FileMode.OpenOrCreate))

                ' Add some text to the file.
                sw.WriteLine(newString)
            End Using

            apppath = newString

            MsgBox("To move the music bar, drag the music bar at the ends that are flashing. Right-click for menu options.", MsgBoxStyle.Information, "Mp3 Slave instructions.")
        End If
        ' This runs for both branches. Text read back from the file carries the line break
        ' WriteLine added, and GetAllAccessibleFiles needs the bare folder path.
        apppath = apppath.Replace(vbCr, "").Replace(vbLf, "")

        'Some more init.
        Me.Height = 16
        bBack.Top = 0
        bStop.Top = 0
        bPause.Top = 0
        bPlay.Top = 0
        bFF.Top = 0
        bNext.Top = 0
        LineShape2.Y1 = 1
        LineShape2.Y2 = 1
        LineShape3.Y1 = 14
        LineShape3.Y2 = 14
        LBMain.Visible = False


        Call FadeIn()

        Call Main()
        Call StartWithTunes()

    End Sub

    Private Sub FadeIn()
        'Fades in the app at startup.
        Opacity = 0
        ' The fade-in adds 0.1 every 100 ms, so ten ticks take the form from 0 to 1 in about a
        ' second. The timer stops itself once Opacity compares equal to 1.
        With New Windows.Forms.Timer
            .Interval = 100
            .Start()
            AddHandler .Tick, Sub(s, e2)
                                  Me.Opacity += 0.1
                                  If Me.Opacity = 1 Then .Stop()
                              End Sub

        End With
    End Sub

    Private Sub StartWithTunes()
        On Error Resume Next
        Call Randomize()
        ' Int(Rnd(0) * X) gives a 0-based list index from 0 to X - 1. With 10 songs and Rnd 0.37
        ' that is 3, which plays row 4. With no MP3s found X is 0, the index is 0 and row 1 is
        ' empty.
        Dim VBRandomStart As Integer = Int(Rnd(0) * X) 'Random starting point

        ' Load runs before the form can take mouse input, so X still holds the count Main left.
        ' AllSongTotal keeps that count for the shuffle code after X is reused for dragging.
        AllSongTotal = X


        LBMain.SelectedIndex = VBRandomStart
        Player.URL = Playlist(VBRandomStart + 1, 0)


        ToolTip1.SetToolTip(bBack, Playlist(VBRandomStart + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, Playlist(VBRandomStart + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, Playlist(VBRandomStart + 1, 1))
        ToolTip1.SetToolTip(bNext, Playlist(VBRandomStart + 1, 1))
        ToolTip1.SetToolTip(bPlay, Playlist(VBRandomStart + 1, 1))
        ToolTip1.SetToolTip(bPause, Playlist(VBRandomStart + 1, 1))
        ToolTip1.SetToolTip(LBMain, Playlist(VBRandomStart + 1, 1))
    End Sub

    Public Sub Main()
        On Error Resume Next

        'The playlist array is fully populated here.

        '****************************************************************************************************************************
        Dim filelist As New List(Of String)()
        ' X must be 0 when this runs, so the first file lands in row 1 and row numbers line up
        ' with list indexes.
        GetAllAccessibleFiles(apppath, filelist)

        Dim Location As String
        Dim FileName As String

        For Each Location In filelist
            X += 1 'Increments to the next row, starting with 1
            Playlist(X, 0) = Location
            FileName = GetFileName(Location)
            Playlist(X, 1) = FileName
            LBMain.Items.Add(FileName)
        Next
        '****************************************************************************************************************************
    End Sub

    Public Sub GetAllAccessibleFiles(ByVal path As String, ByVal filelist As List(Of String))
        Dim file As String
        ' A folder's files are added before its subfolders are walked, so the playlist runs folder
        ' by folder, depth first.
        For Each file In System.IO.Directory.GetFiles(path, "*.mp3")
            filelist.Add(file)
        Next

        Dim directory As String
        For Each directory In System.IO.Directory.GetDirectories(path)
            ' Only the descent into a subfolder is guarded. An unreadable subfolder is skipped
            ' together with the rest of its tree, while a failure on the top folder itself goes
            ' back to Main.
            Try
                GetAllAccessibleFiles(directory, filelist)


            Catch ex As Exception
                ' keep going
            End Try
        Next
    End Sub

    Private Sub LBMain_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBMain.DoubleClick
        On Error Resume Next
        Dim Pos As Integer
        Pos = LBMain.SelectedIndex 'Starts at zero. Make sure not to add 1.

        ToolTip1.SetToolTip(bBack, Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, Playlist(LBMain.SelectedIndex + 1, 1))

        Player.URL = Playlist(Pos + 1, 0)
    End Sub

    Private Sub bPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bPlay.Click
        On Error Resume Next
        ' Navigating WebBrowser1 to another address replaces any radio page the radio menu items
        ' loaded into it.
        WebBrowser1.Navigate("qwe123.com")
        Dim Pos As Integer = LBMain.SelectedIndex
        Player.URL = Playlist(Pos + 1, 0)

        ToolTip1.SetToolTip(bBack, Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, Playlist(LBMain.SelectedIndex + 1, 1))

        ' Timer1 fires every 1000 ms and swaps BackColor between Black and Blue while playing.
        ' Stop and Pause halt it on Maroon.
        Timer1.Enabled = True '{Controls background color flashing}

    End Sub

    Private Sub bStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStop.Click
        On Error Resume Next
        WebBrowser1.Navigate("qwe123.com")
        Player.Ctlcontrols.stop()
        BackColor = Drawing.Color.Maroon
        Timer1.Enabled = False '{Controls background color flashing}

        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False
    End Sub

    Private Sub bPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bPause.Click
        On Error Resume Next
        WebBrowser1.Navigate("qwe123.com")
        ' The flag flips on every click, whatever the player is doing: the first click pauses and
        ' the next resumes. Stop does not reset it.
        PauseToggle = Not PauseToggle 'Pause toggle must be a global variable
        If PauseToggle = True Then
            Player.Ctlcontrols.pause()
            BackColor = Drawing.Color.Maroon 'This line and the next one controls background color flashing
            Timer1.Enabled = False
        Else
            Player.Ctlcontrols.play()
            Timer1.Enabled = True 'controls background color flashing
        End If

        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False
    End Sub

    Private Sub bNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bNext.Click
        ' Any error jumps to the end and skips the radio-item unchecking and tooltip updates
        ' below.
        On Error GoTo ErrorHandler
        Timer1.Enabled = True 'Controls background color flashing
        WebBrowser1.Navigate("qwe123.com")

        If CMSShuffle.Checked = True Then
            Call Randomize()
            ' This is the same 0-based pick as in StartWithTunes, but over AllSongTotal instead of
            ' X. The same track can come up again.
            Dim VBRandomStart As Integer = Int(Rnd(0) * AllSongTotal)
            LBMain.SelectedIndex = VBRandomStart
            Player.URL = Playlist(VBRandomStart + 1, 0)
            ' Shuffle and Repeat are kept mutually exclusive here as well as in their menu
            ' handlers.
            CMSRepeat.Checked = False  'Disables the repeat function if the shuffle function is to be turned on.
        Else
            If CMSRepeat.Checked = False Then

                Dim Pos As Integer
                Pos = LBMain.SelectedIndex
                ' Pos is the old 0-based index, so the next track is row Pos + 2. For example,
                ' with index 3 selected this plays row 5, which is list index 4. The URL is set
                ' before the selection moves, and the tooltips below read the new selection. At the
                ' last index it plays the last track again.
                Player.URL = Playlist(Math.Min(Pos + 2, LBMain.Items.Count), 0)
                LBMain.SelectedIndex = Math.Min(LBMain.SelectedIndex + 1, LBMain.Items.Count - 1)
            Else
                ' Repeat replays the current row, index + 1, and leaves the selection where it is.
                Player.URL = Playlist(LBMain.SelectedIndex + 1, 0)
                CMSShuffle.Checked = False
            End If
        End If

        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False


        ToolTip1.SetToolTip(bBack, Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, Playlist(LBMain.SelectedIndex + 1, 1))

ErrorHandler:
    End Sub

    Private Sub bFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFF.Click
        On Error Resume Next
        WebBrowser1.Navigate("qwe123.com")
        Player.Ctlcontrols.fastForward()
        Timer1.Enabled = True 'Controls background color flashing
        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False
    End Sub

    Private Sub bBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bBack.Click
        WebBrowser1.Navigate("qwe123.com")
        ' This handler covers only the lines after it; the Navigate call above is outside it.
        On Error GoTo ErrorHandler
        Timer1.Enabled = True 'Controls background color flashing

        If CMSShuffle.Checked = True Then
            Call Randomize()
            Dim VBRandomStart As Integer = Int(Rnd(0) * AllSongTotal)
            LBMain.SelectedIndex = VBRandomStart
            Player.URL = Playlist(VBRandomStart + 1, 0)
            CMSRepeat.Checked = False  'Disables the repeat function if the shuffle function is to be turned on.
        Else
            If CMSRepeat.Checked = False Then
                Dim Pos As Integer
                Pos = LBMain.SelectedIndex
                ' Row Pos is the previous track: with index 3 selected this plays row 3, which is
                ' list index 2. At index 0 it plays row 1, the first track, again.
                Player.URL = Playlist(Math.Max(Pos, 1), 0)
                LBMain.SelectedIndex = Math.Max(LBMain.SelectedIndex - 1, 0)
            Else
                Player.URL = Playlist(LBMain.SelectedIndex + 1, 0)
                CMSShuffle.Checked = False
            End If
        End If

        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False

        ToolTip1.SetToolTip(bBack, Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, Playlist(LBMain.SelectedIndex + 1, 1))

ErrorHandler:
    End Sub

    Private Sub CMSExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSExit.Click
        On Error Resume Next
        Me.Close()
    End Sub

    Private Sub bBack_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bBack.MouseDown
        On Error Resume Next
        bBack.Image = ImageList1.Images(1)

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub bBack_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bBack.MouseUp
        On Error Resume Next
        bBack.Image = ImageList1.Images(0)
    End Sub

    Private Sub bStop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bStop.MouseDown
        On Error Resume Next
        bStop.Image = ImageList1.Images(5)

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub bStop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bStop.MouseUp
        On Error Resume Next
        bStop.Image = ImageList1.Images(4)
    End Sub

    Private Sub bPause_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bPause.MouseDown
        On Error Resume Next
        bPause.Image = ImageList1.Images(7)

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub bPause_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bPause.MouseUp
        On Error Resume Next
        bPause.Image = ImageList1.Images(6)
    End Sub

    Private Sub bPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bPlay.MouseDown
        On Error Resume Next
        bPlay.Image = ImageList1.Images(9)

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub bPlay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bPlay.MouseUp
        On Error Resume Next
        bPlay.Image = ImageList1.Images(8)
    End Sub

    Private Sub bFF_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bFF.MouseDown
        On Error Resume Next
        bFF.Image = ImageList1.Images(11)

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub bFF_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bFF.MouseUp
        On Error Resume Next
        bFF.Image = ImageList1.Images(10)
    End Sub

    Private Sub bNext_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bNext.MouseDown
        On Error Resume Next
        bNext.Image = ImageList1.Images(13)

        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub bNext_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bNext.MouseUp
        On Error Resume Next
        bNext.Image = ImageList1.Images(12)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' Any colour other than Black, Maroon included, turns Black on the next tick.
        If BackColor = Drawing.Color.Black Then 'Handles background flashing when playing
            BackColor = Drawing.Color.Blue
        Else
            BackColor = Drawing.Color.Black
        End If
    End Sub

    Private Sub CMSShowPlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSShowPlaylist.Click
        On Error Resume Next

        ' Expanding adds the 178-pixel list above the bar and moves the form up by 178, and
        ' collapsing moves it back down. The buttons therefore stay at the same screen height,
        ' since 194 = 178 + 16.
        If CMSShowPlaylist.Checked = False Then 'Hides listbox and pushes buttons back up.
            Me.Height = 16
            bBack.Top = 0
            bStop.Top = 0
            bPause.Top = 0
            bPlay.Top = 0
            bFF.Top = 0
            bNext.Top = 0
            LineShape2.Y1 = 1 'This repositions the line shapes
            LineShape2.Y2 = 1
            LineShape3.Y1 = 14
            LineShape3.Y2 = 14
            LBMain.Visible = False
            Me.Top = Me.Top + 178
        Else
            Me.Height = 194
            bBack.Top = 178
            bStop.Top = 178
            bPause.Top = 178
            bPlay.Top = 178
            bFF.Top = 178
            bNext.Top = 178
            LineShape2.Y1 = 178 'This repositions the line shapes
            LineShape2.Y2 = 178
            LineShape3.Y1 = 192
            LineShape3.Y2 = 192
            LBMain.Visible = True
            Me.Top = Me.Top - 178
        End If

    End Sub

    Private Sub LBMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBMain.MouseDown
        On Error Resume Next
        'Pulls up the context menu strip on mouse right click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            CMS.Show(Me, e.Location)
        End If
    End Sub

    Private Sub Player_PlayStateChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles Player.PlayStateChange
        On Error Resume Next
        Static bAllowPlay As Boolean = True

        Select Case Player.playState
            Case WMPLib.WMPPlayState.wmppsReady 'Music is ready to play
                If bAllowPlay Then
                    Player.Ctlcontrols.play()
                End If
            Case WMPLib.WMPPlayState.wmppsMediaEnded 'Music ended
                ' Finishing the last entry stops advancing unless Shuffle or Repeat is on. bAllowPlay
                ' is Static and nothing sets it back to True, so from then on no later wmppsReady
                ' state starts playback by itself for the rest of the run.
                If LBMain.SelectedIndex = LBMain.Items.Count - 1 And CMSShuffle.Checked = False And CMSRepeat.Checked = False Then
                    bAllowPlay = False
                Else
                    If CMSShuffle.Checked = True Then
                        Call Randomize()
                        Dim VBRandomStart As Integer = Int(Rnd(0) * AllSongTotal)
                        LBMain.SelectedIndex = VBRandomStart
                        Player.URL = Playlist(VBRandomStart + 1, 0)
                        CMSRepeat.Checked = False  'Disables the repeat function if the shuffle function is to be turned on.
                    Else
                        If CMSRepeat.Checked = False Then
                            Dim Pos As Integer
                            Pos = LBMain.SelectedIndex
                            Player.URL = Playlist(Pos + 2, 0)
                            LBMain.SelectedIndex = LBMain.SelectedIndex + 1
                        Else
                            Player.URL = Playlist(LBMain.SelectedIndex + 1, 0)
                            CMSShuffle.Checked = False
                        End If
                    End If
                End If

                ToolTip1.SetToolTip(bBack, Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
                ToolTip1.SetToolTip(bStop, Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
                ToolTip1.SetToolTip(bFF, Playlist(LBMain.SelectedIndex + 1, 1))
                ToolTip1.SetToolTip(bNext, Playlist(LBMain.SelectedIndex + 1, 1))
                ToolTip1.SetToolTip(bPlay, Playlist(LBMain.SelectedIndex + 1, 1))
                ToolTip1.SetToolTip(bPause, Playlist(LBMain.SelectedIndex + 1, 1))
                ToolTip1.SetToolTip(LBMain, Playlist(LBMain.SelectedIndex + 1, 1))
            Case WMPLib.WMPPlayState.wmppsTransitioning 'Track is transitioning to next track. Does nothing.
        End Select
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        LBMain.SelectedIndex = LBMain.SelectedIndex + 1
        ' The selection moves first, then row index + 1 of the new selection is played, which is
        ' the next track. Button1 also sits outside the 201-pixel client width.
        Player.URL = Playlist(LBMain.SelectedIndex + 1, 0)
        Player.Ctlcontrols.play()
    End Sub

    Private Sub CMSRepeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSRepeat.Click
        On Error Resume Next
        ' CheckOnClick has already flipped Checked by the time Click fires, so this sees the new
        ' state. Turning Repeat on clears Shuffle.
        If CMSRepeat.Checked = True Then 'Enables and disables the shuffle and repeat modes.
            CMSShuffle.Checked = False
        ElseIf CMSShuffle.Checked = True Then
            CMSRepeat.Checked = False
        End If
    End Sub

    Private Sub CMSShuffle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSShuffle.Click
        On Error Resume Next
        ' Checked already holds the new state here too. Turning Shuffle on clears Repeat.
        If CMSShuffle.Checked = True Then  'Enables and disables the shuffle and repeat modes.
            CMSRepeat.Checked = False
        ElseIf CMSRepeat.Checked = True Then
            CMSShuffle.Checked = False
        End If
    End Sub

    Private Sub CMSChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMSChange.Click
        On Error Resume Next
        'Kills the path text file called apppath.txt to restart the application setup with the folder navigation.
        Kill(SettingsFile("apppath.txt"))
        MsgBox("Mp3 Slave will now close. Restart Mp3 Slave to be prompted to change your playlist.", MsgBoxStyle.Information, "Mp3 Slave Playlist Change.")
        End
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        Dim path As String = SettingsFile("Mp3Slave.ini")

        'Writes the current location of top and left into the file when the app is closed.
        ' Top is written before Left, which is the order CheckForINI reads them back in.
        ' OpenOrCreate keeps an existing file, and only its first two lines are read later.
        Using sw As New StreamWriter(IO.File.Open(path, FileMode.OpenOrCreate))
            ' Add some text to the file.
            sw.WriteLine(Me.Top)
            sw.WriteLine(Me.Left)
        End Using
    End Sub

    Private Sub TalkNewsRadioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TalkNewsRadioToolStripMenuItem.Click
        On Error Resume Next
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False
        Player.Ctlcontrols.stop()
        ' Radio plays through WebBrowser1, which sits outside the 201-pixel client width, so the
        ' page is never seen. Player is stopped first so only the page plays.
        WebBrowser1.Navigate("http://player.streamtheworld.com/_players/citadel/?sid=826&nid=2920")

        ' The MP3 selection is kept, so the tooltips name the track Play would start next.
        ToolTip1.SetToolTip(bBack, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))

    End Sub

    Private Sub RockAndRollToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RockAndRollToolStripMenuItem.Click
        On Error Resume Next
        TalkNewsRadioToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False
        Player.Ctlcontrols.stop()
        WebBrowser1.Navigate("http://1035thearrow.com/?sid=133261&nid=71")

        ToolTip1.SetToolTip(bBack, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
    End Sub

    Private Sub ClassicalMusicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassicalMusicToolStripMenuItem.Click
        On Error Resume Next
        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        BBCNewsToolStripMenuItem.Checked = False
        Player.Ctlcontrols.stop()
        WebBrowser1.Navigate("http://www.wgbh.org/audioPlayers/classicalNewEngland.cfm")

        ToolTip1.SetToolTip(bBack, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
    End Sub
    Private Sub BBCNewsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BBCNewsToolStripMenuItem.Click
        On Error Resume Next
        TalkNewsRadioToolStripMenuItem.Checked = False
        RockAndRollToolStripMenuItem.Checked = False
        ClassicalMusicToolStripMenuItem.Checked = False
        Player.Ctlcontrols.stop()
        WebBrowser1.Navigate("http://www.bbc.co.uk/radio/player/bbc_radio_scotland")

        ToolTip1.SetToolTip(bBack, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'Applies and switches the song names to tooltips based on the 
        ToolTip1.SetToolTip(bStop, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1)) 'buttons and list box selection
        ToolTip1.SetToolTip(bFF, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bNext, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPlay, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(bPause, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
        ToolTip1.SetToolTip(LBMain, "Next song in queue: " & Playlist(LBMain.SelectedIndex + 1, 1))
    End Sub

    Private Sub AOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AOT.Click
        ' AOT has no CheckOnClick, so its check mark is flipped here and TopMost follows it. The
        ' designer starts both on.
        AOT.Checked = Not AOT.Checked
        If AOT.Checked = True Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If

    End Sub
End Class
