' Lets the user pick one of five bundled images and installs it as the desktop wallpaper. Applying
' stops Explorer, clears the cached wallpaper files in the roaming Themes folder, copies the
' chosen image from the images folder beside the executable to TranscodedWallpaper, and registers
' that path through SystemParametersInfo. Three mouse handlers share the drag fields to move the
' window by its title panel. Menu items restart Explorer or recolour the Apply button.
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices

Public Class Form1

    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function SystemParametersInfo(uAction As Integer, uParam As Integer, lpvParam As String, fuWinIni As Integer) As Boolean
    End Function

    ''' <summary>
    ''' The Win32 action for setting the wallpaper; the two flags, joined with Or at the call, save
    ''' the setting to the user profile and broadcast the change.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER As Integer = 20
    Private Const SPIF_UPDATEINIFILE As Integer = &H1
    Private Const SPIF_SENDCHANGE As Integer = &H2

    ''' <summary>
    ''' dragCursor and dragForm are snapshots taken at MouseDown; each MouseMove works from them,
    ''' not from the previous move.
    ''' </summary>
    Private dragging As Boolean
    Private dragCursor As Point
    Private dragForm As Point

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbBackground.Items.AddRange({"Sunset", "HTSJ Way", "Seagulls", "Bliss", "Desk"})
        ' Selecting the first item means SelectedItem is never Nothing when Apply reads it.
        cmbBackground.SelectedIndex = 0
        Me.CenterToScreen()
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Try
            ' Explorer is force-closed before the Themes files are touched and restarted at the
            ' end, or in the Catch below when anything fails.
            Process.Start("taskkill", "-im explorer.exe -f").WaitForExit()
            lblStatus.Text = "Applying wallpaper..."
            ' Refresh paints the label at once, because this handler blocks the UI thread, sleep
            ' included, until it returns.
            lblStatus.Refresh()
            Thread.Sleep(2000)

            Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            Dim wallpaperFolder As String = Path.Combine(appDataPath, "Microsoft\Windows\Themes")
            Dim cachedFilesFolder As String = Path.Combine(wallpaperFolder, "CachedFiles")

            ' TryDelete swallows every failure, so a locked file is left in place and the apply
            ' carries on.
            TryDelete(Path.Combine(wallpaperFolder, "TranscodedWallpaper"))
            DeleteAllFiles(cachedFilesFolder)
            TryDelete(cachedFilesFolder)

            Dim selectedBackground As String = cmbBackground.SelectedItem.ToString()
            Dim imageName As String = ""

            ' Each item added in Form1_Load needs a matching Case here. Otherwise imageName stays
            ' "" and File.Copy fails on the images folder.
            Select Case selectedBackground
                Case "Sunset" : imageName = "sunset.jpg"
                Case "HTSJ Way" : imageName = "htsjway.jpg"
                Case "Seagulls" : imageName = "seagulls.jpg"
                Case "Bliss" : imageName = "windowsxp.jpg"
                Case "Desk" : imageName = "desk.jpg"
            End Select

            Dim exeFolder As String = Application.StartupPath
            Dim sourceImagePath As String = Path.Combine(exeFolder, "images", imageName)
            Dim newWallpaperPath As String = Path.Combine(wallpaperFolder, "TranscodedWallpaper")

            ' This removes every remaining top-level file in Themes, but not subfolders.
            DeleteAllFiles(wallpaperFolder)
            ' Overwrite is True, so a TranscodedWallpaper file that survived the deletes is
            ' replaced rather than raising an error.
            File.Copy(sourceImagePath, newWallpaperPath, True)
            ' On False, the parameterless Win32Exception reads the last Win32 error, which
            ' SetLastError:=True on the declaration preserves.
            If Not SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, newWallpaperPath, SPIF_UPDATEINIFILE Or SPIF_SENDCHANGE) Then
                Throw New ComponentModel.Win32Exception()
            End If

            lblStatus.Text = "Wallpaper applied!"
            Process.Start("explorer.exe")
        Catch ex As Exception
            lblStatus.Text = "Error: " & ex.Message
            ' A failed restart is not reported over the first error; "Start Explorer" shows it.
            Try
                Process.Start("explorer.exe")
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Handles both files and folders. Folders are deleted with their contents, and no exception
    ''' escapes, so callers cannot tell whether anything was removed.
    ''' </summary>
    Private Sub TryDelete(path As String)
        Try
            If File.Exists(path) Then File.Delete(path)
            If Directory.Exists(path) Then Directory.Delete(path, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A missing folder is a no-op, and only files directly inside the folder are visited.
    ''' </summary>
    Private Sub DeleteAllFiles(folder As String)
        If Directory.Exists(folder) Then
            For Each file In Directory.GetFiles(folder)
                TryDelete(file)
            Next
        End If
    End Sub

    Private Sub pnlTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseDown
        dragging = True
        dragCursor = Cursor.Position
        dragForm = Me.Location
    End Sub

    Private Sub pnlTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseMove
        If dragging Then
            Dim currentCursor As Point = Cursor.Position
            ' Example: pressed at cursor (500,300) with the form at (100,100). The cursor moves to
            ' (520,310), so delta is (20,10) and the form goes to (120,110).
            Dim delta As Point = Point.Subtract(currentCursor, CType(dragCursor, Size))
            Me.Location = Point.Add(dragForm, CType(delta, Size))
        End If
    End Sub

    Private Sub pnlTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseUp
        dragging = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The manual fallback for when Explorer did not come back after Apply.
    ''' </summary>
    Private Sub startExplorerItem_Click(sender As Object, e As EventArgs) Handles startExplorerItem.Click
        Try
            Process.Start("explorer.exe")
            lblStatus.Text = "Explorer started manually."
        Catch ex As Exception
            lblStatus.Text = "Error: " & ex.Message
        End Try
    End Sub

    Private Sub MakeApplyButtonRedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MakeApplyButtonRedToolStripMenuItem.Click
        Try
            ' Nothing here stores the colour, so it lasts only while the form is open.
            btnApply.BackColor = Color.Red
        Catch ex As Exception
            lblStatus.Text = "Error: " & ex.Message
        End Try
    End Sub

    Private Sub MakeApplyButtonTealToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MakeApplyButtonTealToolStripMenuItem.Click
        Try
            btnApply.BackColor = Color.Teal
        Catch ex As Exception
            lblStatus.Text = "Error: " & ex.Message
        End Try
    End Sub
End Class
