Imports Microsoft.Win32
Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.IO
Public Class Wallpaper
    Private item As ListViewItem
    ''' <summary>
    ''' wallpaper.txt, Wallpaper.bmp and the language folder all live here.
    ''' </summary>
    Dim dir As String = My.Application.Info.DirectoryPath 'Thư mục ứng dụng
    Private index As Integer
    Private interval As Integer
    Private curimage As Image
    ''' <summary>
    ''' This mirrors wallpaperorder() = 0.
    ''' </summary>
    Private inorder As Boolean 'true : theo thứ tự
    Private isstarted As Boolean
    Private rd As New Random
    ''' <summary>
    ''' In random mode this holds the list indexes not yet shown in the current round.
    ''' </summary>
    Dim liststt As New List(Of Integer)
    ''' <summary>
    ''' str(0) is the file filter, str(1) the empty-list message, and str(2) and str(3) the pause
    ''' and resume menu texts. Pause compares the menu text against str(2), so both must keep
    ''' matching after loadlanguage replaces them.
    ''' </summary>
    Dim str() As String = {"Tập tin ảnh (*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.tiff;*.wmf)|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.tiff;*.wmf", "Bạn chưa thêm vào Wallpaper nào hết", "Tạm dừng", "Trở lại"}
    Private language As String
    ''' <summary>
    ''' Action 20 sets the desktop wallpaper from the file path in lpvParam. With fuWinIni 0 this
    ''' call does not save the change itself; Butstart_Click writes the registry Wallpaper value
    ''' pointing at the same bmp.
    ''' </summary>
    Public Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    <DllImport("kernel32.dll", EntryPoint:="SetProcessWorkingSetSize", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SetProcessWorkingSetSize(ByVal procHandle As IntPtr, ByVal min As Integer, ByVal max As Integer) As Boolean
    End Function
    Private Sub Butadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butadd.Click
        OFD.Filter = str(0)
        If OFD.ShowDialog() <> DialogResult.OK Then Exit Sub
        For Each fname As String In OFD.FileNames
            item = LV.Items.Add(fname)
        Next
    End Sub
    Private Sub Butdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butdel.Click
        For Each item In LV.SelectedItems
            item.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Paths are written one per line, which is the format Wallpaper_Load reads back.
    ''' </summary>
    Private Sub Wallpaper_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Lưu lưới Listview hiện tại lại file text
        Dim S As StreamWriter = File.CreateText(dir & "\wallpaper.txt")
        For Each item In LV.Items
            S.WriteLine(item.Text)
        Next
        S.Close()
    End Sub
