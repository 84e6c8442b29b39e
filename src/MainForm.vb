' Lets the user apply either one chosen image or a folder of hourly images as the desktop
' wallpaper, and hides the window in the tray when it is minimized. A single image goes from the
' browse button through wallpaperFileName and textbox1 into Wallpaper.SetDesktopWallpaper, using
' the style picked in ComboBox1. A folder goes through textbox1 into TextBox2. SetHourWallpaper
' then applies the file named after the current hour, once when cycling starts and again on every
' Timer1 tick. FormClosing saves fields, control state and the timer flag to My.Settings, and Load
' reads them back; a shortcut in the Startup folder decides the startup menu checks.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports System.Reflection
Public Class MainForm
    ''' <summary>
    ''' Named mutex created in MainForm_Load with initiallyOwned False; the field keeps the
    ''' reference alive for the form's lifetime.
    ''' </summary>
    Dim siMutex As System.Threading.Mutex
    ''' <summary>
    ''' Path of the single image picked in the browse dialog; btnSetWallpaper applies it only when
    ''' it is non-empty and textbox1 still equals OpenFileDialog1.FileName.
    ''' </summary>
    Dim wallpaperFileName As String = Nothing
    Dim osVer As System.Version = Environment.OSVersion.Version

    ''' <summary>
    ''' Saves the form's state so MainForm_Load can restore it. The tekstbox key is written twice:
    ''' first with textbox1, then, if hourly cycling is off, overwritten with wallpaperFileName, so
    ''' what is stored depends on Timer1.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.tekstbox = textbox1.Text
        ' With the timer off, single-image mode is the one in use, so its dialog path and chosen
        ' file are the values kept.
        If Timer1.Enabled = False Then
            My.Settings.obicnapozadina = OpenFileDialog1.FileName
            My.Settings.tekstbox = wallpaperFileName
        End If

        My.Settings.tekstboxx = TextBox2.Text
        ' Path of the image for the hour of closing. For example, closing at 14:20 with TextBox2 =
        ' C:\W gives C:\W\change14.bmp, which Load shows as the preview next time.
        My.Settings.lastchangeimage = Path.Combine(TextBox2.Text, "change" & DateTime.Now.Hour & ".bmp")
        My.Settings.lastimage = OpenFileDialog1.FileName

        My.Settings.tajmer = Timer1.Enabled
        ' Snapshot of the registry wallpaper. Load compares against it, so if anything else
        ' changed the wallpaper while the program was closed, cycling is not resumed.
        My.Settings.pozadinaregistri = GetCurrentWallpaper()
        My.Settings.proba = WindowState
        My.Settings.windowleft = Me.Location
        My.Settings.kvacicaload = LoadAtStartupToolStripMenuItem.Checked
        My.Settings.kvacicane = DontLoadAtStartupToolStripMenuItem.Checked
        My.Settings.kombo = ComboBox1.SelectedItem
        My.Settings.batnenabled = Button4.Enabled
        ' Writes the assignments above to the user settings store; without this call they are lost
        ' when the process ends.
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Minimizing removes the window and its taskbar button, leaving only the tray icon; the tray
    ''' double-click and the Show menu item bring it back.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then
            ' Hide the form and show the NotifyIcon
            Me.ShowInTaskbar = False
            Me.Visible = False
            NotifyIcon1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Centers the form through StartPosition; it is called only from MainForm_Load.
    ''' </summary>
    Private Sub loadwindowposition()
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' Restores state in a fixed order: window state, single-image fields, preview, folder, timer
    ''' resume, startup menu checks, style list, then Button4. The timer check needs TextBox2 filled
    ''' first, because SetHourWallpaper reads the folder from it.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        siMutex = New System.Threading.Mutex(False, "TalsaVan.Wpapers")
        ' Re-reads the stored settings, discarding any values changed in memory.
        My.Settings.Reload() 'old settings

        WindowState = My.Settings.proba
        loadwindowposition()

        ' textbox1, the dialog's FileName and wallpaperFileName all get the stored image path.
        ' This lets btnSetWallpaper's equality test pass again without browsing.
        textbox1.Text = My.Settings.tekstbox
        OpenFileDialog1.FileName = My.Settings.obicnapozadina
        wallpaperFileName = My.Settings.tekstbox
        Dim img As String = My.Settings.lastimage
        ' Two preview candidates are tried in turn; when the hourly image exists it replaces the
        ' single image, so it wins.
        If File.Exists(img) Then
            picturebox1.Image = Image.FromFile(img)
        End If
        ' If no single image was stored, textbox1 falls back to the folder path, which Button4 can
        ' then use to start cycling.
        If String.IsNullOrEmpty(textbox1.Text) Then textbox1.Text = My.Settings.tekstboxx
        Dim imgss As String = My.Settings.lastchangeimage
        If File.Exists(imgss) Then
            picturebox1.Image = Image.FromFile(imgss)
        End If
        TextBox2.Text = My.Settings.tekstboxx
        ' Cycling resumes only if it was on at close and the registry wallpaper still equals the
        ' saved snapshot. And does not short-circuit, so GetCurrentWallpaper is called even when
        ' tajmer is False.
        If My.Settings.tajmer = True And GetCurrentWallpaper() = My.Settings.pozadinaregistri Then
            Timer1.Enabled = My.Settings.tajmer
            SetHourWallpaper()
        End If
        ' The checks are first restored from settings and made exclusive, then overridden by
        ' whether wpapers.lnk exists, so the shortcut file decides the final state.
        LoadAtStartupToolStripMenuItem.Checked = My.Settings.kvacicaload
        DontLoadAtStartupToolStripMenuItem.Checked = My.Settings.kvacicane
        If My.Settings.kvacicaload = True Then
            DontLoadAtStartupToolStripMenuItem.Checked = False
        End If
        If My.Settings.kvacicane = True Then
            LoadAtStartupToolStripMenuItem.Checked = False
        End If
        Dim shStartupFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup)
        Dim shName As String = shStartupFolder + "\wpapers.lnk"
        If File.Exists(shName) = True Then
            DontLoadAtStartupToolStripMenuItem.Checked = False
            LoadAtStartupToolStripMenuItem.Checked = True
        Else
            DontLoadAtStartupToolStripMenuItem.Checked = True
            LoadAtStartupToolStripMenuItem.Checked = False
        End If

        ' SessionEnding is a static system event. Its handler closes the form, so FormClosing
        ' still saves settings when the user logs off or shuts down.
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf Handler_SessionEnding

        ' Fill and Fit are removed from the list where they are unsupported, so
        ' SelectedWallpaperStyle never returns them on those systems.
        If Wallpaper.SupportFitFillWallpaperStyles = False Then
            ComboBox1.Items.Remove("Fill")
            ComboBox1.Items.Remove("Fit")
        End If
        ' If the stored item is not in the list, as on first run or after Fill/Fit were removed,
        ' SelectedItem stays Nothing and the first entry is chosen.
        ComboBox1.SelectedItem = My.Settings.kombo
        If ComboBox1.SelectedItem = Nothing Then
            ComboBox1.SelectedIndex = 0
        End If
        ' Button4 starts cycling, so it is disabled while the timer runs and enabled otherwise.
        If Timer1.Enabled = True Then
            Button4.Enabled = False
            Exit Sub
        Else
            Button4.Enabled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Closes the form only for logoff or system shutdown; any other reason leaves it open.
    ''' </summary>
    Public Sub Handler_SessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        If e.Reason = Microsoft.Win32.SessionEndReasons.Logoff Then
            Close()
        ElseIf e.Reason = Microsoft.Win32.SessionEndReasons.SystemShutdown Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the WallPaper value under HKCU\Control Panel\Desktop in read-only mode. If the key or
    ''' the value is absent, OpenSubKey or GetValue returns Nothing and the following member access
    ''' throws.
    ''' </summary>
    Private Function GetCurrentWallpaper() As String
        Dim regKey As RegistryKey
        Dim regValue As String

        'open the key
        regKey = Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", False)
        'get the value
        regValue = regKey.GetValue("WallPaper").ToString
        'close the key
        regKey.Close()

        Return regValue

    End Function

    ''' <summary>
    ''' Cancel changes nothing. On OK the field, textbox1 and the preview are updated together,
    ''' which keeps btnSetWallpaper's equality test true. Image.FromFile keeps the file open for as
    ''' long as the image is displayed.
    ''' </summary>
    Private Sub btnBrowseWallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseWallpaper.Click
        If System.Windows.Forms.DialogResult.OK = OpenFileDialog1.ShowDialog Then
            wallpaperFileName = OpenFileDialog1.FileName
            textbox1.Text = wallpaperFileName
            picturebox1.Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Maps the combo text to a style by exact string match. Any other text falls through with no
    ''' Return, so the property yields the default value of WallpaperStyle.
    ''' </summary>
    Private ReadOnly Property SelectedWallpaperStyle() As WallpaperStyle
        Get

            If ComboBox1.SelectedItem = "Fill" Then

                Return WallpaperStyle.Fill

            ElseIf ComboBox1.SelectedItem = "Tile" Then

                Return WallpaperStyle.Tile

            ElseIf ComboBox1.SelectedItem = "Fit" Then

                Return WallpaperStyle.Fit

            ElseIf ComboBox1.SelectedItem = "Stretch" Then

                Return WallpaperStyle.Stretch

            ElseIf ComboBox1.SelectedItem = "Center" Then

                Return WallpaperStyle.Center

            End If

        End Get

    End Property

    ''' <summary>
    ''' Applies the single image with the combo's style. If textbox1 was edited by hand, or replaced
    ''' by a folder from Button3, the equality test fails and nothing happens. On success, hourly
    ''' cycling stops and Button4 is enabled again.
    ''' </summary>
    Private Sub btnSetWallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetWallpaper.Click
        ' And evaluates both operands, so the textbox comparison runs even when wallpaperFileName
        ' is empty.
        If Not String.IsNullOrEmpty(wallpaperFileName) And textbox1.Text = OpenFileDialog1.FileName Then
            Wallpaper.SetDesktopWallpaper(wallpaperFileName, SelectedWallpaperStyle)
            TextBox2.Text = textbox1.Text
            Timer1.Enabled = False
            Button4.Enabled = True
        End If
    End Sub

