Public Enum WallpaperStylee
    Tile = WallpaperStyle.Tile
    Center = WallpaperStyle.Center
    Stretch = WallpaperStyle.Stretch
    Fit = WallpaperStyle.Fit
    Fill = WallpaperStyle.Fill
End Enum

'Sets one picture as the wallpaper: the same work as Wallpaper.SetDesktopWallpaper
Public Class obicanwallpaper
    Public Shared Sub SetDesktopWallpaperr(ByVal path As String, ByVal style As WallpaperStylee)
        Wallpaper.SetDesktopWallpaper(path, CType(style, WallpaperStyle))
    End Sub
End Class
