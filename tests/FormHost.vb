Imports System.Drawing

''' <summary>
''' Each test starts with no options or desktop values in the registry (test.runsettings gives the
''' run its own HOME, so its own Mono registry) and no wallpaper.txt, then opens the form as the
''' program does: created with its default constructor and shown, which runs Wallpaper_Load.
''' </summary>
Public MustInherit Class FormHost
    ''' <summary>The folder of Wallpaper.exe, where the form keeps wallpaper.txt and Wallpaper.bmp.</summary>
    Protected ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    Protected Const RegToy = "HKEY_CURRENT_USER\Software\VELDEDEX\RegToy"
    Protected Const Desktop = "HKEY_CURRENT_USER\Control Panel\Desktop"

    Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\VELDEDEX", False)
        Registry.CurrentUser.DeleteSubKeyTree("Control Panel", False)
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
        File.Delete(Path.Combine(Dir, "wallpaper.txt"))
    End Sub

    Protected Function Open(ParamArray lines() As String) As Global.Wallpaper.Wallpaper
        If lines.Length > 0 Then File.WriteAllLines(Path.Combine(Dir, "wallpaper.txt"), lines)
        Dim f As New Global.Wallpaper.Wallpaper
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The paths in the form's list, in its order.</summary>
    Protected Function Paths(f As Global.Wallpaper.Wallpaper) As String()
        Return f.LV.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Lets the form handle its events until done says so, five seconds at most.</summary>
    Protected Sub WaitFor(done As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(5)
        While Not done() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>A small picture of one colour, in the temp folder.</summary>
    Protected Function Picture(name As String, c As Color) As String
        Dim p = Path.Combine(Path.GetTempPath(), "wallpaper-test-" & name & ".png")
        Using b As New Bitmap(4, 4)
            Using g = Graphics.FromImage(b)
                g.Clear(c)
            End Using
            b.Save(p, Imaging.ImageFormat.Png)
        End Using
        Return p
    End Function

    ''' <summary>
    ''' Runs a click that opens a modal dialog, hands the dialog to answer once it shows (or closes
    ''' it), and returns whether one showed.
    ''' </summary>
    Protected Function ThroughDialog(click As Action, Optional answer As Action(Of Form) = Nothing) As Boolean
        Dim seen = False
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToArray()
                                   seen = True
                                   If answer Is Nothing Then d.Close() Else answer(d)
                               Next
                           End Sub
        t.Start()
        click()
        t.Dispose()
        Return seen
    End Function
End Class
