Imports System.Drawing.Imaging
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' UI tests that drive MainForm through its buttons, menus and handlers, then check the desktop
''' wallpaper file, the Control Panel\Desktop registry values, the saved settings and the message
''' text FormTest records.
''' </summary>
Public Class JobTests
    Inherits FormTest

    ''' <summary>
    ''' Each test instance gets its own randomly named folder under the temp path, so one test's
    ''' pictures don't mix with another's.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' Writes a real 4×4 bitmap so MainForm can load it into the preview; the full path returned is
    ''' what the assertions compare against.
    ''' </summary>
    Private Function Picture(name As String) As String
        Dim file = Path.Combine(Folder, name)
        Using b As New Bitmap(4, 4)
            b.Save(file, ImageFormat.Bmp)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' FormTest's constructor deletes this file, so Nothing means no wallpaper reached the desktop
    ''' during this test; TrimEnd drops a trailing newline.
    ''' </summary>
    Private Shared Function Desktop() As String
        If Not File.Exists(DesktopWallpaperFile) Then Return Nothing
        Return File.ReadAllText(DesktopWallpaperFile).TrimEnd()
    End Function

    ''' <summary>
    ''' GetValue returns an Object, which is converted to String on return.
    ''' </summary>
    Private Shared Function DesktopValue(name As String) As String
        Return Registry.CurrentUser.OpenSubKey("Control Panel\Desktop").GetValue(name)
    End Function

    ''' <summary>
    ''' The answer is queued before the click because the click opens a modal dialog, and FormTest's
    ''' timer answers it from the queue; Nothing cancels.
    ''' </summary>
    Private Function Browse(f As MainForm, file As String) As String
        Answer(file)
        CType(Field(f, "btnBrowseWallpaper"), Button).PerformClick()
        Return Field(f, "textbox1").Text
    End Function

    'Chooses the position and clicks Set Wallpaper
    Private Shared Sub SetWallpaper(f As MainForm, position As String)
        ' The position is chosen by its item text, which must match one of ComboBox1's entries
        ' exactly.
        f.ComboBox1.SelectedItem = position
        CType(Field(f, "btnSetWallpaper"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub BrowsePutsThePictureInLocationAndPreview()
        Dim f = Start()
        Dim file = Picture("a.bmp")
        Assert.Equal(file, Browse(f, file))
        Assert.NotNull(f.picturebox1.Image)
        ' A cancelled dialog leaves the earlier picture in the location box.
        Assert.Equal(file, Browse(f, Nothing))
    End Sub

    <Fact>
    Public Sub SetWallpaperHandsThePictureAndPositionToTheDesktop()
        Dim f = Start()
        Dim file = Picture("a.bmp")
        Browse(f, file)
        ' The timer is switched on first, to show that setting a single wallpaper stops hourly
        ' changing and re-enables Button4.
        f.Timer1.Enabled = True
        SetWallpaper(f, "Tile")
        Assert.Equal(file, Desktop())
        ' Tile gives WallpaperStyle 0 with TileWallpaper 1, and Stretch gives 2 with 0, the same
        ' values as Wallpaper's table.
        Assert.Equal("0", DesktopValue("WallpaperStyle"))
        Assert.Equal("1", DesktopValue("TileWallpaper"))
        Assert.False(f.Timer1.Enabled)
        Assert.True(f.Button4.Enabled)
        SetWallpaper(f, "Stretch")
        Assert.Equal("2", DesktopValue("WallpaperStyle"))
        Assert.Equal("0", DesktopValue("TileWallpaper"))
    End Sub

    <Fact>
    Public Sub SetWallpaperWithNoPictureSetsNothing()
        Dim f = Start()
        CType(Field(f, "btnSetWallpaper"), Button).PerformClick()
        Assert.Null(Desktop())
    End Sub

    <Fact>
    Public Sub LoadPackageRefusesFoldersWithoutTheOriginalPackages()
        Dim f = Start()
        Answer(Folder)
        f.Button3.PerformClick()
        ' An empty folder is refused outright, while a winxp.zip holding text fails later, when it
        ' is read as a ZIP.
        Assert.Equal("You can only load desktop wallpapers from the original packages.", Said)
        File.WriteAllText(Path.Combine(Folder, "winxp.zip"), "no zip")
        Answer(Folder)
        f.Button3.PerformClick()
        Assert.Equal("The file is not a ZIP package or is corrupted.", Said)
        ' Said is cleared so that a message left from before can't satisfy the Null check after
        ' the cancelled dialog.
        Said = Nothing
        Answer()
        f.Button3.PerformClick()
        Assert.Null(Said)
        Assert.Equal("", Field(f, "textbox1").Text)
    End Sub

    <Fact>
    Public Sub BeginChangingSetsTheHoursPictureNowAndOnEveryTick()
        Dim f = Start()
        ' The hour's picture is named change followed by the hour, e.g. change14.bmp during 14:00
        ' to 14:59.
        Dim file = Picture("change" & Now.Hour & ".bmp")
        Field(f, "textbox1").Text = Folder
        f.Button4.PerformClick()
        Assert.Equal(Folder, f.TextBox2.Text)
        Assert.Equal(Folder & "\change" & Now.Hour & ".bmp", Desktop())
        Assert.False(f.Button4.Enabled)
        Assert.True(f.Timer1.Enabled)
        ' The file is deleted and the interval shortened, so the wait can only end when a tick
        ' sets the picture again, not from the earlier click.
        IO.File.Delete(DesktopWallpaperFile)
        f.Timer1.Interval = 10
        WaitFor(Function() Desktop() IsNot Nothing)
        Assert.Equal(Folder & "\change" & Now.Hour & ".bmp", Desktop())
        f.Button5.PerformClick()
        Assert.False(f.Timer1.Enabled)
        Assert.True(f.Button4.Enabled)
    End Sub

    <Fact>
    Public Sub BeginChangingWithoutTheHoursPictureLeavesTheWallpaper()
        Dim f = Start()
        Field(f, "textbox1").Text = Folder
        f.Button4.PerformClick()
        ' With no picture for this hour the wallpaper stays unset, yet the timer still starts;
        ' with no folder at all, g shows a message and keeps its timer off.
        Assert.Null(Desktop())
        Assert.True(f.Timer1.Enabled)
        Dim g = Start()
        g.Button4.PerformClick()
        Assert.Equal("Please select a wallpaper directory.", Said)
        Assert.False(g.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub TrayHidesAndShowsTheWindowAndItsExitsClose()
        Dim f = Start()
        f.Button6.PerformClick()
        WaitFor(Function() Not f.Visible)
        Assert.False(f.Visible)
        Assert.True(f.NotifyIcon1.Visible)
        f.ShowToolStripMenuItem.PerformClick()
        WaitFor(Function() f.Visible And f.WindowState = FormWindowState.Normal)
        Dim area = Screen.PrimaryScreen.WorkingArea
        Assert.True(f.Visible)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        ' The restored window is centred horizontally: a 1920-wide working area and a 600-wide
        ' form give Left 660.
        Assert.Equal(area.Width \ 2 - f.Width \ 2, f.Left)
        f.ExitToolStripMenuItem.PerformClick()
        Assert.True(f.IsDisposed)
        Dim g = Start()
        g.Button6.PerformClick()
        WaitFor(Function() Not g.Visible)
        ' The double-click handler is private, so it is invoked through reflection with Nothing as
        ' both sender and event args.
        g.GetType().GetMethod("NotifyIcon1_MouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {Nothing, Nothing})
        WaitFor(Function() g.Visible)
        Assert.True(g.Visible)
        g.ExitProgramToolStripMenuItem.PerformClick()
        Assert.True(g.IsDisposed)
    End Sub

    <Fact>
    Public Sub ChangingResumesAtTheNextStartWhileTheDesktopIsUnchanged()
        ' The hour's picture exists before the first start, so Button4 can set it and the desktop
        ' matches what was saved.
        Picture("change" & Now.Hour & ".bmp")
        Dim f = Start()
        Field(f, "textbox1").Text = Folder
        f.Button4.PerformClick()
        f.Close()
        Dim g = Start()
        Assert.Equal(Folder, g.TextBox2.Text)
        Assert.True(g.Timer1.Enabled)
        Assert.False(g.Button4.Enabled)
        g.Close()
        ' Changing the desktop's WallPaper value makes the next start see a different desktop and
        ' not resume; Finally puts the old value back for later tests.
        Dim key = Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True)
        Dim was = key.GetValue("WallPaper")
        key.SetValue("WallPaper", "another picture")
        Try
            Assert.False(Start().Timer1.Enabled)
        Finally
            key.SetValue("WallPaper", was)
            key.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SetWallpaperComesBackAtTheNextStart()
        Dim f = Start()
        Dim file = Picture("a.bmp")
        Browse(f, file)
        SetWallpaper(f, "Center")
        f.Close()
        Dim g = Start()
        ' A set wallpaper's location, preview and position all come back on the next start.
        Assert.Equal(file, Field(g, "textbox1").Text)
        Assert.NotNull(g.picturebox1.Image)
        Assert.Equal("Center", g.ComboBox1.SelectedItem)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndCompany()
        Start().AboutToolStripMenuItem.PerformClick()
        ' The About box is opened by the menu, not by Start, so it is added to Forms for
        ' FormTest.Dispose to dispose of it.
        Dim about = Application.OpenForms.OfType(Of AboutBox1)().Single()
        Forms.Add(about)
        Assert.Equal("TalsaVan Wallpaper Changer", about.LabelProductName.Text)
        Assert.Equal("TalsaVan", about.LabelCompanyName.Text)
        ' StartsWith is used because the label holds further version components after 1.0.
        Assert.StartsWith("Version 1.0", about.LabelVersion.Text)
    End Sub

    <Fact>
    Public Sub SessionEndingClosesTheWindowAndSavesItsState()
        ' Both session-ending reasons must dispose the form and persist its state; Reload rereads
        ' settings from storage, so the check sees what was saved, not the in-memory copy.
        For Each reason In {SessionEndReasons.Logoff, SessionEndReasons.SystemShutdown}
            Dim f = Start()
            ' The reason is appended so that each pass saves a different value and can't pass on
            ' the previous pass's result.
            f.TextBox2.Text = Folder & reason
            f.Handler_SessionEnding(Nothing, New SessionEndingEventArgs(reason))
            Assert.True(f.IsDisposed)
            Global.wallpapers24h.My.MySettings.Default.Reload()
            Assert.Equal(Folder & reason, Global.wallpapers24h.My.MySettings.Default.tekstboxx)
        Next
    End Sub
End Class
