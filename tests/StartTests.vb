''' <summary>
''' Checks what opening the form reads back: the list from wallpaper.txt, and the interval in
''' seconds under the options key, shown in the largest unit that divides it evenly. It also checks
''' the order option and the desktop style, and that closing writes the list out again.
''' </summary>
Public Class StartTests
    Inherits FormHost

    <Fact>
    Public Sub LoadReadsListAndOptions()
        Registry.SetValue(RegToy, "wallpaperinterval", 7200)
        Registry.SetValue(RegToy, "wallpaperorder", 1)
        Registry.SetValue(Desktop, "WallpaperStyle", "10")
        Using f = Open("/x/a.png", "/x/b.png")
            Assert.Equal({"/x/a.png", "/x/b.png"}, Paths(f))
            ' 7200 seconds is exactly 2 hours, so unit index 2 with the value 2.
            Assert.Equal(2, f.CbBunit.SelectedIndex)
            Assert.Equal(2D, f.NUDinterval.Value)
            Assert.Equal(1, f.CbBorder.SelectedIndex)
            Assert.NotNull(f.Icon)
            ' Fill is not among the styles shown, so none is selected and saving keeps it.
            Assert.Equal(-1, f.CbBstyle.SelectedIndex)
            f.Butsave.PerformClick()
            Assert.Equal("10", Registry.GetValue(Desktop, "WallpaperStyle", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub IntervalShowsInLargestWholeUnit()
        Registry.SetValue(RegToy, "wallpaperinterval", 90)
        Using f = Open()
            ' 90 seconds is not a whole number of minutes, so it stays at index 0 with 90.
            Assert.Equal(0, f.CbBunit.SelectedIndex)
            Assert.Equal(90D, f.NUDinterval.Value)
        End Using
        Registry.SetValue(RegToy, "wallpaperinterval", 300)
        Using f = Open()
            ' 300 seconds is 5 whole minutes, so index 1 with 5.
            Assert.Equal(1, f.CbBunit.SelectedIndex)
            Assert.Equal(5D, f.NUDinterval.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingWritesTheList()
        Dim f = Open("/x/a.png")
        f.LV.Items.Add("/x/b.png")
        f.Close()
        ' Both the loaded path and the added one come back, in list order.
        Assert.Equal({"/x/a.png", "/x/b.png"}, File.ReadAllLines(Path.Combine(Dir, "wallpaper.txt")))
    End Sub
End Class
