Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The members' values 0 to 4 index the string table in SetDesktopWallpaper, so reordering or
''' inserting members changes what gets written to the registry.
''' </summary>
Public Enum WallpaperStyle
    Tile
    Center
    Stretch
    Fit
    Fill
End Enum

Public Class Wallpaper
    Private Const SPI_SETDESKWALLPAPER As Integer = 20
    Private Const SPIF_UPDATEINIFILE As Integer = &H1
    Private Const SPIF_SENDWININICHANGE As Integer = &H2

    Private Declare Auto Function SystemParametersInfo Lib "user32.dll" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer

    'Fill and Fit came with Windows 7 (6.1)
    Public Shared ReadOnly Property SupportFitFillWallpaperStyles() As Boolean
        Get
            ' Version compares major before minor, so 6.1, 6.2 and 10.0 all pass, while 6.0 does
            ' not.
            Return Environment.OSVersion.Version >= New Version(6, 1)
        End Get
    End Property

    Public Shared Sub SetDesktopWallpaper(ByVal path As String, ByVal style As WallpaperStyle)
        If Not File.Exists(path) Then
            Throw New FileNotFoundException("The wallpaper picture was not found.", path)
        End If

        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True)
        'WallpaperStyle for Tile, Center, Stretch, Fit and Fill; only Tile tiles
        key.SetValue("WallpaperStyle", {"0", "0", "2", "6", "10"}(style))
        key.SetValue("TileWallpaper", If(style = WallpaperStyle.Tile, "1", "0"))
        key.Close()

        ' This runs after the registry writes, so the change it broadcasts goes out once the new
        ' style is already in place.
        SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, path, SPIF_UPDATEINIFILE Or SPIF_SENDWININICHANGE)
    End Sub
End Class
