<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks MainForm's first start with no saved settings, and that a closed form's folder and
''' position return on the next start.
''' </summary>
Public Class StartTests
    Inherits FormTest

    <Fact>
    Public Sub StartWithNoSavedStateShowsEmptyFields()
        Dim f = Start()
        Assert.Equal("", Field(f, "textbox1").Text)
        Assert.Equal("", f.TextBox2.Text)
        Assert.Null(f.picturebox1.Image)
        Assert.True(f.Button4.Enabled)
        Assert.False(f.Timer1.Enabled)
        ' Five positions are listed when Fit and Fill are supported, three otherwise.
        Assert.Equal(If(Wallpaper.SupportFitFillWallpaperStyles, 5, 3), f.ComboBox1.Items.Count)
        Assert.Equal(0, f.ComboBox1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ClosedFormsStateComesBackInTheNextLoad()
        Dim f = Start()
        f.TextBox2.Text = "/tmp/some folder"
        f.ComboBox1.SelectedItem = "Tile"
        ' Closing saves the state, and the next Start reads it back.
        f.Close()
        Dim g = Start()
        Assert.Equal("/tmp/some folder", g.TextBox2.Text)
        Assert.Equal("Tile", g.ComboBox1.SelectedItem)
    End Sub
End Class
