Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Wallpaper.Wallpaper
            ' Mono's NotifyIcon ignores the container that the designer hands it, so the tray icon
            ' is released when the window closes; left to its finalizer, it can hang the exit.
            AddHandler Me.MainForm.FormClosed, Sub(sender, e) DirectCast(sender, Global.Wallpaper.Wallpaper).NI.Dispose()
        End Sub
    End Class
End Namespace
