Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Wallpaper.Wallpaper
        End Sub
    End Class
End Namespace
