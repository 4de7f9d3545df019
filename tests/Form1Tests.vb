Imports System.IO
Imports System.Reflection
Imports Xunit
Imports 静止画眼

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test drives Form1 as the program creates it (the default instance that My.Application
' makes the main form), shown, on a folder of its own. plain.JPG is 40 x 20 without EXIF;
' exif.JPG is 40 x 20 with orientation 6 and GPS 35.505 N, 139.75 E, in Intel byte order;
' southwest.JPG is the same at 35.505 S, 139.75 W.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Every test works on this one shared default settings object, which is why the assembly turns
    ''' test parallelization off.
    ''' </summary>
    Private ReadOnly settings As 静止画眼.My.MySettings = 静止画眼.My.MySettings.Default
    ''' <summary>
    ''' Each test gets a fresh random folder under the temp path, because xUnit builds a new
    ''' instance of this class for every test.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private form As Form1

    ''' <summary>
    ''' Runs before every test and resets each setting the tests touch, so a value one test changes
    ''' cannot leak into the next. A test that needs other values sets them before Start.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        settings.RootFolder = folder
        settings.UseSubFolder = False
        settings.UseMap = False
        settings.DeleteConfirm = False
        settings.cycle = 3
        settings.MapZoom = 15
    End Sub

    ''' <summary>
    ''' Start is kept apart from the constructor so a test can change settings and add photos before
    ''' Form1 reads them. Forms.Form1 hands back the default instance and creates it when none is
    ''' live, so after Dispose the next test gets a new form.
    ''' </summary>
    Private Sub Start()
        form = 静止画眼.My.MyProject.Forms.Form1
        form.Show()
    End Sub

    ' Copies a test photo into the folder as name, created hoursAgo hours ago. Mono reads the
    ' creation time from the write time, so both are set.
    Private Sub AddPhoto(ByVal source As String, ByVal name As String, ByVal hoursAgo As Integer, Optional ByVal into As String = Nothing)
        ' into defaults to the watched root; the date-subfolder test passes today's folder
        ' instead.
        Dim target As String = Path.Combine(If(into, folder), name)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", source), target)
        ' The age decides which photo counts as newest. With hoursAgo 2, 1 and 3, the photo at 1
        ' hour is the one shown.
        File.SetCreationTime(target, Now.AddHours(-hoursAgo))
        File.SetLastWriteTime(target, Now.AddHours(-hoursAgo))
    End Sub

    ''' <summary>
    ''' Reads a private instance field by reflection. A wrong name makes GetField return Nothing,
    ''' and the call then fails.
    ''' </summary>
    Private Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    ''' <summary>
    ''' Calls a protected On… method to stand in for real input such as a timer tick or a key press.
    ''' The method must take exactly the one event argument passed.
    ''' </summary>
    Private Sub Raise(ByVal owner As Object, ByVal method As String, ByVal e As EventArgs)
        owner.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(owner, New Object() {e})
    End Sub

    ''' <summary>
    ''' When a test never called Start, form is Nothing and only the folder is removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then
            ' The map window held in Form1's mapview field is disposed on its own, before Form1.
            Field(Of Form)(form, "mapview").Dispose()
            form.Dispose()
        End If
        ' The delete is recursive, so it also removes subfolders such as today's date folder.
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Start_PutsSavedSettingsIntoTheForm()
        ' These are changed before Start, so the assertions show what Form1 reads when it is first
        ' shown.
        settings.UseSubFolder = True
        settings.UseMap = True
        settings.cycle = 7
        Start()
        Assert.True(form.CheckBox1.Checked)
        Assert.True(form.地図表示MToolStripMenuItem.Checked)
        Assert.False(form.削除時に確認ToolStripMenuItem.Checked)
        Assert.Equal(folder, form.RootFolder.Text)
        Assert.Equal(7D, form.cycle.Value)
        ' cycle is in seconds: 7 becomes a 7000 ms timer interval.
        Assert.Equal(7000, form.Timer1.Interval)
        Assert.True(form.Timer1.Enabled)
        Assert.Equal(7, settings.cycle)
    End Sub

    <Fact>
    Public Sub WatchedFolder_ListsEveryJpgAndShowsTheNewest()
        AddPhoto("plain.JPG", "a.JPG", 2)
        AddPhoto("exif.JPG", "b.JPG", 1)
        AddPhoto("plain.JPG", "c.JPG", 3)
        Start()
        form.updatelist()
        ' The list keeps the names a, b, c in order, while the selection follows the newest photo,
        ' not the first entry.
        Assert.Equal(New Object() {"a.JPG", "b.JPG", "c.JPG"}, form.FileList.Items.Cast(Of Object)().ToArray())
        Assert.Equal("b.JPG", form.FileList.SelectedItem)
        ' Width 20 rather than 40, because orientation 6 in exif.JPG turns the 40 x 20 image
        ' upright.
        Assert.Equal(20, form.PictureBox1.Image.Width)
        Assert.True(form.PictureBox1.Enabled)
        Assert.True(form.表示中の写真を削除DToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub MissingFolderOrEmptyField_ClearsListAndPicture_AndTheFolderIsListedAgainWhenBack()
        AddPhoto("plain.JPG", "a.JPG", 1)
        Start()
        form.updatelist()
        ' A folder path that does not exist and an empty path must both clear the view the same
        ' way.
        For Each gone As String In New String() {folder + "-missing", ""}
            form.RootFolder.Text = gone
            form.updatelist()
            Assert.Empty(form.FileList.Items)
            Assert.Null(form.PictureBox1.Image)
            Assert.False(form.PictureBox1.Enabled)
            Assert.False(form.表示中の写真を削除DToolStripMenuItem.Enabled)
        Next
        ' Putting the real folder back must list it again and select its only photo.
        form.RootFolder.Text = folder
        form.updatelist()
        Assert.Equal("a.JPG", form.FileList.SelectedItem)
        Assert.True(form.PictureBox1.Enabled)
    End Sub

    <Fact>
    Public Sub DateSubfolder_WatchesTodaysFolderUnderTheRoot()
        ' Slashes in the short date are replaced with dashes, since a slash cannot appear in a
        ' folder name.
        Dim today As String = Path.Combine(folder, Date.Today.ToShortDateString().Replace("/", "-"))
        Directory.CreateDirectory(today)
        AddPhoto("plain.JPG", "root.JPG", 1)
        AddPhoto("plain.JPG", "today.JPG", 2, today)
        Start()
        ' Ticking the box writes UseSubFolder at once, without a refresh.
        form.CheckBox1.Checked = True
        Assert.True(settings.UseSubFolder)
        form.updatelist()
        Assert.Equal(New Object() {"today.JPG"}, form.FileList.Items.Cast(Of Object)().ToArray())
        Assert.Equal("today.JPG", form.FileList.SelectedItem)
        form.CheckBox1.Checked = False
        Assert.False(settings.UseSubFolder)
        ' The root holds as many JPGs as today's folder, and is listed afresh.
        form.updatelist()
        Assert.Equal(New Object() {"root.JPG"}, form.FileList.Items.Cast(Of Object)().ToArray())
    End Sub

    <Fact>
    Public Sub Refresh_ShowsAnAddedFileAtTheTimerTickTheButtonAndF5()
        AddPhoto("plain.JPG", "a.JPG", 4)
        Start()
        form.updatelist()
        ' Each trigger adds a photo newer than the one before (3, 2, then 1 hour ago, all newer
        ' than a.JPG at 4), so each refresh must move the selection to the photo just added.
        Dim triggers As New Dictionary(Of String, Action) From {
            {"tick.JPG", Sub() Raise(form.Timer1, "OnTick", EventArgs.Empty)},
            {"button.JPG", Sub() form.Button2.PerformClick()},
            {"f5.JPG", Sub() Raise(form, "OnKeyDown", New KeyEventArgs(Keys.F5))}}
        Dim hoursAgo As Integer = 3
        For Each trigger In triggers
            AddPhoto("plain.JPG", trigger.Key, hoursAgo)
            hoursAgo -= 1
            trigger.Value.Invoke()
            Assert.Contains(trigger.Key, form.FileList.Items.Cast(Of String)())
            Assert.Equal(trigger.Key, form.FileList.SelectedItem)
        Next
        ' A JPG still being written is listed but not shown, and the refresh goes on.
        File.WriteAllBytes(Path.Combine(folder, "writing.JPG"), File.ReadAllBytes(Path.Combine(folder, "a.JPG")).Take(150).ToArray())
        Raise(form.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal("writing.JPG", form.FileList.SelectedItem)
        ' The truncated file cannot be drawn, so no image is shown, yet the list and the selection
        ' still update.
        Assert.Null(form.PictureBox1.Image)
    End Sub

    <Fact>
    Public Sub Interval_SetsTheTimerInSecondsAndTheSetting_ZeroLeavesTheTimer()
        Start()
        ' 5 seconds gives 5000 ms, and the setting is stored at the same time.
        form.cycle.Value = 5
        Assert.Equal(5000, form.Timer1.Interval)
        Assert.Equal(5, settings.cycle)
        ' Zero leaves the interval at the 5000 ms from before.
        form.cycle.Value = 0
        Assert.Equal(5000, form.Timer1.Interval)
    End Sub

    <Fact>
    Public Sub ChoosingAnotherFileInTheList_ShowsIt()
        AddPhoto("plain.JPG", "a.JPG", 2)
        AddPhoto("exif.JPG", "b.JPG", 1)
        Start()
        form.updatelist()
        Dim before As Drawing.Image = form.PictureBox1.Image
        ' Setting SelectedItem raises the list's selection change, and that change loads the
        ' chosen file.
        form.FileList.SelectedItem = "a.JPG"
        ' The image shown before is released.
        Assert.Throws(Of ArgumentException)(Function() before.Width)
        ' plain.JPG has no orientation tag, so it keeps its stored 40 x 20 size.
        Assert.Equal(40, form.PictureBox1.Image.Width)
        Assert.Equal(20, form.PictureBox1.Image.Height)
    End Sub

    <Fact>
    Public Sub Exif_TurnsThePicture_ShowsSizeAndPosition_AndTheMapWindow()
        settings.UseMap = True
        AddPhoto("exif.JPG", "b.JPG", 1)
        Start()
        form.updatelist()
        ' The size shown is after rotation: the 40 x 20 image reads as 20 x 40.
        Assert.Equal("画像サイズ: 20 x 40", form.PicSize.Text)
        ' Both coordinates are shown with five decimal places.
        Assert.Equal("緯度:35.50500, 経度:139.75000", form.longilati.Text)
        Dim mapview As Form2 = Field(Of Form2)(form, "mapview")
        Assert.True(mapview.Visible)
        ' The close box hides the map window; the next photo shows the same window again.
        mapview.Close()
        Assert.False(mapview.IsDisposed)
        Assert.False(mapview.Visible)
        ' Showing the same photo again makes the hidden map window visible.
        form.change_picture(Path.Combine(folder, "b.JPG"))
        Assert.True(mapview.Visible)
        AddPhoto("southwest.JPG", "sw.JPG", 1)
        form.change_picture(Path.Combine(folder, "sw.JPG"))
        ' South and west come out as negative values.
        Assert.Equal("緯度:-35.50500, 経度:-139.75000", form.longilati.Text)
    End Sub

    <Fact>
    Public Sub Exif_WithoutGps_ClearsThePositionAndHidesTheBrowser()
        AddPhoto("exif.JPG", "b.JPG", 2)
        AddPhoto("plain.JPG", "a.JPG", 1)
        Start()
        ' b.JPG, which has GPS, is shown first. Refreshing then switches to a.JPG, the newer photo
        ' without EXIF, which must clear the position.
        form.change_picture(Path.Combine(folder, "b.JPG"))
        form.updatelist()
        Assert.Equal("", form.longilati.Text)
        Assert.False(Field(Of Form2)(form, "mapview").WebBrowser1.Visible)
    End Sub

    <Fact>
    Public Sub GeoByte2Val_ReadsDegreesMinutesSeconds()
        Start()
        Dim bytes As New List(Of Byte)
        ' These are three little-endian rationals, numerator then denominator: 35/1 degrees, 30/1
        ' minutes and 1800/100 = 18 seconds. That gives 35 + 30/60 + 18/3600 = 35.505.
        For Each n As Integer In New Integer() {35, 1, 30, 1, 1800, 100}
            bytes.AddRange(BitConverter.GetBytes(n))
        Next
        ' The result is compared to nine decimal places, to allow for floating-point rounding.
        Assert.Equal(35.505, CDbl(form.geo_byte2val(bytes.ToArray())), 9)
    End Sub

    <Fact>
    Public Sub MapMenu_TurnsUseMapOverAndHidesTheMapWindow()
        AddPhoto("exif.JPG", "b.JPG", 1)
        Start()
        ' The constructor left UseMap off, so the first click turns it on and the second turns it
        ' off.
        form.地図表示MToolStripMenuItem.PerformClick()
        Assert.True(settings.UseMap)
        Assert.True(form.地図表示MToolStripMenuItem.Checked)
        form.updatelist()
        Dim mapview As Form2 = Field(Of Form2)(form, "mapview")
        Assert.True(mapview.Visible)
        form.地図表示MToolStripMenuItem.PerformClick()
        Assert.False(settings.UseMap)
        Assert.False(form.地図表示MToolStripMenuItem.Checked)
        Assert.False(mapview.Visible)
    End Sub

    <Fact>
    Public Sub MapSettings_ShowsAndSavesTheZoom()
        settings.MapZoom = 12
        Start()
        form.地図表示設定PToolStripMenuItem.PerformClick()
        ' The test finds the zoom dialog among the open forms; Single fails if there is none or
        ' more than one.
        Dim dialog As Form3 = Application.OpenForms.OfType(Of Form3)().Single()
        Assert.Equal(12D, dialog.zoom.Value)
        dialog.zoom.Value = 16
        dialog.OK_Button.PerformClick()
        Assert.Equal(16, settings.MapZoom)
        ' The test goes on while the dialog is open, so it is shown modeless, and Close disposes a
        ' modeless form.
        Assert.True(dialog.IsDisposed)
    End Sub

    <Fact>
    Public Sub FullScreen_HidesTheBarsAndFills_EscBringsBackTheBox()
        AddPhoto("plain.JPG", "a.JPG", 1)
        Start()
        form.updatelist()
        ' The box's bounds are saved so the test can check that Esc restores them exactly.
        Dim before As Drawing.Rectangle = form.PictureBox1.Bounds
        form.全画面表示FToolStripMenuItem.PerformClick()
        Assert.False(form.MenuStrip1.Visible)
        Assert.False(form.StatusStrip1.Visible)
        Assert.Equal(form.ClientSize, form.PictureBox1.Size)
        Raise(form, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(form.MenuStrip1.Visible)
        Assert.True(form.StatusStrip1.Visible)
        Assert.Equal(before, form.PictureBox1.Bounds)
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheShownPhotoAndShowsTheNextNewest_ConfirmTurnsOver()
        AddPhoto("plain.JPG", "a.JPG", 2)
        AddPhoto("exif.JPG", "b.JPG", 1)
        Start()
        form.updatelist()
        ' DeleteConfirm is off, so the newest photo, b.JPG, is deleted without a prompt. a.JPG is
        ' then the newest left and is shown at its unrotated width of 40.
        form.delete_file()
        Assert.False(File.Exists(Path.Combine(folder, "b.JPG")))
        Assert.Equal(New Object() {"a.JPG"}, form.FileList.Items.Cast(Of Object)().ToArray())
        Assert.Equal("a.JPG", form.FileList.SelectedItem)
        Assert.Equal(40, form.PictureBox1.Image.Width)
        form.削除時に確認ToolStripMenuItem.PerformClick()
        Assert.True(settings.DeleteConfirm)
        Assert.True(form.削除時に確認ToolStripMenuItem.Checked)
    End Sub
End Class
