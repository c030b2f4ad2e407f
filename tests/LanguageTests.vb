''' <summary>
''' Sets Language to English under the options key before opening, then checks that buttons, the
''' list column, the group box, the tray items, the unit box and the order box all show English
''' texts. The pause item's two toggled labels are checked as well. The interval of 120 seconds
''' loads in minutes, which is why the unit box's selected item reads Minutes.
''' </summary>
Public Class LanguageTests
    Inherits FormHost

    <Fact>
    Public Sub EnglishTextsComeFromTheLanguageFile()
        Registry.SetValue(RegToy, "Language", "English")
        Registry.SetValue(RegToy, "wallpaperinterval", 120)
        Using f = Open("/x/a.png")
            Assert.Equal({"Check", "Start", "Path", "Add", "Options"}, {f.Butcheck.Text, f.Butstart.Text, f.LV.Columns(0).Text, f.Butadd.Text, f.GB.Text})
            Assert.Equal("Quit", f.NghỉToolStripMenuItem.Text)
            Assert.Equal("Minutes", f.CbBunit.SelectedItem)
            Assert.Equal({"In order", "Random"}, f.CbBorder.Items.Cast(Of String))
            ' The filter is only checked after Add has opened its file dialog, which ThroughDialog
            ' closes unanswered.
            ThroughDialog(AddressOf f.Butadd.PerformClick)
            Assert.StartsWith("Image files (", f.OFD.Filter)
            f.Butstart.PerformClick()
            f.TạmDừngToolStripMenuItem.PerformClick()
            Assert.Equal("Resume", f.TạmDừngToolStripMenuItem.Text)
            Assert.False(f.Tm.Enabled)
            f.TạmDừngToolStripMenuItem.PerformClick()
            Assert.Equal("Pause", f.TạmDừngToolStripMenuItem.Text)
            Assert.True(f.Tm.Enabled)
        End Using
    End Sub
End Class
