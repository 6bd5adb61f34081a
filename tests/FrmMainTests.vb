''' <summary>
''' Drives frmMain as the program does: saved settings first, then the form is shown, which runs
''' frmMain_Load. Each test gets its own picture folder; the settings, the desktop registry values
''' and wallpaper.bmp are put back as they were.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    Private ReadOnly Title As String = New ApplicationServices.AssemblyInfo(GetType(DeskDeco.frmMain).Assembly).Title
    Private ReadOnly SavedSettings As String(,) = GetAllSettings(Title, "Settings")
    Private ReadOnly Desktop As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True)
    Private ReadOnly SavedStyle As Object() = {Desktop.GetValue("TileWallpaper"), Desktop.GetValue("WallpaperStyle")}
    Private ReadOnly Wallpaper As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\wallpaper.bmp"
    Private ReadOnly SavedWallpaper As Byte() = If(IO.File.Exists(Wallpaper), IO.File.ReadAllBytes(Wallpaper), Nothing)
    Private ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Private Form As DeskDeco.frmMain

    ''' <summary>Writes a one-colour picture of the given size; the size tells the pictures apart.</summary>
    Private Function MakePicture(ByVal name As String, ByVal width As Integer, Optional ByVal format As Imaging.ImageFormat = Nothing) As String
        Dim path As String = IO.Path.Combine(Folder, name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Using picture As New Bitmap(width, 200)
            picture.Save(path, If(format, Imaging.ImageFormat.Png))
        End Using
        Return path
    End Function

    ''' <summary>Saves the settings frmMain_Load reads, then shows the form.</summary>
    Private Function Start(Optional ByVal includeSubfolders As String = "1", Optional ByVal displayMode As String = "0") As DeskDeco.frmMain
        SaveSetting(Title, "Settings", "Pic Directory", Folder)
        SaveSetting(Title, "Settings", "Shuffle", "0")
        SaveSetting(Title, "Settings", "ShuffleTime", "5")
        SaveSetting(Title, "Settings", "IncludeSubfolders", includeSubfolders)
        SaveSetting(Title, "Settings", "DisplayMode", displayMode)
        Form = New DeskDeco.frmMain
        Form.Show()
        Return Form
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
        DeleteSetting(Title, "Settings")
        For i As Integer = 0 To If(SavedSettings Is Nothing, -1, SavedSettings.GetUpperBound(0))
            SaveSetting(Title, "Settings", SavedSettings(i, 0), SavedSettings(i, 1))
        Next
        For Each pair In {("TileWallpaper", SavedStyle(0)), ("WallpaperStyle", SavedStyle(1))}
            If pair.Item2 Is Nothing Then Desktop.DeleteValue(pair.Item1, False) Else Desktop.SetValue(pair.Item1, pair.Item2)
        Next
        If SavedWallpaper Is Nothing Then IO.File.Delete(Wallpaper) Else IO.File.WriteAllBytes(Wallpaper, SavedWallpaper)
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub StartListsTheSavedFolderAndSetsOneOfItsPictures()
        MakePicture("a.png", 300)
        MakePicture("b.jpg", 400, Imaging.ImageFormat.Jpeg)
        MakePicture(IO.Path.Combine("sub", "c.bmp"), 500, Imaging.ImageFormat.Bmp)

        Dim form = Start()

        Assert.Equal(3, form.lstFile.Items.Count)
        Assert.NotEqual(-1, form.lstFile.SelectedIndex)
        Using selected = Image.FromFile(CStr(form.lstFile.SelectedItem)), written = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Wallpaper)))
            Assert.Equal(selected.Size, written.Size)
        End Using
    End Sub

End Class
