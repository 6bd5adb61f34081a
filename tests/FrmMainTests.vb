''' <summary>
''' Drives frmMain as the program does: saved settings first, then the form is shown, which runs
''' frmMain_Load. Each test gets its own picture folder; the settings, the desktop registry values
''' and wallpaper.bmp are put back as they were.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' Taken from the program's own assembly, so these settings sit under the same application name
    ''' that My.Application.Info gives inside the program.
    ''' </summary>
    Private ReadOnly Title As String = New ApplicationServices.AssemblyInfo(GetType(DeskDeco.frmMain).Assembly).Title
    ''' <summary>
    ''' The snapshot is taken when the instance is built, before any test writes; it is Nothing when
    ''' the section holds no settings, and Dispose then restores none.
    ''' </summary>
    Private ReadOnly SavedSettings As String(,) = GetAllSettings(Title, "Settings")
    ''' <summary>
    ''' GetValue gives Nothing for an absent value, which Dispose answers by deleting the value
    ''' rather than writing it.
    ''' </summary>
    Private ReadOnly SavedStyle As Object() = {Desktop.GetValue("TileWallpaper"), Desktop.GetValue("WallpaperStyle")}
    ''' <summary>
    ''' Tests treat this file's existence and size as the sign that the program set a wallpaper.
    ''' </summary>
    Private ReadOnly Wallpaper As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\wallpaper.bmp"
    ''' <summary>
    ''' Nothing when there was no wallpaper, so Dispose deletes the file instead of writing it back.
    ''' </summary>
    Private ReadOnly SavedWallpaper As Byte() = If(IO.File.Exists(Wallpaper), IO.File.ReadAllBytes(Wallpaper), Nothing)
    ''' <summary>
    ''' A fresh random folder per test keeps each test's pictures apart; Listed strips this full
    ''' path plus one separator from each entry.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Set by Start; stays Nothing for tests that never start the form, and Dispose skips it then.
    ''' </summary>
    Private Form As DeskDeco.frmMain

    ''' <summary>Opened for each use: under Mono, the program closing its own handle to the key ends every other.</summary>
    Private Shared Function Desktop() As Microsoft.Win32.RegistryKey
        ' Opened writable because Dispose sets and deletes values through it.
        Return Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True)
    End Function

    ''' <summary>Writes a red picture of the given size; the size tells the pictures apart.</summary>
    Private Function MakePicture(ByVal name As String, ByVal width As Integer, Optional ByVal height As Integer = 200) As String
        Dim path As String = IO.Path.Combine(Folder, name)
        ' Names such as sub/c.bmp need their subfolder made first.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ' Using disposes the canvas before the bitmap, so the drawing is finished when the bitmap
        ' is saved.
        Using picture As New Bitmap(width, height), canvas As Graphics = Graphics.FromImage(picture)
            canvas.Clear(Color.Red)
            ' The data is always PNG whatever the name's ending, so endings test the listing while
            ' the pictures stay readable.
            picture.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>Saves the settings frmMain_Load reads, then shows the form.</summary>
    Private Function Start(Optional ByVal includeSubfolders As String = "1", Optional ByVal displayMode As String = "0") As DeskDeco.frmMain
        ' The values are strings, as stored settings are; Pic Directory points at this test's
        ' folder.
        SaveSetting(Title, "Settings", "Pic Directory", Folder)
        SaveSetting(Title, "Settings", "Shuffle", "0")
        SaveSetting(Title, "Settings", "ShuffleTime", "5")
        SaveSetting(Title, "Settings", "IncludeSubfolders", includeSubfolders)
        SaveSetting(Title, "Settings", "DisplayMode", displayMode)
        Form = New DeskDeco.frmMain
        ' Showing the form runs frmMain_Load before Show returns, so callers can assert at once.
        Form.Show()
        Return Form
    End Function

    ''' <summary>Runs action while a timer answers the modal window titled caption; tells whether it opened.</summary>
    Private Shared Function Answering(ByVal caption As String, ByVal action As Action) As Boolean
        ' Captured by the tick handler and read after the action returns.
        Dim seen As Boolean
        ' A Forms timer ticks only while messages are pumped, which happens inside the modal
        ' dialog's loop; if no dialog opens, no tick finds one and seen stays False.
        Using answer As New Timer With {.Interval = 100}
            AddHandler answer.Tick,
                Sub()
                    ' The matches are copied with ToList first, because closing a form changes
                    ' OpenForms during the loop.
                    For Each window In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = caption).ToList()
                        seen = True
                        ' The default button gives the dialog's own answer; a window without one
                        ' is simply closed.
                        If window.AcceptButton IsNot Nothing Then window.AcceptButton.PerformClick() Else window.Close()
                    Next
                End Sub
            answer.Start()
            ' Runs on this thread; the Using then disposes the timer, so it cannot answer a later
            ' dialog.
            action()
        End Using
        Return seen
    End Function

    ''' <summary>Raises an event the program handles through the sender's own On... method.</summary>
    Private Shared Sub Raise(ByVal sender As Object, ByVal method As String, ByVal e As EventArgs)
        ' Calls the protected On... method, which raises the event to the program's handlers; a
        ' misspelt name gives Nothing from GetMethod and Invoke then throws.
        sender.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(sender, {e})
    End Sub

    Private Function ReadWallpaper() As Bitmap
        ' Loading from bytes leaves the file unlocked, so later deletes and Dispose's restore can
        ' still touch it.
        Return New Bitmap(New IO.MemoryStream(IO.File.ReadAllBytes(Wallpaper)))
    End Function

    ''' <summary>The pictures differ in size, so a wallpaper of the selected one's size was written from it.</summary>
    Private Sub AssertWallpaperIsTheSelectedPicture()
        ' Image.FromFile holds the picture file until disposed, hence the Using.
        Using selected = Image.FromFile(CStr(Form.lstFile.SelectedItem)), written = ReadWallpaper()
            Assert.Equal(selected.Size, written.Size)
        End Using
    End Sub

    Private Function Listed() As String()
        ' Turns full paths into names relative to Folder and sorts them: with Folder /tmp/x,
        ' /tmp/x/sub/c.bmp becomes sub/c.bmp.
        Return Form.lstFile.Items.Cast(Of String).Select(Function(path) path.Substring(Folder.Length + 1)).OrderBy(Function(name) name).ToArray()
    End Function

    ''' <summary>Selects the entry ending in name as a click does, after clearing the selection.</summary>
    Private Sub SelectPicture(ByVal name As String)
        ' Clearing first makes reselecting the current entry still change the selection.
        Form.lstFile.SelectedIndex = -1
        ' The entry is found by string equality, so the full path must match the listed text
        ' exactly.
        Form.lstFile.SelectedItem = IO.Path.Combine(Folder, name)
    End Sub

    Private Function About() As DeskDeco.frmAbout
        ' Nothing when About is closed; SingleOrDefault throws if two are open.
        Return Application.OpenForms.OfType(Of DeskDeco.frmAbout).SingleOrDefault()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If About() IsNot Nothing Then About.Close()
        If Form IsNot Nothing Then Form.Dispose()
        ' Removes everything the test saved before the snapshot is written back.
        DeleteSetting(Title, "Settings")
        ' An upper bound of -1 runs the loop no times when there was no snapshot.
        For i As Integer = 0 To If(SavedSettings Is Nothing, -1, SavedSettings.GetUpperBound(0))
            SaveSetting(Title, "Settings", SavedSettings(i, 0), SavedSettings(i, 1))
        Next
        For Each pair In {("TileWallpaper", SavedStyle(0)), ("WallpaperStyle", SavedStyle(1))}
            ' With False, DeleteValue does not throw when the value is already absent.
            If pair.Item2 Is Nothing Then Desktop.DeleteValue(pair.Item1, False) Else Desktop.SetValue(pair.Item1, pair.Item2)
        Next
        ' File.Delete is quiet when the file is missing.
        If SavedWallpaper Is Nothing Then IO.File.Delete(Wallpaper) Else IO.File.WriteAllBytes(Wallpaper, SavedWallpaper)
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub StartListsTheSavedFolderAndSetsOneOfItsPictures()
        MakePicture("a.png", 300)
        MakePicture("b.jpg", 400)
        MakePicture(IO.Path.Combine("sub", "c.bmp"), 500)

        Start()

        ' Start's default includeSubfolders of 1 is why sub/c.bmp is listed.
        Assert.Equal({"a.png", "b.jpg", IO.Path.Combine("sub", "c.bmp")}, Listed())
        ' Start alone sets one of the listed pictures as wallpaper.
        AssertWallpaperIsTheSelectedPicture()
    End Sub

    <Fact>
    Public Sub StartTakesASavedDisplayModeOutsideZeroToThreeAsResize()
        MakePicture("a.png", 300)
        Start(displayMode:="7")
        ' The out-of-range mode 7 is expected to land on option 3, Resize.
        Assert.True(Form._optBackground_3.Checked)
    End Sub

    <Fact>
    Public Sub SecondStartSaysPreviousInstanceAndEndsWithoutSettingAPicture()
        MakePicture("a.png", 300)
        ' Deleted so that the later check proves this start wrote nothing.
        IO.File.Delete(Wallpaper)
        ' Copying sleep under the test host's module name gives a second running process with the
        ' same name.
        Dim running As String = IO.Path.Combine(Folder, IO.Path.GetFileNameWithoutExtension(Process.GetCurrentProcess.MainModule.ModuleName))
        IO.File.Copy("/bin/sleep", running)
        ' Sleeping 60 seconds keeps the other process alive for the whole check.
        Using other As Process = Process.Start(running, "60")
            Try
                ' Under Mono, Show throws once Application.Exit has disposed the form during Load.
                Assert.True(Answering("Previous instance detected!", Sub() Record.Exception(Sub() Start())))
                Assert.True(Form.IsDisposed)
                ' The wallpaper deleted above was not written again.
                Assert.False(IO.File.Exists(Wallpaper))
            Finally
                other.Kill()
                Application.DoEvents()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TrayDoubleClickBringsTheWindowBack()
        Start()
        Raise(Form.trayIcon, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(Form.Visible)
        Assert.Equal(FormWindowState.Normal, Form.WindowState)
        ' The restored window is expected at 250 pixels high.
        Assert.Equal(250, Form.Height)
    End Sub

    <Fact>
    Public Sub BrowseStartsAtTheTypedFolderAndListsTheChoice()
        MakePicture("a.png", 300)
        MakePicture(IO.Path.Combine("other", "b.png"), 300)
        Start(includeSubfolders:="0")
        Dim typed As String = IO.Path.Combine(Folder, "other")
        ' The typed folder is where the browse dialog should start.
        Form.txtPixDir.Text = typed

        ' Accepting the dialog's default answer keeps the starting folder, so that folder becomes
        ' the choice.
        Assert.True(Answering("Browse For Folder", Sub() Form.cmdBrowse.PerformClick()))

        Assert.Equal(typed, Form.txtPixDir.Text)
        ' Subfolders are off here, so only the chosen folder's own picture is listed.
        Assert.Equal({IO.Path.Combine("other", "b.png")}, Listed())
    End Sub

    <Fact>
    Public Sub IncludeSubfoldersReadsEveryNestedFolderOnce()
        MakePicture("a.png", 300)
        MakePicture(IO.Path.Combine("sub", "b.png"), 300)
        MakePicture(IO.Path.Combine("sub", "deeper", "c.png"), 300)
        MakePicture(IO.Path.Combine("other", "d.png"), 300)
        Start(includeSubfolders:="0")
        Assert.Equal({"a.png"}, Listed())

        Form.chkIncludeSubfolders.Checked = True
        ' Nested files at every depth appear once each, in Listed's sorted order.
        Assert.Equal({"a.png", IO.Path.Combine("other", "d.png"), IO.Path.Combine("sub", "b.png"), IO.Path.Combine("sub", "deeper", "c.png")}, Listed())

        Form.chkIncludeSubfolders.Checked = False
        Assert.Equal({"a.png"}, Listed())

        ' Many folders on a small stack: the folders are read one level deep, not one call each.
        For i As Integer = 1 To 2000
            IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "many", CStr(i)))
        Next
        ' The 256 KB stack, with the 2000 folders made above, would overflow if reading went one
        ' call per folder.
        Dim reader As New Threading.Thread(Sub() Form.chkIncludeSubfolders.Checked = True, 256 * 1024)
        reader.Start()
        reader.Join()
        ' The many folders are empty, so the count stays at the earlier four.
        Assert.Equal(4, Listed().Length)
    End Sub

    <Fact>
    Public Sub OnlyPictureEndingsAreListedAndTheyAreCaseSensitive()
        For Each name In {"a.jpg", "b.png", "c.jpeg", "d.bmp", "e.gif"}
            MakePicture(name, 300)
        Next
        ' These are empty files; if any were listed, reading it would fail and the listing check
        ' would differ.
        For Each name In {"f.JPG", "g.Png", "h.txt", "i.tif", "jjpg"}
            IO.File.WriteAllText(IO.Path.Combine(Folder, name), "")
        Next
        Start()
        ' Endings are matched in lower case only, and jjpg shows that the dot is needed.
        Assert.Equal({"a.jpg", "b.png", "c.jpeg", "d.bmp", "e.gif"}, Listed())
    End Sub

    <Fact>
    Public Sub SelectingAnEntrySetsItAndCentresThePreview()
        MakePicture("small.png", 64, 64)
        MakePicture("big.png", 1001, 620)
        ' Resize at start, so whichever picture comes first is screen-sized; then Centre.
        Start(displayMode:="3")
        Form._optBackground_0.Checked = True
        ' The reference is kept to show later that it was disposed.
        Dim shown As Image = Form.picTemp.Image

        SelectPicture("big.png")

        Using written = ReadWallpaper()
            ' The wallpaper was written from big.png at its own size.
            Assert.Equal(New Size(1001, 620), written.Size)
        End Using
        Assert.Equal(New Point(-400, -200), Form.picTemp.Location)
        ' The picture shown before is released.
        Assert.Throws(Of ArgumentException)(Function() shown.Width)

        ' A picture smaller than the preview has nothing to scroll.
        Assert.False(Answering("Error!", Sub() SelectPicture("small.png")))
        ' The small picture's preview stays at the origin.
        Assert.Equal(Point.Empty, Form.picTemp.Location)
    End Sub

    <Fact>
    Public Sub APictureThatCannotBeReadSaysSo()
        ' The name has a picture ending, so it is listed, but its contents cannot be read.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "broken.png"), "not a picture")
        ' The failed read at start shows an Error! dialog.
        Assert.True(Answering("Error!", Sub() Start()))
    End Sub

    <Fact>
    Public Sub TestSetsARandomEntry()
        MakePicture("a.png", 300)
        MakePicture("b.png", 400)
        Start()
        ' Clearing the selection and the wallpaper makes the check below depend on Test alone.
        Form.lstFile.SelectedIndex = -1
        IO.File.Delete(Wallpaper)

        Form.cmdTest.PerformClick()

        AssertWallpaperIsTheSelectedPicture()
    End Sub

    <Fact>
    Public Sub DisplayModeIsWrittenForTheDesktopWithResizeAsStretch()
        MakePicture("a.png", 300)
        Start()

        Form._optBackground_1.Checked = True
        ' Val turns the stored strings into numbers; Tile is written as tiled, style 0.
        Assert.Equal({1, 0}, {Val(Desktop.GetValue("TileWallpaper")), Val(Desktop.GetValue("WallpaperStyle"))})

        Form._optBackground_3.Checked = True
        ' Resize is written as not tiled, style 2.
        Assert.Equal({0, 2}, {Val(Desktop.GetValue("TileWallpaper")), Val(Desktop.GetValue("WallpaperStyle"))})
    End Sub

    <Fact>
    Public Sub ResizeFitsThePictureIntoTheScreenCentredKeepingItsAspect()
        Dim screen As Size = Windows.Forms.Screen.PrimaryScreen.Bounds.Size
        ' With a 1920×1080 screen this is 3840×1080; halving it to 1920×540 leaves a 270-pixel
        ' band, screen.Height \ 4, above and below.
        MakePicture("wide.png", screen.Width * 2, screen.Height)
        ' 480×540 here; doubled to fit the height, it becomes 960×1080 with 480 pixels,
        ' screen.Width \ 4, on each side.
        MakePicture("small.png", screen.Width \ 4, screen.Height \ 2)
        Start(displayMode:="3")

        SelectPicture("wide.png")
        AssertFitted(New Rectangle(0, screen.Height \ 4, screen.Width, screen.Height \ 2))

        SelectPicture("small.png")
        AssertFitted(New Rectangle(screen.Width \ 4, 0, screen.Width \ 2, screen.Height))
    End Sub

    ''' <summary>The wallpaper is screen-sized, red inside fitted and black just outside it.</summary>
    Private Sub AssertFitted(ByVal fitted As Rectangle)
        Using written = ReadWallpaper()
            Assert.Equal(Windows.Forms.Screen.PrimaryScreen.Bounds.Size, written.Size)
            Dim centre As New Point(fitted.Left + fitted.Width \ 2, fitted.Top + fitted.Height \ 2)
            ' Right and Bottom lie just past the picture, so Right - 3 is two pixels in, matching
            ' Left + 2.
            For Each inside In {New Point(fitted.Left + 2, centre.Y), New Point(fitted.Right - 3, centre.Y), New Point(centre.X, fitted.Top + 2), New Point(centre.X, fitted.Bottom - 3)}
                Assert.Equal(Color.Red.ToArgb(), written.GetPixel(inside.X, inside.Y).ToArgb())
            Next
            ' Right + 1 is the second column outside; points off the screen, such as left of a
            ' picture at x = 0, are skipped below.
            For Each outside In {New Point(fitted.Left - 2, centre.Y), New Point(fitted.Right + 1, centre.Y), New Point(centre.X, fitted.Top - 2), New Point(centre.X, fitted.Bottom + 1)}
                ' Only red is checked, which is 0 for black and 255 inside.
                If New Rectangle(Point.Empty, written.Size).Contains(outside) Then Assert.Equal(0, written.GetPixel(outside.X, outside.Y).R)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ShuffleRunsTheMinuteTimerOnlyWhileTicked()
        MakePicture("a.png", 300)
        Start()
        ' A click sets CheckState; under Mono, setting Checked does not raise CheckStateChanged.
        Form.chkCont.CheckState = CheckState.Checked
        Assert.True(Form.tmrCont.Enabled)
        Form.chkCont.CheckState = CheckState.Unchecked
        Assert.False(Form.tmrCont.Enabled)
    End Sub

    <Fact>
    Public Sub ShuffleSetsAPictureEveryNthTick()
        MakePicture("a.png", 300)
        Start()
        ' A value of 3 sets a picture on every third tick.
        Form.txtCont.Text = "3"
        IO.File.Delete(Wallpaper)
        ' The second round shows that the count starts again after each picture.
        For round As Integer = 1 To 2
            Raise(Form.tmrCont, "OnTick", EventArgs.Empty)
            Raise(Form.tmrCont, "OnTick", EventArgs.Empty)
            Assert.False(IO.File.Exists(Wallpaper))
            Raise(Form.tmrCont, "OnTick", EventArgs.Empty)
            Assert.True(IO.File.Exists(Wallpaper))
            IO.File.Delete(Wallpaper)
        Next

        ' A value that is not a number makes the very next tick set a picture.
        Form.txtCont.Text = "soon"
        Raise(Form.tmrCont, "OnTick", EventArgs.Empty)
        Assert.True(IO.File.Exists(Wallpaper))
    End Sub

    ''' <summary>Edits the five settings as a user does, with Tile as the display mode.</summary>
    Private Sub Edit(ByVal folder As String, ByVal minutes As String)
        ' Every edit inverts or replaces the saved value, so a saved setting shows which edits
        ' were kept.
        Form.chkIncludeSubfolders.Checked = Not Form.chkIncludeSubfolders.Checked
        Form.txtPixDir.Text = folder
        Form.chkCont.Checked = Not Form.chkCont.Checked
        Form.txtCont.Text = minutes
        Form._optBackground_1.Checked = Not Form._optBackground_1.Checked
        ' Unchecking an option leaves none checked, so option 2 is picked to keep one mode chosen.
        If Not Form._optBackground_1.Checked Then Form._optBackground_2.Checked = True
    End Sub

    <Fact>
    Public Sub OKSavesTheSettingsHidesAndClosesAbout()
        MakePicture("a.png", 300)
        Start()
        Form.Show()
        ' About is opened so OK can be seen closing it.
        Form.cmdAbout.PerformClick()
        Edit(IO.Path.GetTempPath(), "7")

        Form.cmdOK.PerformClick()

        ' From Start's values, Shuffle turns 0 to 1, IncludeSubfolders 1 to 0, and DisplayMode
        ' becomes Tile, 1.
        Assert.Equal({IO.Path.GetTempPath(), "1", "7", "0", "1"}, {"Pic Directory", "Shuffle", "ShuffleTime", "IncludeSubfolders", "DisplayMode"}.Select(Function(key) GetSetting(Title, "Settings", key)))
        Assert.False(Form.Visible)
        Assert.Null(About())
    End Sub

    <Fact>
    Public Sub CancelDropsEditsMadeAfterOK()
        MakePicture("a.png", 300)
        Start()
        Form.Show()
        Edit(IO.Path.GetTempPath(), "7")
        ' OK keeps the first edit; the second edit below inverts it again.
        Form.cmdOK.PerformClick()
        Form.Show()
        Form.cmdAbout.PerformClick()
        Edit(Folder, "9")

        Form.cmdCancel.PerformClick()

        ' Cancel brings back the values from the first edit, not from Start.
        Assert.Equal({IO.Path.GetTempPath(), "7"}, {Form.txtPixDir.Text, Form.txtCont.Text})
        Assert.Equal({True, False, True}, {Form.chkCont.Checked, Form.chkIncludeSubfolders.Checked, Form._optBackground_1.Checked})
        Assert.False(Form.Visible)
        Assert.Null(About())
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        MakePicture("a.png", 300)
        Start()
        Form.cmdExit.PerformClick()
        ' Pending messages are handled here, so the exit work is finished before the checks.
        Application.DoEvents()
        Assert.True(Form.IsDisposed)
        ' The tray icon is hidden, not left behind.
        Assert.False(Form.trayIcon.Visible)
    End Sub

    <Fact>
    Public Sub AboutStandsBesideTheMainWindow()
        MakePicture("a.png", 300)
        Start()
        Form.Show()

        Form.cmdAbout.PerformClick()

        Assert.True(About.Visible)
        ' About's top-left corner sits at the main window's top-right corner.
        Assert.Equal(New Point(Form.Right, Form.Top), About.Location)
    End Sub

    <Fact>
    Public Sub DownloadWallpaperOpensTheWallpaperSiteInTheBrowser()
        MakePicture("a.png", 300)
        Dim browser As String = IO.Path.Combine(Folder, "http:", "wallpapers.example")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(browser))
        ' When run, the script touches a file named after itself plus .opened, so the test can see
        ' that it ran.
        IO.File.WriteAllText(browser, "#!/bin/sh" & vbLf & "touch ""$0.opened""" & vbLf)
        Process.Start("chmod", "+x " & browser).WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Start()
        ' The folder goes first on PATH only after Start, and the Finally restores the old PATH.
        Environment.SetEnvironmentVariable("PATH", Folder & IO.Path.PathSeparator & path)
        Try
            Form.cmdDownWall.PerformClick()
            Dim waited As Stopwatch = Stopwatch.StartNew()
            ' Opening happens outside this thread, so the test polls for up to 10 seconds.
            Do Until IO.File.Exists(browser & ".opened") OrElse waited.Elapsed.TotalSeconds > 10
                Threading.Thread.Sleep(100)
            Loop
            Assert.True(IO.File.Exists(browser & ".opened"))
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    <Fact>
    Public Sub ScrollingMovesThePreview100PixelsAStep()
        MakePicture("big.png", 1001, 620)
        Start()
        Form.hsbPic.Value = 1
        Form.vsbPic.Value = 3
        ' Scroll values 1 and 3 move the preview 100 and 300 pixels.
        Assert.Equal(New Point(-100, -300), Form.picTemp.Location)
    End Sub

    <Fact>
    Public Sub AnEntryWiderThanTheListShowsAsATooltip()
        MakePicture("a.png", 300)
        MakePicture(New String("x"c, 80) & ".png", 300)
        Start()
        Form.Show()
        ' The longer entry is visited first, so its tooltip is checked before the short entry's.
        For Each index In Enumerable.Range(0, 2).OrderBy(Function(i) CStr(Form.lstFile.Items(i)).Length).Reverse()
            Dim entry As Rectangle = Form.lstFile.GetItemRectangle(index)
            ' The cursor is put over the entry so the hover has a real position.
            Cursor.Position = Form.lstFile.PointToScreen(New Point(entry.Left + 5, entry.Top + entry.Height \ 2))
            Raise(Form.lstFile, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, entry.Left + 5, entry.Top, 0))
            Dim name As String = CStr(Form.lstFile.Items(index))
            ' Only the long entry, wider than the list, shows its full text as a tooltip; the
            ' short one gives an empty string.
            Assert.Equal(If(name.EndsWith("a.png"), "", name), Form.ToolTip1.GetToolTip(Form.lstFile))
        Next
    End Sub

End Class
