''' <summary>
''' Each test starts with no options in the registry (test.runsettings gives the run its own HOME,
''' so its own Mono registry) and no wallpaper.txt, then opens the form as the program does:
''' created with its default constructor and shown, which runs Wallpaper_Load.
''' </summary>
Public MustInherit Class FormHost
    ''' <summary>The folder of Wallpaper.exe, where the form keeps wallpaper.txt and Wallpaper.bmp.</summary>
    Protected ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    Protected Const RegToy = "HKEY_CURRENT_USER\Software\VELDEDEX\RegToy"

    Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("Software\VELDEDEX", False)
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
End Class
