' One class, so that the forms and XDG_CONFIG_HOME are never used by two tests at once.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and disposes it afterwards, so every
    ''' test gets a fresh form and its own temporary config folder.
    ''' </summary>
    Private ReadOnly form As New Form1()
    Private ReadOnly config As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The constructor never creates this folder; tests that need it make it themselves, and the
    ''' no-folder test relies on it being absent.
    ''' </summary>
    Private ReadOnly themes As String = Path.Combine(config, "Microsoft", "Windows", "Themes")

    Public Sub New()
        ' The stand-ins in stubs/ and Mono's ApplicationData both follow XDG_CONFIG_HOME.
        Directory.CreateDirectory(config)
        ' The variable is process-wide, so each test points it at its own folder for as long as
        ' the test runs.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' The recursive delete also removes the themes folder and stubs.log written during the
        ' test.
        Directory.Delete(config, True)
    End Sub

    Private Function Find(name As String) As Control
        ' Passing True searches nested controls too; indexing (0) throws if no control has that
        ' name.
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Sub ClickMenu(text As String)
        ' Single throws unless exactly one menu item has this text, so a renamed or duplicated
        ' entry fails the test.
        form.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(item) item.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Polls up to 100 times at 100 ms, about ten seconds, then reads the log regardless, so a
    ''' missing log throws and a short log shows up in the assertion.
    ''' </summary>
    Private Function WaitForLog(lastLine As String) As String()
        Dim log As String = Path.Combine(config, "stubs.log")
        For i = 1 To 100
            ' Contains matches a whole line, not a substring.
            If File.Exists(log) AndAlso File.ReadAllLines(log).Contains(lastLine) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return File.ReadAllLines(log)
    End Function

    Private Sub RaiseMouse(control As Control, method As String)
        ' These handlers are protected, so reflection calls them; the event's coordinates are all
        ' zero, so only the Cursor.Position each test sets varies.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    <Fact>
    Public Sub StartListsTheBackgroundsWithSunsetChosenAndCentres()
        Dim list = CType(Find("cmbBackground"), ComboBox)
        Assert.Equal({"Sunset", "HTSJ Way", "Seagulls", "Bliss", "Desk"}, list.Items.Cast(Of String)())
        Assert.Equal("Sunset", list.SelectedItem)
        Dim area = Screen.FromControl(form).WorkingArea
        ' Integer centring, e.g. a 1920-wide area at X 0 and a 600-wide form gives X (1920 - 600)
        ' \ 2 = 660.
        Assert.Equal(New Point(area.X + (area.Width - form.Width) \ 2, area.Y + (area.Height - form.Height) \ 2), form.Location)
    End Sub

    <Fact>
    Public Sub DraggingTheTitlePanelMovesTheFormByTheCursorsDelta()
        Dim title = Find("pnlTitle")
        Dim start = form.Location
        Cursor.Position = New Point(500, 300)
        RaiseMouse(title, "OnMouseDown")
        Cursor.Position = New Point(530, 310)
        RaiseMouse(title, "OnMouseMove")
        RaiseMouse(title, "OnMouseUp")
        ' The cursor moved from (500, 300) to (530, 310), a delta of (30, 10).
        Assert.Equal(New Point(start.X + 30, start.Y + 10), form.Location)
        ' Once released, moving the cursor leaves the form where it is.
        Cursor.Position = New Point(600, 400)
        RaiseMouse(title, "OnMouseMove")
        Assert.Equal(New Point(start.X + 30, start.Y + 10), form.Location)
    End Sub

    <Fact>
    Public Sub CloseButtonClosesTheForm()
        CType(Find("btnClose"), Button).PerformClick()
        ' Closing a form shown modelessly disposes it.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub MenuMakesTheApplyButtonRedAndResetsItToTeal()
        Dim apply = Find("btnApply")
        ClickMenu("Make Apply Button Red")
        Assert.Equal(Color.Red, apply.BackColor)
        ClickMenu("Reset Apply Button Colour")
        Assert.Equal(Color.Teal, apply.BackColor)
    End Sub

    <Fact>
    Public Sub ApplyCopiesTheChosenImageOverAnEmptiedThemesFolder()
        Dim cached = Path.Combine(themes, "CachedFiles")
        Directory.CreateDirectory(cached)
        File.WriteAllText(Path.Combine(cached, "cached.jpg"), "old")
        File.WriteAllText(Path.Combine(themes, "stale.txt"), "old")
        CType(Find("cmbBackground"), ComboBox).SelectedItem = "Bliss"

        CType(Find("btnApply"), Button).PerformClick()

        Dim wallpaper = Path.Combine(themes, "TranscodedWallpaper")
        ' Only the wallpaper file remains, so CachedFiles and stale.txt were removed.
        Assert.Equal({wallpaper}, Directory.GetFileSystemEntries(themes))
        ' "Bliss" must resolve to images/windowsxp.jpg beside the running executable.
        Assert.Equal(File.ReadAllBytes(Path.Combine(Application.StartupPath, "images", "windowsxp.jpg")), File.ReadAllBytes(wallpaper))
        Assert.Equal("Wallpaper applied!", Find("lblStatus").Text)
        ' Mono hands the code's backslashes on to SystemParametersInfo as they are.
        Assert.Equal({"taskkill -im explorer.exe -f", "SystemParametersInfo 20 0 " & wallpaper & " 3", "explorer.exe"},
                     WaitForLog("explorer.exe").Select(Function(line) line.Replace("\", "/")))
    End Sub

    <Fact>
    Public Sub ApplyWithoutAThemesFolderShowsTheErrorAndRestartsExplorer()
        ' No themes folder exists, so applying fails, yet Explorer is still killed and restarted
        ' with no wallpaper call logged in between.
        CType(Find("btnApply"), Button).PerformClick()
        Assert.StartsWith("Error: ", Find("lblStatus").Text)
        Assert.Equal({"taskkill -im explorer.exe -f", "explorer.exe"}, WaitForLog("explorer.exe"))
    End Sub

    <Fact>
    Public Sub StartExplorerStartsItAndSaysSo()
        ClickMenu("Start Explorer")
        Assert.Equal("Explorer started manually.", Find("lblStatus").Text)
        ' The fresh config folder holds no earlier log, so this launch is the only line.
        Assert.Equal({"explorer.exe"}, WaitForLog("explorer.exe"))
    End Sub
End Class
