Imports System.Drawing

Public Class ListTests
    Inherits FormHost

    <Fact>
    Public Sub AddTakesSeveralPathsFromTheDialog()
        Dim a = Picture("add-a", Color.Red), b = Picture("add-b", Color.Blue)
        Dim filter As String = Nothing
        Using f = Open()
            ' The answer reads the filter from the dialog's first combo box and types two quoted
            ' paths into the second. It then clicks Open, so one pick adds both files.
            Assert.True(ThroughDialog(AddressOf f.Butadd.PerformClick,
                Sub(d)
                    Dim boxes = d.Controls.OfType(Of ComboBox)().ToArray()
                    filter = boxes(0).Text
                    boxes(1).Text = """" & a & """ """ & b & """"
                    d.Controls.OfType(Of Button)().First(Function(x) x.Text = "Open").PerformClick()
                End Sub))
            ' Without a language set, the filter starts with the Vietnamese label.
            Assert.StartsWith("Tập tin ảnh", filter)
            Assert.Equal({a, b}, Paths(f))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedPaths()
        Using f = Open("/x/a", "/x/b", "/x/c")
            f.LV.Items(0).Selected = True
            f.LV.Items(2).Selected = True
            f.Butdel.PerformClick()
            ' Removing the selected items 0 and 2 leaves only the middle path.
            Assert.Equal({"/x/b"}, Paths(f))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewShowsOneSelectedPictureOnly()
        Using f = Open(Picture("preview", Color.Red), "/x/missing.png")
            f.LV.Items(0).Selected = True
            Assert.NotNull(f.PB.Image)
            f.LV.Items(1).Selected = True
            ' Two selected items clear the preview, because it shows a single selection only.
            Assert.Null(f.PB.Image)
            f.LV.Items(0).Selected = False
            ' The one item still selected is the missing file, so there is still no picture.
            Assert.Null(f.PB.Image)
        End Using
    End Sub

    <Fact>
    Public Sub CheckDropsMissingAndRepeatedPaths()
        Dim a = Picture("check-a", Color.Red), b = Picture("check-b", Color.Blue)
        Using f = Open(b, "/x/missing.png", a, b, "/x/gone.png", a, b)
            f.Butcheck.PerformClick()
            ' From b, missing, a, b, gone, a, b, Check keeps the first of each existing path in
            ' order, giving b then a.
            Assert.Equal({b, a}, Paths(f))
        End Using
    End Sub
End Class