#Region "Registry Value"
    'Style của Wallpaper: cách hiện ( 0: chính giữa, 1 : lát , 2: kéo giãn )
    Property style() As String
        Get
            ' Tile is stored as WallpaperStyle 0 with TileWallpaper 1. A style the list lacks, such
            ' as fit (6) or fill (10), reads as -1, so none is selected.
            If getvalue("HKEY_CURRENT_USER\Control Panel\Desktop", "TileWallpaper", "0") = "1" Then Return "1"
            Return Array.IndexOf({"0", "1", "2"}, CStr(getvalue("HKEY_CURRENT_USER\Control Panel\Desktop", "WallpaperStyle", "0")))
        End Get
        Set(ByVal value As String)
            Registry.SetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "WallpaperStyle", If(value = "1", "0", value))
            Registry.SetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "TileWallpaper", If(value = "1", "1", "0"))
        End Set
    End Property
    'Khoảng thời gian giữa các lần thay đổi (second)
    Property wallpaperinterval()
        Get
            ' The value is in seconds. The default of 60 loads as 1 minute.
            Return getvalue("HKEY_CURRENT_USER\Software\VELDEDEX\RegToy", "wallpaperinterval", 60)
        End Get
        Set(ByVal value)
            Registry.SetValue("HKEY_CURRENT_USER\Software\VELDEDEX\RegToy", "wallpaperinterval", value)
        End Set
    End Property
    'Thứ tự cách thay Wallpaper : 0 theo thứ tự: 1 ngẫu nhiên
    Property wallpaperorder() As Integer
        Get
            Return getvalue("HKEY_CURRENT_USER\Software\VELDEDEX\RegToy", "wallpaperorder", 0)
        End Get
        Set(ByVal value As Integer)
            Registry.SetValue("HKEY_CURRENT_USER\Software\VELDEDEX\RegToy", "wallpaperorder", value)
        End Set
    End Property
    'Phần có chạy lúc khởi động hay ko
    Property wallpaperstartup() As Boolean
        Get
            ' This is true only when the Run value equals this exe's current path, so moving the
            ' exe makes it read false.
            Return getvalue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "RegToy-Wallpaper", "") = (My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe")
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "RegToy-Wallpaper", My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe")
            Else
                ' Passing False means no exception is thrown when the value is absent.
                Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                    key.DeleteValue("RegToy-Wallpaper", False)
                End Using
            End If
        End Set
    End Property
#End Region
    'Khi Form mở lên thì đọc dữ liệu lên Listview và thay đổi giá trị theo dữ liệu trong máy
    Public Sub Wallpaper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Dọn dẹp RAM
        SetProcessWorkingSetSize()
        'Khởi tạo các thứ lưu cấu hình
        language = getvalue("HKEY_CURRENT_USER\Software\VELDEDEX\RegToy", "Language", "Việt Nam")
        If language <> "Việt Nam" Then
            Try
                loadlanguage()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        Icon = My.Resources.Wallpaper
        NI.Icon = Icon
        CBautorun.Checked = wallpaperstartup()
        ' The registry string is converted to an integer index.
        CbBstyle.SelectedIndex = style
        CbBorder.SelectedIndex = wallpaperorder()
        inorder = (wallpaperorder() = 0)
        'Giờ sẽ hiển thị ở dạng giây,phút ,giờ
        If (wallpaperinterval Mod 3600 = 0) Then
            CbBunit.SelectedIndex = 2
            NUDinterval.Value = wallpaperinterval / 3600
        ElseIf (wallpaperinterval Mod 60 = 0) Then
            CbBunit.SelectedIndex = 1
            NUDinterval.Value = wallpaperinterval / 60
        Else
            CbBunit.SelectedIndex = 0
            NUDinterval.Value = wallpaperinterval
        End If
        If File.Exists(dir & "\wallpaper.txt") Then 'Nếu đã từng tồn tại tập tin txt lưu dữ liệu. Thì đọc lên
            For Each line As String In File.ReadAllLines(dir & "\wallpaper.txt")
                LV.Items.Add(line)
            Next
        End If
    End Sub
    Public Sub loadlanguage()
        Dim S As StreamReader = File.OpenText(dir & "\language\" & language & ".txt")
        ' The [WALLPAPER] header is matched case-insensitively, and the line after it is skipped.
        ' From there the file must list, in order: 8 control texts, 5 menu texts, 3 combobox lines
        ' and 3 str lines.
        While S.ReadLine.ToUpper <> "[WALLPAPER]"

        End While
        S.ReadLine()
        'Text của các nút và control
        Dim ctrl() = {Butcheck, Butstart, Butstop, Lb1, Lb2, Lb3, CBautorun, NI}
        For Each c In ctrl
            c.text = S.ReadLine.Replace("{ENTER}", vbCr)
        Next
        'Text của ContextMenuStrip
        For i As Integer = 0 To 4
            CMS.Items(i).Text = S.ReadLine
        Next
        'Đổi lại text của các combobox
        CbBstyle.Items.Clear()
        ' Items are separated by {ENTER}. Their order must stay style center/tile/stretch, unit
        ' second/minute/hour and order sequential/random, because stored values are used as
        ' SelectedIndex.
        CbBstyle.Items.AddRange(S.ReadLine.Replace("{ENTER}", vbCr).Split(vbCr))
        CbBunit.Items.Clear()
        CbBunit.Items.AddRange(S.ReadLine.Replace("{ENTER}", vbCr).Split(vbCr))
        CbBorder.Items.Clear()
        CbBorder.Items.AddRange(S.ReadLine.Replace("{ENTER}", vbCr).Split(vbCr))
        'Load text bằng đa ngôn ngữ cho phần ngôn ngữ ko đổi
        For i As Integer = 1 To str.Length - 1
            str(i) = S.ReadLine
        Next
        'Đọc các từ không đổi ở dưới
        Dim general() As String = loadgeneralword()
        LV.Columns(0).Text = general(1)
        Butadd.Text = general(5)
        Butdel.Text = general(6)
        GB.Text = general(4)
        Butsave.Text = general(3)
        str(0) = general(15)
        S.Close()
    End Sub
    Public Function loadgeneralword() As String()
        Dim result As New List(Of String)
        Dim S As StreamReader = File.OpenText(dir & "\language\" & language & ".txt")
        'Đọc tiếp phần language
        While S.ReadLine.ToUpper <> "[GENERAL]"
        End While
        ' The loop has already consumed the header, so this skips the line after it.
        S.ReadLine() 'Đọc cái [GENERAL] của phần mới
        Dim temp As String
        Do
            temp = S.ReadLine
            ' The first 3 characters of every line are dropped, including the "END" line, which
            ' adds an empty last entry. Every line up to END needs at least 3 characters.
            result.Add(temp.Substring(3))
        Loop Until temp = "END"
        S.Close()
        Return result.ToArray
    End Function
    'Hàm bắt đầu (khi bấm nút Bắt đầu)
    Public Sub Butstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butstart.Click
        If LV.Items.Count = 0 Then
            MessageBox.Show(str(1))
        Else
            ' Saving first sets Tm.Interval and inorder before the timer starts.
            Butsave_Click(Nothing, Nothing) 'Để lưu lại giá trị ban đầu và khoảng time bắt đầu
            ' The desktop setting always points at the single bmp copy that Tm_Tick overwrites.
            Registry.SetValue("HKEY_CURRENT_USER\Control Panel\Desktop", "Wallpaper", dir & "\Wallpaper.bmp")
            If Not inorder Then 'Nếu thứ tự là ngẫu nhiên ( theo giá trị false)
                'Thêm giá trị và danh sách trạng thái (chưa từng dùng) (.Count=LV.Items.Count)
                liststt.Clear()
                For i As Integer = 0 To LV.Items.Count - 1
                    liststt.Add(i)
                Next
            End If
            isstarted = True
            Tm.Enabled = True
            Tm.Start()
        End If
    End Sub
    'Thu vào System Tray nếu bị thu nhỏ
    Private Sub Wallpaper_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If WindowState = FormWindowState.Minimized Then
            ShowInTaskbar = False
        End If
    End Sub
    Private Sub HiệnWallPaperToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HiệnWallPaperToolStripMenuItem.Click
        WindowState = FormWindowState.Normal
        ShowInTaskbar = True
    End Sub
    Private Sub Tm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tm.Tick
        ' Image.FromFile keeps the source file locked until the image is disposed.
        If curimage IsNot Nothing Then curimage.Dispose() 'Bỏ ảnh cũ đi (Giải phóng bộ nhớ)
        ' Deleting or checking items can leave index, and indexes in liststt, beyond the list.
        If LV.Items.Count = 0 Then Return
        If index >= LV.Items.Count Then
            index = 0
            liststt.Clear()
        End If
        ' A missing file is skipped, but the index still advances to the next item.
        If File.Exists(LV.Items(index).Text) Then 'Nếu có tập tin
            curimage = Image.FromFile(LV.Items(index).Text)
            curimage.Save(dir & "\Wallpaper.bmp", System.Drawing.Imaging.ImageFormat.Bmp) 'Lưu một bản sao của bức hình
            SystemParametersInfo(20, 0, dir & "\Wallpaper.bmp", 0) 'Đổi Wallpaper
        End If
        If inorder Then 'Nếu là theo thứ tự
            index = index + 1
            If index = LV.Items.Count Then 'Nếu đã đến cuối thì bắt đầu lại từ đầu
                index = 0
            End If
        Else
            'Xóa phần tử vừa chọn để tránh trùng lặp khi đổi wallpaper
            liststt.Remove(index)
            'Nếu hết phần tử thì đổ lại
            If (liststt.Count = 0) Then
                ' Once every image has been shown, the round refills with all indexes.
                For i As Integer = 0 To LV.Items.Count - 1
                    liststt.Add(i)
                Next
            End If
            'Chọn ngẫu nhiên trong danh sách còn trống
            index = liststt.Item(rd.Next(liststt.Count))
        End If
        If curimage IsNot Nothing Then curimage.Dispose() 'Bỏ ảnh đi 1 lần nữa (Giải phóng bộ nhớ)
    End Sub
    Private Sub LV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LV.SelectedIndexChanged
        ' The previous preview is disposed so it releases its file lock.
        If (PB.Image IsNot Nothing) Then PB.Image.Dispose() 'Bỏ ảnh cũ đi (Giải phóng bộ nhớ)
        If LV.SelectedItems.Count = 1 Then
            If File.Exists(LV.SelectedItems.Item(0).Text) Then 'Nếu có tập tin
                PB.Image = Image.FromFile(LV.SelectedItems.Item(0).Text) 'PB hiện hình được chọn lên
            Else
                PB.Image = Nothing
            End If
        Else
            PB.Image = Nothing
        End If
    End Sub
    Private Sub Changewallpaper(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ĐổiẢnhNềnToolStripMenuItem.Click
        If (isstarted) Then 'Hàm đổi Wallpaper nếu đang chạy
            Tm_Tick(Nothing, Nothing)
            ' While the timer is running, restarting it makes the next automatic change come a
            ' full interval after this manual one.
            If (TạmDừngToolStripMenuItem.Text = str(2)) Then 'Nếu đang tiếp tục thì reset lại
                Tm.Stop()
                Tm.Start()
            End If
        ElseIf LV.Items.Count = 0 Then 'Nếu ko thì chỉ đổi Wallpaper khi tồn tại wallpaper
            MessageBox.Show(str(1))
        Else
            Tm_Tick(Nothing, Nothing)
        End If
    End Sub
    Private Sub NghỉToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NghỉToolStripMenuItem.Click
        Wallpaper_FormClosed(Nothing, Nothing)
        Close()
    End Sub
    Private Sub Pause(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TạmDừngToolStripMenuItem.Click
        If (isstarted) Then
            ' The running or paused state is read from the menu text itself.
            If TạmDừngToolStripMenuItem.Text = str(2) Then
                Tm.Stop()
                TạmDừngToolStripMenuItem.Text = str(3)
            Else
                Tm.Start()
                TạmDừngToolStripMenuItem.Text = str(2)
            End If
        End If
    End Sub
    Private Sub Butsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butsave.Click
        'Các tùy chọn sẽ lưu vào Registry
        If CbBstyle.SelectedIndex <> -1 Then style = CbBstyle.SelectedIndex 'Style
        wallpaperorder() = CbBorder.SelectedIndex 'Thứ tự đổi wp
        wallpaperstartup = CBautorun.Checked 'Tự động khởi động cùng máy
        'Tính khoảng thời gian giữa các lần đổi từ thông tin ở NUD và Cb
        Select Case CbBunit.SelectedIndex
            Case 0
                interval = NUDinterval.Value * 1
            Case 1
                interval = NUDinterval.Value * 60
            Case 2
                interval = NUDinterval.Value * 3600
        End Select
        ' For example, 5 minutes gives 300 seconds, and Tm.Interval becomes 300000 ms.
        wallpaperinterval = interval
        'Thay đổi giá trị quan trọng trong form
        'Đổi interval của Tm sang mili giây
        Tm.Interval = interval * 1000
        'Nếu đang chạy thì for qua chạy phần thứ tự một lát
        inorder = CbBorder.SelectedIndex = 0
    End Sub
#Region "Khu vực chạy ở System Tray"
    Private Sub NI_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NI.MouseClick
        ' A right click opens CMS instead.
        If e.Button = MouseButtons.Left Then
            Changewallpaper(Nothing, Nothing)
        End If
    End Sub
#End Region
    Private Sub Butstop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butstop.Click
        isstarted = False
        Tm.Enabled = False
    End Sub
    Public Function getvalue(ByVal key As String, ByVal name As String, ByVal defaultvalue As Object) As Object
        ' This returns Nothing when the key is missing and defaultvalue when only the value is
        ' missing. Both cases fall back to defaultvalue.
        Dim result As Object = Registry.GetValue(key, name, defaultvalue)
        If result Is Nothing Then
            Return defaultvalue
        Else
            Return result
        End If
    End Function
    Private Sub Butcheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butcheck.Click
        'SUB 1. LOẠI ĐƯỜNG DẪN CÒN
        'Nếu đường dẫn ko còn thì loại ra khỏi lưới
        For Each item In LV.Items
            If Not File.Exists(item.Text) Then
                item.Remove()
            End If
        Next
        'SUB 2. LOẠI BỎ TRÙNG LẶP
        'Bắt đầu loại bỏ phần tử có đường dẫn trùng
        Dim lastindex = LV.Items.Count - 1
        ' checked(j) marks later copies of an earlier path. For example, a, b, a, c rebuilds as a,
        ' b, c, keeping the first occurrence and the original order.
        Dim checked(lastindex) As Boolean, arr(lastindex) As String
        For i = 0 To lastindex
            arr(i) = LV.Items(i).Text
        Next
        Dim run As String
        For i = 0 To lastindex - 1
            If Not checked(i) Then
                run = arr(i)
                For j = i + 1 To lastindex
                    If Not checked(j) Then
                        If arr(j) = run Then
                            checked(j) = True
                        End If
                    End If
                Next
            End If
        Next
        ' The list is rebuilt from arr, so the removed duplicates are dropped.
        LV.Items.Clear()
        For i = 0 To lastindex
            If Not checked(i) Then LV.Items.Add(arr(i))
        Next
    End Sub
    Private Sub TạmDừngVàChạyScreenSaverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TạmDừngVàChạyScreenSaverToolStripMenuItem.Click
        Pause(Nothing, Nothing)
        ' SCRNSAVE.EXE holds the path of the current screen saver, which /s runs; with none set, this only pauses.
        Dim saver As String = getvalue("HKEY_CURRENT_USER\Control Panel\Desktop", "SCRNSAVE.EXE", "")
        If saver <> "" Then Process.Start(saver, "/s")
    End Sub
    Public Sub SetProcessWorkingSetSize()
        Try
            Dim proc As Process = Process.GetCurrentProcess()
            ' Passing -1 for both sizes asks Windows to trim this process's working set.
            SetProcessWorkingSetSize(proc.Handle, -1, -1)
        Catch ex As Exception
        End Try
    End Sub
End Class
