' Tests of the bar, through Form1 as the program joins it. Each test works in a folder of its own
' holding its songs and, as the user's settings folder, apppath.txt and Mp3Slave.ini.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The form under test. Start creates it, and Dispose closes it after each test, because xUnit
    ''' builds a new instance of this class for every test.
    ''' </summary>
    Private bar As Form1
    ''' <summary>
    ''' The stub player takes file length / 16000 as seconds. So 160000 bytes gives 10 s, and a
    ''' 1600-byte file gives 0.1 s, which ends on the first tick of its 100 ms clock.
    ''' </summary>
    Private Const Song As Integer = 160000 ' ten seconds at 128 kbit/s

    ' Writes the songs (paths under music/, without ".mp3") and apppath.txt naming music/.
    Private Function NewFolder(ByVal bytes As Integer, ParamArray songs() As String) As String
        ' A random folder under the temp directory, so no test sees another test's songs or
        ' settings.
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        For Each name In songs
            ' Names may hold "/", so the song's own folder is created first. For
            ' "sub/deeper/Delta" that is music/sub/deeper; for "Alpha" it is music itself.
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(dir, "music", name)))
            ' A VB array of upper bound bytes - 1 holds exactly bytes zero bytes. The stub decodes
            ' nothing, so only the length matters.
            File.WriteAllBytes(Path.Combine(dir, "music", name & ".mp3"), New Byte(bytes - 1) {})
        Next
        ' Under Mono, XDG_CONFIG_HOME sets the user's settings folder, so apppath.txt and
        ' Mp3Slave.ini are read and written in this test's folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir)
        ' The saved folder ends with a separator and a line break, the same form the first-start
        ' test expects the program to write.
        File.WriteAllText(Path.Combine(dir, "apppath.txt"), Path.Combine(dir, "music") & Path.DirectorySeparatorChar & vbCrLf)
        ' Relative paths below ("apppath.txt", "C:", "music", "Mp3Slave.ini") and RunProgram's
        ' working folder all resolve here.
        Directory.SetCurrentDirectory(dir)
        Return dir
    End Function

    Private Sub Start()
        bar = New Form1()
        bar.Show()
        ' Lets the form's load, its first song and its timers run before any assertion.
        Pump(300)
    End Sub

    ''' <summary>
    ''' Timer ticks, paints and the stub player's clock only advance while messages are pumped, so
    ''' waiting here, not a plain Sleep, is what moves playback forward.
    ''' </summary>
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While clock.ElapsedMilliseconds < ms
    End Sub

    ' Raises a control's protected On... method, as a click or a press on it would.
    Private Shared Sub Raise(ByVal control As Control, ByVal method As String, Optional ByVal e As EventArgs = Nothing)
        ' Finds the protected handler by name and invokes it with e, or EventArgs.Empty when none
        ' is given.
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {If(e, EventArgs.Empty)})
    End Sub

    Private Shared Function Press(ByVal button As MouseButtons) As MouseEventArgs
        ' One press of the given button at (3, 3) inside the control, with no wheel movement.
        Return New MouseEventArgs(button, 1, 3, 3, 0)
    End Function

    Private Function SongPath(ByVal index As Integer) As String
        ' Searches every subfolder for the file whose name without ".mp3" equals the list entry.
        ' Array.Find gives Nothing when none matches, which then fails the URL check.
        Return Array.Find(Directory.GetFiles(Path.Combine(Directory.GetCurrentDirectory(), "music"), "*.mp3", SearchOption.AllDirectories),
                          Function(f) Path.GetFileNameWithoutExtension(f) = bar.LBMain.Items(index).ToString())
    End Function

    Private Sub AssertPlaying(ByVal index As Integer)
        Assert.Equal(index, bar.LBMain.SelectedIndex)
        Assert.Equal(SongPath(index), bar.Player.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, bar.Player.playState)
        ' The test expects the Play button's tooltip to name the playing song.
        Assert.Equal(bar.LBMain.Items(index).ToString(), bar.ToolTip1.GetToolTip(bar.bPlay))
    End Sub

    ' Starts the program itself in the working folder, lets xdotool answer it, and waits for its end.
    Private Shared Function RunProgram(ByVal ParamArray xdotool() As String) As Boolean
        ' Runs the built assembly under mono as its own process, so its End cannot end the test
        ' run.
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False, .WorkingDirectory = Directory.GetCurrentDirectory()})
        ' Gives the program's window time to appear before xdotool sends it input.
        Threading.Thread.Sleep(3000)
        For Each commands As String In xdotool
            Process.Start("xdotool", commands).WaitForExit(15000)
        Next
        Dim ended = program.WaitForExit(15000)
        ' A program still running after 15 s is killed, and False is returned so the caller's
        ' assertion fails.
        If Not ended Then program.Kill()
        Return ended
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing runs the form's close handling, which the position test expects to write
        ' Mp3Slave.ini.
        If bar IsNot Nothing AndAlso Not bar.IsDisposed Then bar.Close()
        Pump(50)
    End Sub

    <Fact>
    Public Sub FirstStartSavesTheChosenFolderAndLoadsIt()
        NewFolder(Song)
        ' With no apppath.txt the program treats this as a first start and asks for a folder.
        File.Delete("apppath.txt")
        ' Under Mono the dialog's preset "C:" is a folder of that name in the working folder.
        Directory.CreateDirectory("C:")
        ' New Byte(Song) has Song + 1 elements, i.e. 160001 bytes.
        File.WriteAllBytes(Path.Combine("C:", "First.mp3"), New Byte(Song) {})
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    ' The folder dialog is modal, so these ticks run inside its
                                    ' message loop. The test clicks OK on every open form except
                                    ' the bar. ToList copies the forms first, because clicking OK
                                    ' closes them during the loop.
                                    For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot bar).ToList()
                                        box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "OK")?.PerformClick()
                                    Next
                                End Sub
        answer.Start()
        Start()
        answer.Stop()
        ' The test expects the chosen folder to be saved with a trailing separator, followed by a
        ' line ending.
        Assert.Equal("C:" & Path.DirectorySeparatorChar & Environment.NewLine, File.ReadAllText("apppath.txt"))
        Assert.Equal({"First"}, bar.LBMain.Items.Cast(Of String)())
    End Sub

    ' Cancel ends the program and saves nothing.
    <Fact>
    Public Sub FirstStartCancelEndsTheProgram()
        NewFolder(Song)
        File.Delete("apppath.txt")
        ' Escape cancels the dialog. True means the program exited within 15 s.
        Assert.True(RunProgram("search --sync --name ""Browse For Folder"" windowfocus --sync key Escape"))
        Assert.False(File.Exists("apppath.txt"))
    End Sub

    ' A folder's files come before its subfolders.
    <Fact>
    Public Sub LaterStartListsTheSongsAndPlaysOne()
        ' Songs are created in mixed order. The two top-level files may come in either order,
        ' hence OrderBy, but Gamma from sub must precede Delta from sub/deeper.
        NewFolder(Song, "sub/Gamma", "Alpha", "Beta", "sub/deeper/Delta")
        Start()
        Assert.True(bar.Opacity < 1)
        Dim names = bar.LBMain.Items.Cast(Of String)().ToList()
        Assert.Equal({"Alpha", "Beta"}, names.Take(2).OrderBy(Function(n) n))
        Assert.Equal({"Gamma", "Delta"}, names.Skip(2))
        ' The program chooses the first song itself, so the check uses whatever index it selected.
        AssertPlaying(bar.LBMain.SelectedIndex)
        Dim colour = bar.BackColor
        ' After 1.3 s more the test expects the fade-in to be complete and the back colour to have
        ' changed to blue or black.
        Pump(1300)
        Assert.Equal(1.0, bar.Opacity)
        Assert.NotEqual(colour, bar.BackColor)
        Assert.Contains(bar.BackColor, {Color.Blue, Color.Black})
    End Sub

    ' The file holds Top, then Left.
    <Fact>
    Public Sub PositionIsReadAtStartAndWrittenAtClose()
        NewFolder(Song, "Alpha")
        Start()
        ' A fresh folder has no Mp3Slave.ini, and the test expects the default position (500,
        ' 500).
        Assert.Equal(New Point(500, 500), bar.Location)
        bar.Close()
        File.WriteAllText("Mp3Slave.ini", "120" & vbCrLf & "340" & vbCrLf)
        Start()
        Assert.Equal(120, bar.Top)
        Assert.Equal(340, bar.Left)
        bar.Location = New Point(60, 70)
        bar.Close()
        ' Location (60, 70) means Left 60 and Top 70, so Top is written first as "70".
        Assert.Equal({"70", "60"}, File.ReadAllLines("Mp3Slave.ini").Take(2))
    End Sub

    <Fact>
    Public Sub PlayPlaysTheSelectedSong()
        NewFolder(Song, "Alpha", "Beta", "Gamma")
        Start()
        ' Stopping first means the assertions show the effect of Play alone.
        Raise(bar.bStop, "OnClick")
        bar.LBMain.SelectedIndex = 1
        Raise(bar.bPlay, "OnClick")
        AssertPlaying(1)
        Assert.True(bar.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub StopStopsAndTurnsMaroon()
        NewFolder(Song, "Alpha")
        Start()
        bar.TalkNewsRadioToolStripMenuItem.PerformClick()
        Raise(bar.bStop, "OnClick")
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, bar.Player.playState)
        Assert.Equal(Color.Maroon, bar.BackColor)
        Assert.False(bar.Timer1.Enabled)
        Assert.False(bar.TalkNewsRadioToolStripMenuItem.Checked)
    End Sub

    <Fact>
    Public Sub PauseTogglesBetweenPausedAndPlaying()
        NewFolder(Song, "Alpha")
        Start()
        Raise(bar.bPause, "OnClick")
        Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, bar.Player.playState)
        Assert.Equal(Color.Maroon, bar.BackColor)
        Raise(bar.bPause, "OnClick")
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, bar.Player.playState)
        Assert.True(bar.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub NextPlaysTheNextSongOrRepeatsOrShuffles()
        NewFolder(Song, "Alpha", "Beta", "Gamma")
        Start()
        bar.LBMain.SelectedIndex = 0
        ' Next from index 0 goes to 1. With Repeat on, Next replays 1. With Shuffle on, any index
        ' is allowed, so only the chosen song is checked.
        Raise(bar.bNext, "OnClick")
        AssertPlaying(1)
        bar.CMSRepeat.PerformClick()
        Raise(bar.bNext, "OnClick")
        AssertPlaying(1)
        bar.CMSShuffle.PerformClick()
        Raise(bar.bNext, "OnClick")
        AssertPlaying(bar.LBMain.SelectedIndex)
    End Sub

    ' Back on the first song plays it again.
    <Fact>
    Public Sub BackPlaysThePreviousSong()
        NewFolder(Song, "Alpha", "Beta", "Gamma")
        Start()
        bar.LBMain.SelectedIndex = 2
        Raise(bar.bBack, "OnClick")
        AssertPlaying(1)
        bar.LBMain.SelectedIndex = 0
        Raise(bar.bBack, "OnClick")
        AssertPlaying(0)
        bar.CMSRepeat.PerformClick()
        Raise(bar.bBack, "OnClick")
        AssertPlaying(0)
    End Sub

    <Fact>
    Public Sub FastForwardScansForward()
        NewFolder(Song, "Alpha")
        Start()
        Raise(bar.bFF, "OnClick")
        Assert.Equal(WMPLib.WMPPlayState.wmppsScanForward, bar.Player.playState)
        Assert.True(bar.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub PressingAButtonSwapsItsImageAndTheRightButtonOpensTheMenu()
        NewFolder(Song, "Alpha")
        Start()
        ' Pixel (2, 2) samples the button's image. While pressed, the test expects ImageList1's
        ' image 13 to be shown.
        Dim normal = CType(bar.bNext.Image, Bitmap).GetPixel(2, 2)
        Raise(bar.bNext, "OnMouseDown", Press(MouseButtons.Left))
        Assert.Equal(CType(bar.ImageList1.Images(13), Bitmap).GetPixel(2, 2), CType(bar.bNext.Image, Bitmap).GetPixel(2, 2))
        Assert.NotEqual(normal, CType(bar.bNext.Image, Bitmap).GetPixel(2, 2))
        Raise(bar.bNext, "OnMouseUp", Press(MouseButtons.Left))
        Assert.Equal(normal, CType(bar.bNext.Image, Bitmap).GetPixel(2, 2))
        Assert.False(bar.CMS.Visible)
        ' A right press on a button, on the list or on the form itself should each open the
        ' context menu.
        For Each target As Control In {bar.bPlay, bar.LBMain, bar}
            Raise(target, "OnMouseDown", Press(MouseButtons.Right))
            Assert.True(bar.CMS.Visible)
            bar.CMS.Close()
        Next
    End Sub

    ' The bar stays on the screen.
    <Fact>
    Public Sub DraggingMovesTheBarAndKeepsItOnTheScreen()
        NewFolder(Song, "Alpha")
        Start()
        Cursor.Position = New Point(bar.Left + 3, bar.Top + 5)
        Raise(bar, "OnMouseDown", Press(MouseButtons.Left))
        ' The cursor started 3 px right of and 5 px below the bar's corner. Moving it to (300,
        ' 200) keeps that offset, so the bar moves to (297, 195).
        Cursor.Position = New Point(300, 200)
        Raise(bar, "OnMouseMove", Press(MouseButtons.Left))
        Assert.Equal(New Point(297, 195), bar.Location)
        Dim bounds = Screen.PrimaryScreen.Bounds
        Cursor.Position = New Point(bounds.Width - 1, bounds.Height - 1)
        Raise(bar, "OnMouseMove", Press(MouseButtons.Left))
        ' At the bottom-right corner the whole bar, 16 px high with the list hidden, must stay on
        ' the screen.
        Assert.Equal(New Point(bounds.Width - bar.Width, bounds.Height - 16), bar.Location)
        Cursor.Position = New Point(0, 0)
        Raise(bar, "OnMouseMove", Press(MouseButtons.Left))
        Assert.Equal(0, bar.Left)
    End Sub

    <Fact>
    Public Sub ShowPlaylistOpensTheListAboveTheBar()
        NewFolder(Song, "Alpha")
        Start()
        ' Taken in screen coordinates. Opening the list raises the height from 16 to 194, so the
        ' form must grow 178 px upward to keep the button where it was.
        Dim barTop = bar.PointToScreen(bar.bPlay.Location).Y
        bar.CMSShowPlaylist.PerformClick()
        Assert.True(bar.LBMain.Visible)
        Assert.Equal(194, bar.Height)
        Assert.Equal(barTop, bar.PointToScreen(bar.bPlay.Location).Y)
        bar.CMSShowPlaylist.PerformClick()
        Assert.False(bar.LBMain.Visible)
        Assert.Equal(16, bar.Height)
        Assert.Equal(barTop, bar.PointToScreen(bar.bPlay.Location).Y)
    End Sub

    <Fact>
    Public Sub DoubleClickingASongPlaysIt()
        NewFolder(Song, "Alpha", "Beta", "Gamma")
        Start()
        bar.LBMain.SelectedIndex = 2
        Raise(bar.LBMain, "OnDoubleClick")
        AssertPlaying(2)
    End Sub

    <Fact>
    Public Sub AnEndedSongIsFollowedByTheNext()
        NewFolder(Song, "Alpha", "sub/Beta")
        ' New Byte(1600) is 1601 bytes, or 0.1000625 s. After one tick the position is 0.1, still
        ' short, so Alpha ends on the second tick and Beta in sub should follow well within 800
        ' ms.
        File.WriteAllBytes(Path.Combine("music", "Alpha.mp3"), New Byte(1600) {})
        Start()
        bar.LBMain.SelectedIndex = 0
        Raise(bar.bPlay, "OnClick")
        Pump(800)
        AssertPlaying(1)
    End Sub

    ' The last song's end stops the advance, but not with Repeat or Shuffle.
    <Fact>
    Public Sub TheLastSongsEndStopsTheAdvance()
        ' Exactly 1600 bytes, 0.1 s each. Index 1 is the last song, so its end should leave the
        ' player in wmppsMediaEnded.
        NewFolder(1600, "Alpha", "sub/Beta")
        Start()
        bar.LBMain.SelectedIndex = 1
        Raise(bar.bPlay, "OnClick")
        Pump(800)
        Assert.Equal(1, bar.LBMain.SelectedIndex)
        Assert.Equal(SongPath(1), bar.Player.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsMediaEnded, bar.Player.playState)
        bar.CMSRepeat.PerformClick()
        ' With Repeat on, each 0.1 s end restarts the song. Once Shuffle is chosen, the next end
        ' picks any song.
        Raise(bar.bPlay, "OnClick")
        Pump(800)
        AssertPlaying(1)
        bar.CMSShuffle.PerformClick()
        Pump(800)
        AssertPlaying(bar.LBMain.SelectedIndex)
    End Sub

    <Fact>
    Public Sub RepeatAndShuffleExcludeEachOther()
        NewFolder(Song, "Alpha")
        Start()
        bar.CMSRepeat.PerformClick()
        bar.CMSShuffle.PerformClick()
        ' Choosing one mode should clear the other, in either order.
        Assert.True(bar.CMSShuffle.Checked)
        Assert.False(bar.CMSRepeat.Checked)
        bar.CMSRepeat.PerformClick()
        Assert.True(bar.CMSRepeat.Checked)
        Assert.False(bar.CMSShuffle.Checked)
    End Sub

    ' The program is run itself, since it ends with End.
    <Fact>
    Public Sub ChangePlaylistDirectoryDeletesTheSavedFolderAndEnds()
        NewFolder(Song, "Alpha")
        ' The bar sits at (500, 500), so the right click at (503, 508) lands on it and opens the
        ' menu. The left click picks the entry at (600, 565), and Return answers the confirmation
        ' box.
        Assert.True(RunProgram("mousemove 503 508 click 3 sleep 1 mousemove 600 565 click 1",
                               "search --sync --name ""Mp3 Slave Playlist Change."" windowfocus --sync key Return"))
        Assert.False(File.Exists("apppath.txt"))
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgramAndSavesThePosition()
        NewFolder(Song, "Alpha")
        Start()
        bar.CMSExit.PerformClick()
        Pump(100)
        Assert.True(bar.IsDisposed)
        ' After Exit the file should hold exactly two lines, the default Top and Left.
        Assert.Equal({"500", "500"}, File.ReadAllLines("Mp3Slave.ini"))
    End Sub

    <Fact>
    Public Sub AlwaysOnTopToggles()
        NewFolder(Song, "Alpha")
        Start()
        ' The bar is expected to start on top, so the first click turns it off.
        bar.AOT.PerformClick()
        Assert.False(bar.TopMost)
        Assert.False(bar.AOT.Checked)
        bar.AOT.PerformClick()
        Assert.True(bar.TopMost)
        Assert.True(bar.AOT.Checked)
    End Sub

    <Fact>
    Public Sub ARadioStationStopsThePlayerAndNamesTheNextSong()
        NewFolder(Song, "Alpha", "Beta")
        Start()
        bar.TalkNewsRadioToolStripMenuItem.PerformClick()
        ' Picking a second station should uncheck the first, stop the player, and make the Next
        ' tooltip name the selected song.
        bar.BBCNewsToolStripMenuItem.PerformClick()
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, bar.Player.playState)
        Assert.False(bar.TalkNewsRadioToolStripMenuItem.Checked)
        Assert.True(bar.BBCNewsToolStripMenuItem.Checked)
        Assert.Equal("Next song in queue: " & bar.LBMain.SelectedItem.ToString(), bar.ToolTip1.GetToolTip(bar.bNext))
    End Sub

    <Fact>
    Public Sub Button1PlaysTheNextSong()
        NewFolder(Song, "Alpha", "Beta", "Gamma")
        Start()
        bar.LBMain.SelectedIndex = 0
        ' Button1 is expected to advance from index 0 to 1 and play that song.
        bar.Button1.PerformClick()
        Assert.Equal(1, bar.LBMain.SelectedIndex)
        Assert.Equal(SongPath(1), bar.Player.URL)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, bar.Player.playState)
    End Sub
End Class
