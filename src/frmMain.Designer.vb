<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
#Region "Windows Form Designer generated code "
    Public WithEvents _optBackground_3 As System.Windows.Forms.RadioButton
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents picSwap As System.Windows.Forms.PictureBox
    Public WithEvents _optBackground_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optBackground_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optBackground_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblCont As System.Windows.Forms.Label
    Public WithEvents tmrCont As System.Windows.Forms.Timer
    Public WithEvents txtCont As System.Windows.Forms.TextBox
    Public WithEvents chkCont As System.Windows.Forms.CheckBox
    Public WithEvents hsbPic As System.Windows.Forms.HScrollBar
    Public WithEvents vsbPic As System.Windows.Forms.VScrollBar
    Public WithEvents picTemp As System.Windows.Forms.PictureBox
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents txtPixDir As System.Windows.Forms.TextBox
    Friend WithEvents cmdDownWall As System.Windows.Forms.Button
    Friend WithEvents lblPixDir As System.Windows.Forms.Label
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdAbout As System.Windows.Forms.Button
    Friend WithEvents dlgBrowse As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lstFile As System.Windows.Forms.ListBox
    Friend WithEvents trayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents lstFolders As System.Windows.Forms.ListBox
    Friend WithEvents chkIncludeSubfolders As System.Windows.Forms.CheckBox
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._optBackground_3 = New System.Windows.Forms.RadioButton
        Me.picSwap = New System.Windows.Forms.PictureBox
        Me._optBackground_2 = New System.Windows.Forms.RadioButton
        Me._optBackground_1 = New System.Windows.Forms.RadioButton
        Me._optBackground_0 = New System.Windows.Forms.RadioButton
        Me.lblCont = New System.Windows.Forms.Label
        Me.tmrCont = New System.Windows.Forms.Timer(Me.components)
        Me.txtCont = New System.Windows.Forms.TextBox
        Me.chkCont = New System.Windows.Forms.CheckBox
        Me.hsbPic = New System.Windows.Forms.HScrollBar
        Me.vsbPic = New System.Windows.Forms.VScrollBar
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.picTemp = New System.Windows.Forms.PictureBox
        Me.txtPixDir = New System.Windows.Forms.TextBox
        Me.cmdDownWall = New System.Windows.Forms.Button
        Me.lblPixDir = New System.Windows.Forms.Label
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdTest = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdAbout = New System.Windows.Forms.Button
        Me.dlgBrowse = New System.Windows.Forms.FolderBrowserDialog
        Me.lstFile = New System.Windows.Forms.ListBox
        Me.trayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lstFolders = New System.Windows.Forms.ListBox
        Me.chkIncludeSubfolders = New System.Windows.Forms.CheckBox
        CType(Me.picSwap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.picTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_optBackground_3
        '
        Me._optBackground_3.BackColor = System.Drawing.SystemColors.Control
        Me._optBackground_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBackground_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBackground_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBackground_3.Location = New System.Drawing.Point(505, 5)
        Me._optBackground_3.Name = "_optBackground_3"
        Me._optBackground_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBackground_3.Size = New System.Drawing.Size(67, 19)
        Me._optBackground_3.TabIndex = 10
        Me._optBackground_3.TabStop = True
        Me._optBackground_3.Text = "&Resize"
        Me._optBackground_3.UseVisualStyleBackColor = False
        '
        'picSwap
        '
        Me.picSwap.BackColor = System.Drawing.Color.Black
        Me.picSwap.Cursor = System.Windows.Forms.Cursors.Default
        Me.picSwap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSwap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picSwap.Location = New System.Drawing.Point(580, 8)
        Me.picSwap.Name = "picSwap"
        Me.picSwap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picSwap.Size = New System.Drawing.Size(33, 41)
        Me.picSwap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSwap.TabIndex = 24
        Me.picSwap.TabStop = False
        '
        '_optBackground_2
        '
        Me._optBackground_2.BackColor = System.Drawing.SystemColors.Control
        Me._optBackground_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBackground_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBackground_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBackground_2.Location = New System.Drawing.Point(505, 23)
        Me._optBackground_2.Name = "_optBackground_2"
        Me._optBackground_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBackground_2.Size = New System.Drawing.Size(67, 19)
        Me._optBackground_2.TabIndex = 12
        Me._optBackground_2.TabStop = True
        Me._optBackground_2.Text = "&Stretch"
        Me._optBackground_2.UseVisualStyleBackColor = False
        '
        '_optBackground_1
        '
        Me._optBackground_1.BackColor = System.Drawing.SystemColors.Control
        Me._optBackground_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBackground_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBackground_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBackground_1.Location = New System.Drawing.Point(433, 23)
        Me._optBackground_1.Name = "_optBackground_1"
        Me._optBackground_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBackground_1.Size = New System.Drawing.Size(67, 19)
        Me._optBackground_1.TabIndex = 11
        Me._optBackground_1.TabStop = True
        Me._optBackground_1.Text = "T&ile"
        Me._optBackground_1.UseVisualStyleBackColor = False
        '
        '_optBackground_0
        '
        Me._optBackground_0.BackColor = System.Drawing.SystemColors.Control
        Me._optBackground_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBackground_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBackground_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBackground_0.Location = New System.Drawing.Point(433, 5)
        Me._optBackground_0.Name = "_optBackground_0"
        Me._optBackground_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBackground_0.Size = New System.Drawing.Size(67, 19)
        Me._optBackground_0.TabIndex = 9
        Me._optBackground_0.TabStop = True
        Me._optBackground_0.Text = "&Centre"
        Me._optBackground_0.UseVisualStyleBackColor = False
        '
        'lblCont
        '
        Me.lblCont.AutoSize = True
        Me.lblCont.Location = New System.Drawing.Point(194, 33)
        Me.lblCont.Name = "lblCont"
        Me.lblCont.Size = New System.Drawing.Size(44, 14)
        Me.lblCont.TabIndex = 3
        Me.lblCont.Text = "minutes"
        '
        'tmrCont
        '
        Me.tmrCont.Interval = 60000
        '
        'txtCont
        '
        Me.txtCont.AcceptsReturn = True
        Me.txtCont.BackColor = System.Drawing.SystemColors.Window
        Me.txtCont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCont.Location = New System.Drawing.Point(163, 29)
        Me.txtCont.MaxLength = 0
        Me.txtCont.Name = "txtCont"
        Me.txtCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCont.Size = New System.Drawing.Size(25, 20)
        Me.txtCont.TabIndex = 4
        Me.txtCont.Text = "5"
        '
        'chkCont
        '
        Me.chkCont.BackColor = System.Drawing.SystemColors.Control
        Me.chkCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCont.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCont.Location = New System.Drawing.Point(8, 32)
        Me.chkCont.Name = "chkCont"
        Me.chkCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCont.Size = New System.Drawing.Size(158, 17)
        Me.chkCont.TabIndex = 2
        Me.chkCont.Text = "S&huffle continuously every"
        Me.chkCont.UseVisualStyleBackColor = False
        '
        'hsbPic
        '
        Me.hsbPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbPic.LargeChange = 1
        Me.hsbPic.Location = New System.Drawing.Point(228, 193)
        Me.hsbPic.Maximum = 32767
        Me.hsbPic.Name = "hsbPic"
        Me.hsbPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbPic.Size = New System.Drawing.Size(185, 17)
        Me.hsbPic.TabIndex = 8
        Me.hsbPic.TabStop = True
        '
        'vsbPic
        '
        Me.vsbPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbPic.LargeChange = 1
        Me.vsbPic.Location = New System.Drawing.Point(413, 52)
        Me.vsbPic.Maximum = 32767
        Me.vsbPic.Name = "vsbPic"
        Me.vsbPic.Size = New System.Drawing.Size(17, 158)
        Me.vsbPic.TabIndex = 7
        Me.vsbPic.TabStop = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.picTemp)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(229, 52)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(201, 158)
        Me.Frame1.TabIndex = 22
        '
        'picTemp
        '
        Me.picTemp.BackColor = System.Drawing.SystemColors.Control
        Me.picTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTemp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTemp.Location = New System.Drawing.Point(0, 0)
        Me.picTemp.Name = "picTemp"
        Me.picTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTemp.Size = New System.Drawing.Size(201, 121)
        Me.picTemp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTemp.TabIndex = 23
        Me.picTemp.TabStop = False
        '
        'txtPixDir
        '
        Me.txtPixDir.AcceptsReturn = True
        Me.txtPixDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtPixDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPixDir.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPixDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPixDir.Location = New System.Drawing.Point(103, 7)
        Me.txtPixDir.MaxLength = 0
        Me.txtPixDir.Name = "txtPixDir"
        Me.txtPixDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPixDir.Size = New System.Drawing.Size(294, 20)
        Me.txtPixDir.TabIndex = 1
        Me.txtPixDir.Text = "C:\Download\"
        '
        'cmdDownWall
        '
        Me.cmdDownWall.Location = New System.Drawing.Point(436, 97)
        Me.cmdDownWall.Name = "cmdDownWall"
        Me.cmdDownWall.Size = New System.Drawing.Size(127, 23)
        Me.cmdDownWall.TabIndex = 27
        Me.cmdDownWall.Text = "Download &Wallpaper"
        Me.cmdDownWall.UseVisualStyleBackColor = True
        '
        'lblPixDir
        '
        Me.lblPixDir.AutoSize = True
        Me.lblPixDir.Location = New System.Drawing.Point(8, 10)
        Me.lblPixDir.Name = "lblPixDir"
        Me.lblPixDir.Size = New System.Drawing.Size(89, 14)
        Me.lblPixDir.TabIndex = 28
        Me.lblPixDir.Text = "Wall&paper folder:"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(403, 6)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(24, 23)
        Me.cmdBrowse.TabIndex = 29
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(436, 126)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(58, 23)
        Me.cmdOK.TabIndex = 31
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(436, 156)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(58, 23)
        Me.cmdCancel.TabIndex = 32
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(505, 127)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(58, 23)
        Me.cmdTest.TabIndex = 33
        Me.cmdTest.Text = "&Test"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(505, 156)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(58, 23)
        Me.cmdExit.TabIndex = 34
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdAbout
        '
        Me.cmdAbout.Location = New System.Drawing.Point(505, 185)
        Me.cmdAbout.Name = "cmdAbout"
        Me.cmdAbout.Size = New System.Drawing.Size(58, 23)
        Me.cmdAbout.TabIndex = 35
        Me.cmdAbout.Text = "&About"
        Me.cmdAbout.UseVisualStyleBackColor = True
        '
        'dlgBrowse
        '
        Me.dlgBrowse.ShowNewFolderButton = False
        '
        'lstFile
        '
        Me.lstFile.FormattingEnabled = True
        Me.lstFile.ItemHeight = 14
        Me.lstFile.Location = New System.Drawing.Point(8, 52)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.Size = New System.Drawing.Size(215, 158)
        Me.lstFile.TabIndex = 36
        '
        'trayIcon
        '
        Me.trayIcon.Icon = CType(resources.GetObject("trayIcon.Icon"), System.Drawing.Icon)
        Me.trayIcon.Text = "DeskDeco 2"
        Me.trayIcon.Visible = True
        '
        'lstFolders
        '
        Me.lstFolders.FormattingEnabled = True
        Me.lstFolders.ItemHeight = 14
        Me.lstFolders.Location = New System.Drawing.Point(59, 52)
        Me.lstFolders.Name = "lstFolders"
        Me.lstFolders.Size = New System.Drawing.Size(120, 88)
        Me.lstFolders.TabIndex = 37
        Me.lstFolders.Visible = False
        '
        'chkIncludeSubfolders
        '
        Me.chkIncludeSubfolders.AutoSize = True
        Me.chkIncludeSubfolders.Location = New System.Drawing.Point(245, 31)
        Me.chkIncludeSubfolders.Name = "chkIncludeSubfolders"
        Me.chkIncludeSubfolders.Size = New System.Drawing.Size(116, 18)
        Me.chkIncludeSubfolders.TabIndex = 38
        Me.chkIncludeSubfolders.Text = "Include Sub&folders"
        Me.chkIncludeSubfolders.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(575, 220)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkIncludeSubfolders)
        Me.Controls.Add(Me.lstFolders)
        Me.Controls.Add(Me.lstFile)
        Me.Controls.Add(Me.cmdAbout)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.lblPixDir)
        Me.Controls.Add(Me.cmdDownWall)
        Me.Controls.Add(Me._optBackground_3)
        Me.Controls.Add(Me.picSwap)
        Me.Controls.Add(Me._optBackground_2)
        Me.Controls.Add(Me._optBackground_1)
        Me.Controls.Add(Me._optBackground_0)
        Me.Controls.Add(Me.lblCont)
        Me.Controls.Add(Me.txtCont)
        Me.Controls.Add(Me.chkCont)
        Me.Controls.Add(Me.hsbPic)
        Me.Controls.Add(Me.vsbPic)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtPixDir)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Sam Rowe's DeskDeco"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.picSwap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.picTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
