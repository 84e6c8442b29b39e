Imports System.IO

Public Class StartupAndHelpTests
    Inherits FormTest

    ''' <summary>
    ''' Path of the startup-folder shortcut that MainForm checks; only its existence matters, so an
    ''' empty file is enough.
    ''' </summary>
    Private ReadOnly Shortcut As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\wpapers.lnk"

    <Fact>
    Public Sub StartTicksLoadAtStartupWhenTheShortcutIsThere()
        File.WriteAllText(Shortcut, "")
        Try
            Dim f = Start()
            Assert.True(f.LoadAtStartupToolStripMenuItem.Checked)
            Assert.False(f.DontLoadAtStartupToolStripMenuItem.Checked)
        Finally
            ' The shortcut is deleted in Finally so later tests start without it, even if an
            ' assertion fails.
            File.Delete(Shortcut)
        End Try
    End Sub

    <Fact>
    Public Sub DontLoadAtStartupDeletesTheShortcutOrSaysItIsMissing()
        File.WriteAllText(Shortcut, "")
        Dim f = Start()
        f.DontLoadAtStartupToolStripMenuItem.PerformClick()
        Assert.False(File.Exists(Shortcut))
        Assert.True(f.DontLoadAtStartupToolStripMenuItem.Checked)
        Assert.False(f.LoadAtStartupToolStripMenuItem.Checked)
        Assert.Null(Said)
        ' The second click finds no shortcut, so it reports it missing instead of deleting
        ' anything.
        f.DontLoadAtStartupToolStripMenuItem.PerformClick()
        Assert.StartsWith("Couldn't locate wpapers.lnk", Said)
    End Sub

    <Fact>
    Public Sub HelpFileShipsBesideTheProgram()
        Dim program = Path.GetDirectoryName(GetType(MainForm).Assembly.Location)
        ' Dir returns an empty string when nothing matches, so a nonzero length means Help.chm
        ' sits in the Help folder beside the program's assembly.
        Assert.NotEqual(0, Len(Dir(program & "\Help\Help.chm")))
    End Sub

    <Fact>
    Public Sub HelpSaysWhenTheHelpFileIsMissing()
        Start().HelpToolStripMenuItem1.PerformClick()
        ' The help item reports a missing compiled help file through a message box, whose text
        ' FormTest records in Said.
        Assert.StartsWith("Can't find compiled help!", Said)
    End Sub
End Class
