' Runs a tray-resident wallpaper changer. It builds a list of image files from a chosen folder
' and, optionally, its subfolders. It loads one into a preview picture box, optionally fits it to
' the primary screen, saves it as a bitmap in the user's application-data folder and passes that
' path to the Windows wallpaper API. DeskWall is the central path, reached from list selection,
' the test button, the shuffle timer and form load, and clickvar stops its own selection change
' from calling it again. Settings persist through GetSetting/SaveSetting, and the display-mode
' radio buttons write tile and style values under the current user's Control Panel\Desktop key.
Option Explicit On

Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private Declare Function SystemParametersInfo Lib "user32" Alias "SystemParametersInfoA" (ByVal uAction As Int32, ByVal uParam As Int32, ByVal lpvParam As String, ByVal fuWinIni As Int32) As Int32

    Private Const SPIF_UPDATEINIFILE As Int32 = &H1
    Private Const SPI_SETDESKWALLPAPER As Int16 = 20
    Private Const SPIF_SENDWININICHANGE As Int32 = &H2

    ''' <summary>
    ''' Indexed by display mode: 0 centre, 1 tile, 2 stretch, 3 scale to screen. Load fills it from
    ''' the designer buttons, and it must be filled before anything indexes or iterates it.
    ''' </summary>
    Private optBackground(3) As RadioButton
    ''' <summary>
    ''' While False, lstFile_SelectedIndexChanged ignores selection changes, so DeskWall can set the
    ''' list selection itself without recursing into DeskWall.
    ''' </summary>
    Private clickvar As Boolean
    ''' <summary>
    ''' Counts timer ticks since the last shuffle and is compared against the number in txtCont.
    ''' </summary>
    Private ShuffleCounter As Short

    ''' <summary>
    ''' Fits the preview picture inside the primary screen, keeping its aspect ratio, and centres it
    ''' on a screen-sized canvas, so the saved bitmap already matches the screen.
    ''' </summary>
    Private Sub ScaleIt()
        Dim OldWidth As Integer
        Dim OldHeight As Integer
        Dim ZoomX As Single
        Dim ZoomY As Single
        Dim ZoomFactor As Single

        Dim NewWidth As Integer
        Dim NewHeight As Integer

        Dim NewLeft As Integer
        Dim NewTop As Integer

        Dim NewImage As Graphics

        'Stash the original size

        OldWidth = picTemp.Width
        OldHeight = picTemp.Height

        ' A ratio above 1 means the picture is larger than the screen in that direction, and below
        ' 1 means smaller.
        ZoomX = picTemp.Width / System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        ZoomY = picTemp.Height / System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        'Determine which zoom factor is greatest (since zoom factors
        'less than one indicate that the size would be reduced)
        If ZoomX > ZoomY Then
            ' Dividing both sides by the larger ratio makes one side exactly match the screen
            ' while the other fits inside it. For example, 1000x1000 on a 1920x1080 screen gives
            ' ZoomX 0.52 and ZoomY 0.93, so the factor is 0.93 and the new size is 1080x1080 at
            ' left (1920-1080)/2 = 420, top 0.
            ZoomFactor = ZoomX
        Else
            ZoomFactor = ZoomY
        End If

        'Create a blank canvas as large as the maximum resolution
        picSwap.Image = New Bitmap(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width, System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)

        NewWidth = CInt(OldWidth / ZoomFactor)

        NewHeight = CInt(OldHeight / ZoomFactor)

        NewLeft = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - NewWidth) / 2.0#)
        NewTop = CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - NewHeight) / 2.0#)

        'Draw the picture onto the blank canvas using the centered coors
        'and the revised size
        NewImage = Graphics.FromImage(picSwap.Image)
        NewImage.DrawImage(picTemp.Image, NewLeft, NewTop, NewWidth, NewHeight)

        'Reload the picture in the picbox and set the new size
        NewImage.Dispose()
        ' The old image is released and the canvas handed to picTemp. Clearing picSwap leaves
        ' picTemp as the bitmap's sole holder, so a later dispose through picTemp cannot leave
        ' picSwap showing a dead image.
        picTemp.Image.Dispose()
        picTemp.Image = picSwap.Image

        picSwap.Image = Nothing

    End Sub

    ''' <summary>
    ''' Picks a file (random when rand is True, otherwise the current list selection), loads it into
    ''' the preview, scales it if mode 3 is chosen, writes it as a BMP and sets it as the desktop
    ''' wallpaper. Any failure along the way ends in a single error message.
    ''' </summary>
    Public Sub DeskWall(ByRef rand As Boolean)
        Dim deskp As String
        Dim fnam As String
        Dim picIndex As Integer
        Dim retVal As Integer

        Try
            If rand Then
                ' Random.Next excludes its upper bound, so this yields a valid index from 0 to
                ' Count-1. An empty list gives Next(0, 0), which returns 0.
                picIndex = GetRandom(0, lstFile.Items.Count)
            Else
                picIndex = lstFile.SelectedIndex
            End If

            ' Setting SelectedIndex raises SelectedIndexChanged. With clickvar off, that handler
            ' does nothing, so this call does not restart DeskWall.
            clickvar = False
            If lstFile.Items.Count <> 0 Then
                lstFile.SelectedIndex = picIndex
            End If
            clickvar = True


            ' With no selection the comparison sees an empty string, so nothing is loaded or
            ' saved.
            If lstFile.SelectedItem <> "" Then

                fnam = CStr(lstFile.SelectedItem)
                deskp = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\wallpaper.bmp"

                Dim oldImage As Image = picTemp.Image
                ' The new image is assigned before the old one is disposed, so the picture box
                ' never holds a disposed image.
                picTemp.Image = Image.FromFile(fnam)
                If oldImage IsNot Nothing Then oldImage.Dispose()


                If optBackground(3).Checked Then
                    ScaleIt()
                End If

                ' One scroll unit moves the preview 100 pixels. With LargeChange 1, the
                ' LargeChange term adds nothing. For example, a height of 1120 gives
                ' (1120-120)/100 = 10 units. A picture that fits the preview has none.
                vsbPic.Maximum = Math.Max(CInt((picTemp.Height - 120) / 100), 0) + vsbPic.LargeChange - 1
                hsbPic.Maximum = Math.Max(CInt((picTemp.Width - 201) / 100), 0) + hsbPic.LargeChange - 1

                ' The wallpaper is always written to the same file in the user's application-data
                ' folder, so each change overwrites the previous one.
                picTemp.Image.Save(deskp, Imaging.ImageFormat.Bmp)

                ' The flags store the change in the user profile and broadcast a setting change,
                ' so the desktop repaints with the tile and style values last written by
                ' optBackground_CheckedChanged.
                retVal = SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, deskp, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)

                ' This centres the preview. For 10 scroll units the value is 5, and the
                ' ValueChanged handler then moves picTemp to -500 pixels.
                vsbPic.Value = (vsbPic.Maximum - vsbPic.LargeChange + 1) / 2
                hsbPic.Value = (hsbPic.Maximum - hsbPic.LargeChange + 1) / 2

            End If

        Catch
            MsgBox("Error whilst setting desktop background.", MsgBoxStyle.Exclamation, "Error!")
            ' Restores the flag in case the failure happened after it was cleared, so later clicks
            ' in the list still change the wallpaper.
            clickvar = True
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the file list from scratch for the folder in txtPixDir; lstFolders is cleared too
    ''' because it serves as readSubfolders' work queue.
    ''' </summary>
    Private Sub updateFileList()
        lstFile.Items.Clear()
        lstFolders.Items.Clear()
        readSubfolders(txtPixDir.Text)
    End Sub

    ''' <summary>
    ''' Adds every .jpg, .png, .jpeg, .bmp and .gif file in folder to lstFile, then, if subfolders
    ''' are included, queues and reads each subfolder.
    ''' </summary>
    Private Sub readSubfolders(ByVal folder As String)
        Dim ending As String
        Dim subdir As String
        Dim fname As String
        Dim d() As String
        Dim i As Integer

        Try

            ' A trailing separator is added so that both the Dir pattern and the stored full paths
            ' are built correctly.
            If Strings.Right(folder, 1) <> IO.Path.DirectorySeparatorChar Then folder = folder & IO.Path.DirectorySeparatorChar
            ' Dir keeps one enumeration shared by the whole program, and any new Dir(path) call
            ' restarts it. The file loop therefore finishes before any recursive call, which would
            ' otherwise cut this listing short.
            fname = Dir(folder, Microsoft.VisualBasic.FileAttribute.Normal)
            Do While fname <> ""
                ' The last four characters are tested, so ".jpeg" is matched by its tail "jpeg".
                ending = Strings.Right(fname, 4)
                If (ending = ".jpg") OrElse (ending = ".png") OrElse (ending = "jpeg") OrElse (ending = ".bmp") OrElse (ending = ".gif") Then
                    lstFile.Items.Add(folder & fname)
                End If
                fname = Dir()  ' Get next entry.
            Loop
        Catch ex As Exception
            MsgBox("Too many files or folders! Out of memory.", MsgBoxStyle.Exclamation, "DeskDeco 2")
            Exit Sub
        End Try

        ' Without subfolders only this folder's files are listed, and lstFolders stays empty.
        If Not chkIncludeSubfolders.Checked Then Exit Sub

        Try
            ' A folder that cannot be listed is skipped silently, and its files stay in the list.
            d = System.IO.Directory.GetDirectories(folder)
            For i = 0 To d.Length - 1
                subdir = d(i)
                lstFolders.Items.Add(subdir)
            Next
        Catch
        End Try


        Dim SubFolderName As String

        ' lstFolders is one work list shared by every level of recursion. Only the outermost call
        ' drains it, so nested calls just queue their subfolders and the recursion stays one level
        ' deep however many folders there are. Each folder is read exactly once.
        Static draining As Boolean
        If draining Then Exit Sub
        draining = True
        Do While lstFolders.Items.Count > 0
            SubFolderName = lstFolders.Items.Item(0).ToString
            lstFolders.Items.Remove(SubFolderName)

            readSubfolders(SubFolderName)
        Loop
        draining = False

    End Sub


    Private Sub chkCont_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCont.CheckStateChanged

        ' The shuffle timer runs only while the box is checked.
        If chkCont.CheckState = System.Windows.Forms.CheckState.Checked Then
            tmrCont.Enabled = True
        Else
            tmrCont.Enabled = False
        End If

    End Sub

    Private Sub cmdAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbout.Click

        ' Places the About window beside the main form, sharing its top edge.
        frmAbout.Top = Me.Top
        frmAbout.Left = Me.Left + Me.Width
        frmAbout.Show()

    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click

        dlgBrowse.SelectedPath = txtPixDir.Text
        If dlgBrowse.ShowDialog() = DialogResult.OK Then
            txtPixDir.Text = dlgBrowse.SelectedPath
            updateFileList()
        End If
    End Sub

    ''' <summary>
    ''' Discards unsaved edits by reloading every stored setting, then hides the form to the tray.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Dim displaymode As Integer

        ' Unlike Load, the fallback directory here is the full application path rather than its
        ' drive root.
        txtPixDir.Text = GetSetting(My.Application.Info.Title, "Settings", "Pic Directory", My.Application.Info.DirectoryPath)

        chkCont.CheckState = CType(CShort(GetSetting(My.Application.Info.Title, "Settings", "Shuffle", "0")), System.Windows.Forms.CheckState)
        txtCont.Text = GetSetting(My.Application.Info.Title, "Settings", "ShuffleTime", "5")
        chkIncludeSubfolders.CheckState = CType(CShort(GetSetting(My.Application.Info.Title, "Settings", "IncludeSubfolders", "0")), System.Windows.Forms.CheckState)


        ' The stored mode is used as an array index directly. Its default of 3 selects
        ' scale-to-screen.
        displaymode = CInt(GetSetting(My.Application.Info.Title, "Settings", "DisplayMode", "3"))

        optBackground(displaymode).Checked = True

        Me.Visible = False
        frmAbout.Close()

    End Sub

    Private Sub cmdDownWall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDownWall.Click
        Process.Start("http://wallpapers.example")
    End Sub

    ''' <summary>
    ''' Stores the current settings under the application title, then hides the form to the tray.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim i As Integer, displaymode As Integer

        displaymode = 0

        SaveSetting(My.Application.Info.Title, "Settings", "Pic Directory", txtPixDir.Text)
        SaveSetting(My.Application.Info.Title, "Settings", "Shuffle", CStr(chkCont.CheckState))
        SaveSetting(My.Application.Info.Title, "Settings", "ShuffleTime", txtCont.Text)
        SaveSetting(My.Application.Info.Title, "Settings", "IncludeSubfolders", CStr(chkIncludeSubfolders.CheckState))

        ' Starting at 1 leaves displaymode at 0 when the centre option is chosen. For example,
        ' with the stretch option checked, displaymode becomes 2.
        For i = 1 To 3
            If optBackground(i).Checked = True Then
                displaymode = i
            End If
        Next
        SaveSetting(My.Application.Info.Title, "Settings", "DisplayMode", CStr(displaymode))

        Me.Visible = False
        frmAbout.Close()
    End Sub

    ''' <summary>
    ''' Saves the current preview as a BMP in the picture folder under a name that is not yet taken.
    ''' </summary>
    Private Sub cmdSavePic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim length As Integer
        Dim tmpstr As String
        Dim dirstr As String
        Dim filename As String
        Dim i As Integer

        tmpstr = IO.Path.GetFileName(CStr(lstFile.SelectedItem))
        length = Len(tmpstr)

        ' Scans back from the end of the name to its last dot. For "sunset.jpg", length stops at
        ' 7, so Left(tmpstr, 6) gives "sunset".
        Do While (length >= 1)
            If Mid(tmpstr, length, 1) <> "." Then
                length = length - 1
            Else
                Exit Do
            End If
        Loop
        dirstr = txtPixDir.Text

        If Strings.Right(dirstr, 1) <> IO.Path.DirectorySeparatorChar Then dirstr = dirstr & IO.Path.DirectorySeparatorChar
        tmpstr = dirstr & Strings.Left(tmpstr, length - 1) & "deco"

        ' Tries sunsetdeco0.bmp, sunsetdeco1.bmp and so on until Dir finds no such file. Trim
        ' removes the leading space that Str puts before a positive number.
        Do
            filename = tmpstr & Trim(Str(i)) & ".bmp"
            i = i + 1
        Loop Until Dir(filename, Microsoft.VisualBasic.FileAttribute.Normal) = ""

        picTemp.Image.Save(filename, Imaging.ImageFormat.Bmp)

    End Sub

    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click

        DeskWall(True)

    End Sub

    ''' <summary>
    ''' Refuses to run a second copy, restores saved settings, builds the file list, sets a random
    ''' wallpaper at start-up and hides the form so only the tray icon shows.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        Dim exeName As String
        Dim displaymode As Integer

        ' Code to check for previous instance of DeskDeco 2

        exeName = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
        Dim strName As String = System.IO.Path.GetFileNameWithoutExtension(exeName)

        ' The count includes this process, so more than one means another copy with the same
        ' module name is running.
        If System.Diagnostics.Process.GetProcessesByName(strName).Length > 1 Then
            MsgBox("DeskDeco is already open. Please open program from system tray", MsgBoxStyle.Exclamation, "Previous instance detected!")
            Application.Exit()
            Exit Sub
        End If

        clickvar = True

        ' The default folder is the first three characters of the application path, which for a
        ' local path is its drive root.
        txtPixDir.Text = GetSetting(My.Application.Info.Title, "Settings", "Pic Directory", Strings.Left(My.Application.Info.DirectoryPath, 3))

        chkCont.CheckState = CType(CShort(GetSetting(My.Application.Info.Title, "Settings", "Shuffle", "0")), System.Windows.Forms.CheckState)
        txtCont.Text = GetSetting(My.Application.Info.Title, "Settings", "ShuffleTime", "5")
        chkIncludeSubfolders.CheckState = CType(CShort(GetSetting(My.Application.Info.Title, "Settings", "IncludeSubfolders", "1")), System.Windows.Forms.CheckState)

        ' Val turns a non-numeric stored value into 0 rather than throwing, and the range check
        ' below forces any out-of-range mode back to 3.
        displaymode = CInt(Val(GetSetting(My.Application.Info.Title, "Settings", "DisplayMode", "3")))

        optBackground(0) = _optBackground_0
        optBackground(1) = _optBackground_1
        optBackground(2) = _optBackground_2
        optBackground(3) = _optBackground_3

        If displaymode < 0 Or displaymode > 3 Then displaymode = 3
        ' Checking a button raises optBackground_CheckedChanged, which iterates optBackground.
        ' This is why the array is filled first.
        optBackground(displaymode).Checked = True

        ' The list must be filled before DeskWall picks a random entry from it.
        updateFileList()
        DeskWall(True)

        Me.Visible = False
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        ' The tray icon is hidden first, so that it leaves the tray before the program ends.
        trayIcon.Visible = False
        Application.Exit()
    End Sub

    Private Sub lstFile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstFile.SelectedIndexChanged

        If clickvar Then
            DeskWall(False)
        End If

    End Sub

    ''' <summary>
    ''' Fires for the button being unchecked as well as the one being checked, and only the checked
    ''' one acts. It finds the selected mode and writes the matching tile and style values.
    ''' </summary>
    Private Sub optBackground_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optBackground_0.CheckedChanged, _optBackground_1.CheckedChanged, _optBackground_2.CheckedChanged, _optBackground_3.CheckedChanged
        Dim index As Short
        Dim i As Integer
        Dim x As Integer

        Dim optButton As RadioButton

        If CBool(eventSender.Checked) Then
            index = 0
            i = 0
            For Each optButton In optBackground
                If optButton.Checked Then
                    index = CShort(i)
                End If
                i = i + 1
            Next


            x = index
            ' Scale-to-screen has no registry style of its own; ScaleIt already builds a
            ' screen-sized bitmap, so it is written as stretch.
            If x > 2 Then x = 2 ' for resize option, not available

            ' Centre is 0 and 0, Tile sets TileWallpaper to 1, and Stretch sets WallpaperStyle to 2.
            SetRegistryKey("TileWallpaper", Str(If(x = 1, 1, 0)))
            SetRegistryKey("WallpaperStyle", Str(If(x = 2, 2, 0)))

        End If

    End Sub

    ''' <summary>
    ''' Opens the current user's Control Panel\Desktop key for writing, stores Value as a string
    ''' under keyName, and closes the key.
    ''' </summary>
    Private Sub SetRegistryKey(ByVal keyName As String, ByVal Value As String)
        Dim Key As Microsoft.Win32.RegistryKey
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True)
        'Sets the values to the subkey
        Key.SetValue(keyName, Value)
        Key.Close()
    End Sub

    Private Sub tmrCont_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrCont.Tick
        ' Counts ticks, not seconds. With txtCont set to "5" the wallpaper changes on every fifth
        ' tick, and non-numeric text gives 0, so it changes on every tick.
        ShuffleCounter = CShort(ShuffleCounter + 1)
        If ShuffleCounter >= Val(txtCont.Text) Then
            DeskWall(True)
            ShuffleCounter = 0
        End If

    End Sub

    ''' <summary>
    ''' Covers the preview with a half-transparent layer (alpha 128 of 255) of the given colour,
    ''' drawn onto a new bitmap of the same size that then replaces the preview image.
    ''' </summary>
    Public Sub tint(ByRef r As Short, ByRef g As Short, ByRef b As Short, ByRef drmod As Short)

        Dim horzscale As Integer
        Dim vertscale As Integer
        Dim tempcolor As Integer
        Dim NewImage As Graphics

        vertscale = picTemp.Height
        horzscale = picTemp.Width

        ' RGB packs the channels in the OLE colour order, so FromOle is used below to turn it back
        ' into a Color.
        tempcolor = RGB(r, g, b)

        picSwap.Image = New Bitmap(horzscale, vertscale)

        NewImage = Graphics.FromImage(picSwap.Image)
        NewImage.DrawImage(picTemp.Image, 0, 0, horzscale, vertscale)
        NewImage.FillRectangle(New SolidBrush(Color.FromArgb(128, ColorTranslator.FromOle(tempcolor))), 0, 0, horzscale, vertscale)
        NewImage.Dispose()
        picTemp.Image.Dispose()
        picTemp.Image = picSwap.Image

        picSwap.Image = Nothing

    End Sub

    Private Sub hsbPic_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles hsbPic.Scroll
        ' One scroll unit moves the preview 100 pixels, and a negative offset slides the picture
        ' left inside its frame.
        picTemp.Left = eventArgs.NewValue * -100
    End Sub

    Private Sub vsbPic_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles vsbPic.Scroll
        picTemp.Top = eventArgs.NewValue * -100
    End Sub

    Private Sub hsbPic_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsbPic.ValueChanged
        ' ValueChanged also handles changes made in code, such as the centring in DeskWall, which
        ' do not raise Scroll.
        picTemp.Left = hsbPic.Value * -100
    End Sub

    Private Sub vsbPic_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbPic.ValueChanged
        picTemp.Top = vsbPic.Value * -100
    End Sub

    Private Sub trayIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trayIcon.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        ' Restores the form from the tray at a fixed height of 250 pixels.
        Me.Height = 250
    End Sub

    ''' <summary>
    ''' Shows the full path as a tooltip only when the item under the mouse is too wide for the
    ''' list, and clears the tooltip otherwise.
    ''' </summary>
    Private Sub lstFile_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFile.MouseMove
        Dim mousePos As Point
        Dim iIndex As Integer
        Dim sValue As String
        Dim gg As Graphics
        Dim sizeText As SizeF
        mousePos = Me.lstFile.PointToClient( _
            System.Windows.Forms.Control.MousePosition)
        ' See if mouse is actually over an item.
        iIndex = Me.lstFile.IndexFromPoint(mousePos)
        If iIndex > -1 Then
            ' The mouse is over an item.
            ' Determine if item is over width limit.
            sValue = Me.lstFile.Items.Item(iIndex).ToString()
            gg = Me.lstFile.CreateGraphics()
            sizeText = gg.MeasureString(sValue, Me.lstFile.Font)
            If sizeText.Width > Me.lstFile.ClientRectangle.Width Then
                ' If item's width is wider than
                ' control. show ToolTip.
                Me.ToolTip1.SetToolTip( _
                    Me.lstFile, sValue)
            Else
                Me.ToolTip1.SetToolTip(Me.lstFile, "")
            End If
            gg.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Min is inclusive and Max exclusive. Because the generator is Static, it is created once and
    ''' kept across calls.
    ''' </summary>
    Public Function GetRandom(ByVal Min As Integer, ByVal Max As Integer) As Integer

        ' by making Generator static, we preserve the same instance '
        ' (i.e., do not create new instances with the same seed over and over) '
        ' between calls '
        Static Generator As System.Random = New System.Random()
        Return Generator.Next(Min, Max)

    End Function
    ''' <summary>
    ''' Switching subfolder inclusion rebuilds the list at once, so the next random pick uses the
    ''' new scope.
    ''' </summary>
    Private Sub chkIncludeSubfolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeSubfolders.CheckedChanged
        updateFileList()
    End Sub

    ''' <summary>
    ''' Adds an asterisk to the window title, marking the settings as edited.
    ''' </summary>
    Private Sub settingsChanged()
        Me.Text = "Sam Rowe's DeskDeco *"
    End Sub

End Class
