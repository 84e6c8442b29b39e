Imports System.IO
Imports Microsoft.Win32

'Each test starts from no saved state, with the desktop stand-in's registry key in place
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Forms As New List(Of Form)

    Protected Sub New()
        Dim key = Registry.CurrentUser.CreateSubKey("Control Panel\Desktop")
        If key.GetValue("WallPaper") Is Nothing Then key.SetValue("WallPaper", "")
        key.Close()
        Global.wallpapers24h.My.MySettings.Default.Reset()
        File.Delete(DesktopWallpaperFile)
    End Sub

    Protected Shared ReadOnly Property DesktopWallpaperFile As String
        Get
            Return Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".desktop-wallpaper")
        End Get
    End Property

    Protected Function Start() As MainForm
        Dim f As New MainForm
        Forms.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    'What the last message box said; each message box is closed as it shows
    Protected Said As String
    Private ReadOnly Answers As New Queue(Of String)
    Private WithEvents Answerer As New Timer With {.Interval = 50, .Enabled = True}

    'Answers the next file or folder dialog with a path, or with Cancel when answer is Nothing
    Protected Sub Answer(Optional answer As String = Nothing)
        Answers.Enqueue(answer)
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For Each d In Application.OpenForms.OfType(Of Form)().Where(Function(o) o.Modal).ToList()
            Dim owner = d.GetType().GetField("owner", flags)
            If owner Is Nothing Then
                Said = d.GetType().GetField("msgbox_text", flags).GetValue(d)
                d.Close()
                Continue For
            End If
            Dim dialog = owner.GetValue(d)
            Dim answer = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
            If answer Is Nothing Then
                d.DialogResult = DialogResult.Cancel
            ElseIf TypeOf dialog Is FileDialog Then
                CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = answer
                CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
            Else
                CType(dialog, FolderBrowserDialog).SelectedPath = answer
                d.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    'Lets the form handle its messages until the condition holds, five seconds at most
    Protected Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Now.AddSeconds(5)
        While Not condition() And Now < until
            Application.DoEvents()
        End While
    End Sub

    Protected Shared Function Field(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        For Each f In Forms
            f.Dispose()
        Next
        Global.wallpapers24h.My.MySettings.Default.Reset()
    End Sub
End Class