#Region "Wallpapers changing"

    ''' <summary>
    ''' Style used by hourly cycling, independent of ComboBox1. For example, version 6.0 is below
    ''' 6.1 and gets Stretch, while 6.1 or 10.0 gets Fill.
    ''' </summary>
    Private ReadOnly Property DefaultWallpaperStyle() As WallpaperStyle

        Get
            'Check to see if the version of windows is Windows 7 or higher
            Dim win7 As New Version(6, 1) 'check to see if the version is 6.1 or higher (Windows 7 = 6.1)
            If System.Environment.OSVersion.Version >= win7 Then
                Return WallpaperStyle.Fill
            Else
                Return WallpaperStyle.Stretch
            End If

        End Get

    End Property

#End Region

    ''' <summary>
    ''' Accepts a folder only if seven zip packages in it pass one by one. Each must exist, open
    ''' with its own password, and have a password.txt whose first line equals that password. Only
    ''' when all seven pass do the folder path go into textbox1 and the preview load. Any failing
    ''' step shows the same warning; a ZipException from any step shows the corrupt-package message,
    ''' and other exceptions are not caught here.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim FBD As New FolderBrowserDialog
        FBD.ShowDialog()

        Dim readfile As StreamReader
        Dim c As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim s As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Str As System.IO.FileStream
        Dim zipId As ICSharpCode.SharpZipLib.Zip.ZipFile

        Dim readfilee As StreamReader
        Dim cc As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim ss As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Strr As System.IO.FileStream
        Dim zipIdd As ICSharpCode.SharpZipLib.Zip.ZipFile

        Dim readfileee As StreamReader
        Dim ccc As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim sss As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Strrr As System.IO.FileStream
        Dim zipIddd As ICSharpCode.SharpZipLib.Zip.ZipFile

        Dim readfileeee As StreamReader
        Dim cccc As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim ssss As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Strrrr As System.IO.FileStream
        Dim zipIdddd As ICSharpCode.SharpZipLib.Zip.ZipFile

        Dim readfileeeee As StreamReader
        Dim ccccc As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim sssss As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Strrrrr As System.IO.FileStream
        Dim zipIddddd As ICSharpCode.SharpZipLib.Zip.ZipFile

        Dim readfileeeeee As StreamReader
        Dim cccccc As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim ssssss As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Strrrrrr As System.IO.FileStream
        Dim zipIdddddd As ICSharpCode.SharpZipLib.Zip.ZipFile

        Dim readfileeeeeee As StreamReader
        Dim ccccccc As ICSharpCode.SharpZipLib.Zip.ZipEntry
        Dim sssssss As ICSharpCode.SharpZipLib.Zip.ZipInputStream
        Dim Strrrrrrr As System.IO.FileStream
        Dim zipIddddddd As ICSharpCode.SharpZipLib.Zip.ZipFile
        ' Cancelling leaves SelectedPath empty, and VB treats an empty string as equal to Nothing,
        ' so a cancelled dialog skips everything.
        If Not FBD.SelectedPath = Nothing Then
            ' Dir returns an empty string when no file matches, so a length of zero means the
            ' package is missing.
            If Not Len(Dir(FBD.SelectedPath & "\winxp.zip")) = 0 Then
                Try

                    s = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\winxp.zip"))
                    Str = New System.IO.FileStream(FBD.SelectedPath & "\winxp.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    ' The password is set on the ZipFile before its entry stream is opened,
                    ' because it is needed to read an encrypted entry.
                    zipId = New ICSharpCode.SharpZipLib.Zip.ZipFile(Str)
                    zipId.Password = "winxp"
                    ' The ZipEntry is built from a name only, so the archive looks up password.txt
                    ' by name; if that entry is missing, GetInputStream throws a ZipException that
                    ' is caught below.
                    c = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                    readfile = New StreamReader(zipId.GetInputStream(c))
                    If readfile.ReadLine = "winxp" Then
                        If Not Len(Dir(FBD.SelectedPath & "\longhorn.zip")) = 0 Then
                            ss = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\longhorn.zip"))
                            Strr = New System.IO.FileStream(FBD.SelectedPath & "\longhorn.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            zipIdd = New ICSharpCode.SharpZipLib.Zip.ZipFile(Strr)
                            zipIdd.Password = "longhorn"
                            cc = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                            readfilee = New StreamReader(zipIdd.GetInputStream(cc))
                            If readfilee.ReadLine = "longhorn" Then
                                If Not Len(Dir(FBD.SelectedPath & "\win7.zip")) = 0 Then
                                    sss = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\win7.zip"))
                                    Strrr = New System.IO.FileStream(FBD.SelectedPath & "\win7.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                    zipIddd = New ICSharpCode.SharpZipLib.Zip.ZipFile(Strrr)
                                    zipIddd.Password = "win7"
                                    ccc = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                                    readfileee = New StreamReader(zipIddd.GetInputStream(ccc))
                                    If readfileee.ReadLine = "win7" Then
                                        If Not Len(Dir(FBD.SelectedPath & "\win8.zip")) = 0 Then
                                            ssss = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\win8.zip"))
                                            Strrrr = New System.IO.FileStream(FBD.SelectedPath & "\win8.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                            zipIdddd = New ICSharpCode.SharpZipLib.Zip.ZipFile(Strrrr)
                                            zipIdddd.Password = "win8"
                                            cccc = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                                            readfileeee = New StreamReader(zipIdddd.GetInputStream(cccc))
                                            If readfileeee.ReadLine = "win8" Then
                                                If Not Len(Dir(FBD.SelectedPath & "\win81.zip")) = 0 Then
                                                    sssss = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\win81.zip"))
                                                    Strrrrr = New System.IO.FileStream(FBD.SelectedPath & "\win81.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                                    zipIddddd = New ICSharpCode.SharpZipLib.Zip.ZipFile(Strrrrr)
                                                    zipIddddd.Password = "win81"
                                                    ccccc = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                                                    readfileeeee = New StreamReader(zipIddddd.GetInputStream(ccccc))
                                                    If readfileeeee.ReadLine = "win81" Then
                                                        If Not Len(Dir(FBD.SelectedPath & "\win10.zip")) = 0 Then
                                                            ssssss = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\win10.zip"))
                                                            Strrrrrr = New System.IO.FileStream(FBD.SelectedPath & "\win10.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                                            zipIdddddd = New ICSharpCode.SharpZipLib.Zip.ZipFile(Strrrrrr)
                                                            zipIdddddd.Password = "win10"
                                                            cccccc = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                                                            readfileeeeee = New StreamReader(zipIdddddd.GetInputStream(cccccc))
                                                            If readfileeeeee.ReadLine = "win10" Then
                                                                If Not Len(Dir(FBD.SelectedPath & "\sevens.zip")) = 0 Then
                                                                    sssssss = New ICSharpCode.SharpZipLib.Zip.ZipInputStream(File.OpenRead(FBD.SelectedPath + "\sevens.zip"))
                                                                    Strrrrrrr = New System.IO.FileStream(FBD.SelectedPath & "\sevens.zip", System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                                                    zipIddddddd = New ICSharpCode.SharpZipLib.Zip.ZipFile(Strrrrrrr)
                                                                    zipIddddddd.Password = "sevens"
                                                                    ccccccc = New ICSharpCode.SharpZipLib.Zip.ZipEntry("password.txt")
                                                                    readfileeeeeee = New StreamReader(zipIddddddd.GetInputStream(ccccccc))
                                                                    If readfileeeeeee.ReadLine = "sevens" Then
                                                                        ' textbox1 now holds a folder rather than a file,
                                                                        ' which is what Button4 requires before it starts
                                                                        ' cycling.
                                                                        textbox1.Text = FBD.SelectedPath
                                                                        Try

                                                                            ' Preview image inside the package folder; if it is
                                                                            ' missing, the folder is still accepted and the old
                                                                            ' preview stays.
                                                                            picturebox1.Image = System.Drawing.Image.FromFile(FBD.SelectedPath + "\Wallpapers\original\events.jpg")
                                                                        Catch ex As System.IO.FileNotFoundException
                                                                        End Try
                                                                    Else
                                                                        MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                                        readfileeeeeee.Close()
                                                                    End If
                                                                Else
                                                                    MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                                    readfileeeeee.Close()
                                                                End If
                                                            Else
                                                                MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                                readfileeeeee.Close()
                                                            End If
                                                        Else
                                                            MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                            readfileeeee.Close()
                                                        End If
                                                    Else
                                                        MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                        readfileeeee.Close()
                                                    End If
                                                Else
                                                    MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                    readfileeee.Close()
                                                End If
                                            Else
                                                MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                                readfileeee.Close()
                                            End If
                                        Else
                                            MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                            readfileee.Close()
                                        End If
                                    Else
                                        MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        readfilee.Close()
                                    End If
                                Else
                                    MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                            Else
                                MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        Else
                            MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            readfile.Close()
                        End If
                    Else
                        MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Catch ex As ICSharpCode.SharpZipLib.Zip.ZipException
                    ' Reached from any package in the chain, so it does not say which of the seven
                    ' failed.
                    MessageBox.Show("The file is not a ZIP package or is corrupted.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Else
                ' Reached when the first package is not in the folder.
                MessageBox.Show("You can only load desktop wallpapers from the original packages.", "TalsaVan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Starts hourly cycling only when textbox1 is non-empty and not an existing file, such as a
    ''' folder path. If it names an existing file, nothing happens and no message is shown.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Not String.IsNullOrEmpty(textbox1.Text) Then
            If Not File.Exists(textbox1.Text) Then
                TextBox2.Text = textbox1.Text
                Timer1.Enabled = True

                ' Applies the image for the current hour at once instead of waiting for the first
                ' tick.
                SetHourWallpaper()

                Button4.Enabled = False
            End If
        Else
            MsgBox("Please select a wallpaper directory.")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Setting Enabled to True has no effect while the timer is already running. Each tick applies
    ''' the current hour's image again, even if the hour has not changed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = True

        SetHourWallpaper()
    End Sub

#Region "Wallpapers changing"
    ''' <summary>
    ''' Builds each candidate path from the folder in TextBox2; GetFileInfo's FullName turns a
    ''' relative entry into an absolute path. intArray(i) equals i, so the loops over 0 to 9 and 10
    ''' to 23 together cover every hour, and only the iteration equal to the current hour calls
    ''' SetDesktopWallpaper. For example, at 07:45 the file folder\change7.bmp is used; hour numbers
    ''' are not zero-padded. A FileNotFoundException from that call is ignored, and any other
    ''' exception propagates.
    ''' </summary>
    Private Sub SetHourWallpaper()
        Dim wallpapersfolder = My.Computer.FileSystem.GetFileInfo(TextBox2.Text)
        Dim fullPath As String = wallpapersfolder.FullName
        Dim hCurrHour As Integer
        Dim tmeS As Date

        tmeS = DateTime.Now()
        hCurrHour = tmeS.Hour()

        Dim intArray() As Integer = New Integer(23) {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23}

        For intSearchLoop = 0 To 9

            Try

                If hCurrHour = intArray(intSearchLoop) Then Wallpaper.SetDesktopWallpaper(fullPath & _
                    "\change" & intArray(intSearchLoop) & ".bmp", Me.DefaultWallpaperStyle)
            Catch ex As FileNotFoundException

            End Try
        Next intSearchLoop

        For intSearchLoop = 10 To 23

            Try

                If hCurrHour = intArray(intSearchLoop) Then Wallpaper.SetDesktopWallpaper(fullPath & _
                    "\change" & intArray(intSearchLoop) & ".bmp", Me.DefaultWallpaperStyle)
            Catch ex As FileNotFoundException

            End Try
        Next intSearchLoop
    End Sub
#End Region

    ''' <summary>
    ''' Stops cycling but leaves the current wallpaper as it is, and enables Button4 so cycling can
    ''' be restarted.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Timer1.Enabled = False
        Button4.Enabled = True
    End Sub

    ''' <summary>
    ''' Minimizing fires MainForm_Resize, which moves the window to the tray.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        WindowState = FormWindowState.Minimized
    End Sub
#Region "Systray"
    ''' <summary>
    ''' Visible is set before WindowState, so the Resize triggered by restoring sees a Normal window
    ''' and does not hide it again. Integer division centers it in the primary working area: for a
    ''' 1920x1040 area and a 400x300 form, Top = 520 - 150 = 370 and Left = 960 - 200 = 760.
    ''' ShowInTaskbar stays as MainForm_Resize left it.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        ' Force the display of the window
        Me.Visible = True

        ' Ensure window is in Normal state
        WindowState = System.Windows.Forms.FormWindowState.Normal

        ' Get the working area
        Dim rectWorkingArea As System.Drawing.Rectangle = _
          System.Windows.Forms.Screen.PrimaryScreen.WorkingArea

        ' Center the Window
        Me.Top = (rectWorkingArea.Height \ 2) - (Me.Height \ 2)
        Me.Left = (rectWorkingArea.Width \ 2) - (Me.Width \ 2)
    End Sub

    ''' <summary>
    ''' Same restore-and-center steps as the tray icon double-click.
    ''' </summary>
    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        ' Force the display of the window
        Me.Visible = True

        ' Ensure window is in Normal state
        WindowState = System.Windows.Forms.FormWindowState.Normal

        ' Get the working area
        Dim rectWorkingArea As System.Drawing.Rectangle = _
          System.Windows.Forms.Screen.PrimaryScreen.WorkingArea

        ' Center the Window
        Me.Top = (rectWorkingArea.Height \ 2) - (Me.Height \ 2)
        Me.Left = (rectWorkingArea.Width \ 2) - (Me.Width \ 2)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Goes through FormClosing, so settings are saved before exit.
        Close()
    End Sub
#End Region

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Shows the AboutBox1 default instance without blocking this form.
        AboutBox1.Show()
    End Sub

    Private Sub ExitProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProgramToolStripMenuItem.Click
        ' Same path as the tray Exit item, so settings are saved here too.
        Close()
    End Sub

    ''' <summary>
    ''' Creates or overwrites wpapers.lnk in the Startup folder through the WshShell COM object.
    ''' Shell and newShortcut are typed as Object, so CreateShortcut, the properties and Save are
    ''' resolved at run time by late binding.
    ''' </summary>
    Private Sub LoadAtStartupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadAtStartupToolStripMenuItem.Click
        Dim exePath As String

        Dim ShellType As System.Type
        Dim Shell As Object

        Dim newShortcut As Object 'IWshRuntimeLibrary.WshShortcut

        ' Get the path to the executable
        exePath = System.Reflection.Assembly.GetExecutingAssembly().Location

        ' Get the WshShell type
        ShellType = System.Type.GetTypeFromCLSID(New System.Guid("72C24DD5-D70A-438B-8A42-98424B88AFB8"))

        ' Instantiate WshShell
        Shell = Activator.CreateInstance(ShellType)

        ' Create a new shortcut in the Startup folder
        newShortcut = Shell.CreateShortcut(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup) & _
          "\wpapers.lnk")

        With newShortcut

            ' Set the target of the Shortcut to the executable
            .TargetPath = exePath

            ' Set the Arguments
            .Arguments = "/StartMinimized"

            ' Set the working directory
            .WorkingDirectory = System.IO.Path.GetDirectoryName(exePath)

        End With

        ' Save the changes to the Shortcut
        newShortcut.Save()

        newShortcut = Nothing

        Shell = Nothing

        ' The menu checks change only when this handler runs from its own menu item; called with
        ' another sender, it only writes the shortcut.
        If sender Is LoadAtStartupToolStripMenuItem Then
            LoadAtStartupToolStripMenuItem.Checked = True
            DontLoadAtStartupToolStripMenuItem.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes the startup shortcut if it exists and otherwise tells the user it is missing. When
    ''' triggered from its own menu item, the checks switch to don't-load in both cases.
    ''' </summary>
    Private Sub DontLoadAtStartupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DontLoadAtStartupToolStripMenuItem.Click
        Dim lnk As String
        Dim shStartupFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup)
        lnk = shStartupFolder + "\wpapers.lnk"
        If File.Exists(lnk) Then
            File.Delete(lnk)
        Else
            MsgBox("Couldn't locate wpapers.lnk on the system it appears as if the shortcut was deleted.")
        End If

        If sender Is DontLoadAtStartupToolStripMenuItem Then
            DontLoadAtStartupToolStripMenuItem.Checked = True
            LoadAtStartupToolStripMenuItem.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens Help.chm from the Help subfolder next to the executable through its shell file
    ''' association; Dir's empty result means the file is missing.
    ''' </summary>
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim strPath As String
        strPath = Application.StartupPath()
        If Not Len(Dir(Application.StartupPath & "\Help\Help.chm")) = 0 Then
            System.Diagnostics.Process.Start(strPath & "\Help\Help.chm")
        Else
            MsgBox("Can't find compiled help! Please check your installation, and make sure 'Help.chm' is on the Help subdirectory of  the program's directory!")
        End If
    End Sub

    ''' <summary>
    ''' Clears the maximize box each time the size changes, so it takes effect after the first size
    ''' change.
    ''' </summary>
    Private Sub MainForm_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        MaximizeBox = False
    End Sub

End Class
