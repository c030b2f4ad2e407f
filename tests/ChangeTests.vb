Imports System.Drawing

Public Class ChangeTests
    Inherits FormHost

    ' The colour of the copy that the form hands to the desktop, at the very path the form writes
    ' (System.Drawing takes its backslash literally under Mono); Nothing while there is none.
    Private Function Shown() As Integer?
        Try
            Using b As New Bitmap(Dir & "\Wallpaper.bmp")
                Return b.GetPixel(0, 0).ToArgb()
            End Using
        Catch ex As ArgumentException
            ' Nothing in an Integer? means no value rather than zero, so a missing or unreadable
            ' copy never matches a colour.
            Return Nothing
        End Try
    End Function

    <Fact>
    Public Sub TimerTickCopiesCurrentPicture()
        Dim f = Open(Picture("green", Color.Green))
        ' Unit index 0 holds seconds (see IntervalShowsInLargestWholeUnit), so the timer fires
        ' after about one second, well inside WaitFor's five-second limit.
        f.NUDinterval.Value = 1
        f.CbBunit.SelectedIndex = 0
        f.Butstart.PerformClick()
        ' While there is no copy, Shown() = colour yields Nothing, which counts as False, so
        ' waiting goes on.
        WaitFor(Function() Shown() = Color.Green.ToArgb())
        Assert.Equal(Color.Green.ToArgb(), Shown())
        f.Close()
    End Sub

    <Fact>
    Public Sub SaveWritesOptionsAndRunValue()
        Using f = Open()
            f.CbBstyle.SelectedIndex = 1
            f.CbBorder.SelectedIndex = 1
            f.CbBunit.SelectedIndex = 1
            f.NUDinterval.Value = 3
            f.CBautorun.Checked = True
            f.Butsave.PerformClick()
            ' Style index 1 saves WallpaperStyle "0" and TileWallpaper "1" as strings, while the
            ' options key holds integers.
            Assert.Equal({"0", "1"}, {Registry.GetValue(Desktop, "WallpaperStyle", Nothing), Registry.GetValue(Desktop, "TileWallpaper", Nothing)})
            Assert.Equal(1, Registry.GetValue(RegToy, "wallpaperorder", Nothing))
            ' 3 in unit index 1 (minutes) is stored as 3 × 60 = 180 seconds.
            Assert.Equal(180, Registry.GetValue(RegToy, "wallpaperinterval", Nothing))
            ' The timer takes milliseconds: 180 × 1000 = 180000.
            Assert.Equal(180000, f.Tm.Interval)
        End Using
        ' The registry is reset only in the constructor, so this second form loads what the first
        ' one saved.
        Using f = Open()
            Assert.True(f.CBautorun.Checked)
            Assert.Equal(1, f.CbBstyle.SelectedIndex)
            f.CBautorun.Checked = False
            f.Butsave.PerformClick()
        End Using
        ' Unchecking autorun and saving removes the value from the Run key that FormHost created
        ' empty.
        Assert.Null(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "RegToy-Wallpaper", Nothing))
    End Sub

    <Fact>
    Public Sub StartNeedsAListThenStartsTheTimer()
        Using f = Open()
            ' With an empty list, Start shows a modal dialog, which ThroughDialog closes, and the
            ' timer stays off.
            Assert.True(ThroughDialog(AddressOf f.Butstart.PerformClick))
            Assert.False(f.Tm.Enabled)
            ' The path need not exist: Start only needs the list to be non-empty.
            f.LV.Items.Add("/x/a.png")
            f.Butstart.PerformClick()
            Assert.True(f.Tm.Enabled)
            ' Starting points the desktop's Wallpaper value at the copy in Dir.
            Assert.Equal(Dir & "\Wallpaper.bmp", Registry.GetValue(Desktop, "Wallpaper", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub InOrderSkipsMissingFilesAndWrapsRound()
        Using f = Open(Picture("order-red", Color.Red), "/x/missing.png", Picture("order-blue", Color.Blue))
            Dim seen As New List(Of Integer?)
            For i = 1 To 4
                f.ĐổiẢnhNềnToolStripMenuItem.PerformClick()
                seen.Add(Shown())
            Next
            ' Click 1 shows red. Click 2 reaches the missing path and leaves the red copy in
            ' place. Click 3 shows blue. Click 4 wraps round to index 0, red again.
            Assert.Equal(New Integer?() {Color.Red.ToArgb(), Color.Red.ToArgb(), Color.Blue.ToArgb(), Color.Red.ToArgb()}, seen)
            ' The next index is now beyond the shortened list, which starts over.
            f.LV.Items(0).Selected = True
            f.LV.Items(1).Selected = True
            f.Butdel.PerformClick()
            f.ĐổiẢnhNềnToolStripMenuItem.PerformClick()
            ' After the four clicks the next index is 1, but only blue remains, so the change goes
            ' back to index 0.
            Assert.Equal(Color.Blue.ToArgb(), Shown())
        End Using
    End Sub

    <Fact>
    Public Sub AtRandomShowsEachPictureOnceARound()
        ' Order 1 is Random; it is set before Open so that loading picks it up.
        Registry.SetValue(RegToy, "wallpaperorder", 1)
        Dim colours = {Color.Red, Color.Lime, Color.Blue}.Select(Function(c) c.ToArgb()).ToArray()
        ' The hex of each colour keeps the three file names apart.
        Using f = Open(colours.Select(Function(c) Picture("random-" & Hex(c), Color.FromArgb(c))).ToArray())
            f.Butstart.PerformClick()
            Dim lastOfRound As New HashSet(Of Integer)
            For round = 1 To 20
                Dim shownThisRound As New List(Of Integer)
                For i = 1 To 3
                    f.ĐổiẢnhNềnToolStripMenuItem.PerformClick()
                    shownThisRound.Add(Shown().Value)
                Next
                ' Sorting both sides checks that each round of three clicks shows each colour
                ' exactly once, in any order.
                Assert.Equal(colours.OrderBy(Function(c) c), shownThisRound.OrderBy(Function(c) c))
                lastOfRound.Add(shownThisRound(2))
            Next
            ' Over 20 rounds, more than one colour must close a round, so the round order is not
            ' fixed; the string is the failure message.
            Assert.True(lastOfRound.Count > 1, "the last picture of the list ends every round")
            ' Deleting while running leaves indexes beyond the list; then an empty list changes nothing.
            f.LV.Items(1).Selected = True
            f.LV.Items(2).Selected = True
            ' Only red remains at index 0.
            f.Butdel.PerformClick()
            For i = 1 To 2
                f.ĐổiẢnhNềnToolStripMenuItem.PerformClick()
                ' Every click shows red, even though the round's indexes may point past the
                ' one-item list.
                Assert.Equal(colours(0), Shown())
            Next
            f.LV.Items(0).Selected = True
            f.Butdel.PerformClick()
            f.ĐổiẢnhNềnToolStripMenuItem.PerformClick()
            ' A click on the now empty list changes nothing and leaves the timer running.
            Assert.True(f.Tm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StopStopsTheTimer()
        Using f = Open("/x/a.png")
            f.Butstart.PerformClick()
            f.Butstop.PerformClick()
            Assert.False(f.Tm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeNowNeedsAListThenChangesAtOnce()
        Using f = Open()
            Assert.True(ThroughDialog(AddressOf f.ĐổiẢnhNềnToolStripMenuItem.PerformClick))
            f.LV.Items.Add(Picture("now", Color.Navy))
            f.Butstart.PerformClick()
            f.ĐổiẢnhNềnToolStripMenuItem.PerformClick()
            Assert.Equal(Color.Navy.ToArgb(), Shown())
            Assert.True(f.Tm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PauseAndResumeFromTheTray()
        Using f = Open("/x/a.png")
            f.Butstart.PerformClick()
            f.TạmDừngToolStripMenuItem.PerformClick()
            Assert.False(f.Tm.Enabled)
            Assert.Equal("Trở lại", f.TạmDừngToolStripMenuItem.Text)
            f.TạmDừngToolStripMenuItem.PerformClick()
            Assert.True(f.Tm.Enabled)
            Assert.Equal("Tạm dừng", f.TạmDừngToolStripMenuItem.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PauseAndRunTheScreenSaver()
        Dim marker = Path.Combine(Path.GetTempPath(), "wallpaper-test-screensaver-ran")
        Dim saver = Path.Combine(Path.GetTempPath(), "wallpaper-test-screensaver")
        File.Delete(marker)
        ' The script writes its arguments to the marker file, so the test can see that it ran and
        ' what it received; chmod makes it executable.
        File.WriteAllText(saver, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & marker & "'" & vbLf)
        Process.Start("chmod", "+x " & saver).WaitForExit()
        ' With no screen saver set, it only pauses.
        Using f = Open("/x/a.png")
            f.Butstart.PerformClick()
            f.TạmDừngVàChạyScreenSaverToolStripMenuItem.PerformClick()
            Assert.False(f.Tm.Enabled)
        End Using
        ' Naming the script as SCRNSAVE.EXE under the desktop key makes the menu item launch it.
        Registry.SetValue(Desktop, "SCRNSAVE.EXE", saver)
        Using f = Open("/x/a.png")
            f.Butstart.PerformClick()
            f.TạmDừngVàChạyScreenSaverToolStripMenuItem.PerformClick()
            Assert.False(f.Tm.Enabled)
            ' The script runs as its own process, so its marker appears some time after the click.
            WaitFor(Function() File.Exists(marker))
            ' The form passes "/s" to the screen saver.
            Assert.Equal("/s", File.ReadAllText(marker).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub MinimizeHidesFromTaskbarUntilShownFromTray()
        Using f = Open()
            f.WindowState = FormWindowState.Minimized
            ' Hiding from the taskbar happens only once the resize is handled, hence the wait.
            WaitFor(Function() Not f.ShowInTaskbar)
            Assert.False(f.ShowInTaskbar)
            ' The tray item both puts the form back in the taskbar and restores its normal state.
            f.HiệnWallPaperToolStripMenuItem.PerformClick()
            Assert.True(f.ShowInTaskbar)
            Assert.Equal(FormWindowState.Normal, f.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub QuitSavesTheListAndEnds()
        Dim f = Open()
        f.LV.Items.Add("/x/a.png")
        ' Quitting writes the list to wallpaper.txt in Dir and disposes the form, so no Using is
        ' needed.
        f.NghỉToolStripMenuItem.PerformClick()
        Assert.Equal({"/x/a.png"}, File.ReadAllLines(Path.Combine(Dir, "wallpaper.txt")))
        Assert.True(f.IsDisposed)
    End Sub
End Class
