' Watches one folder of JPG photos and shows the newest one. It refreshes on a timer whose period
' comes from the cycle control, and also on F5, on Enter in the folder box and on button clicks.
' updatelist fixes the folder to watch in checkpath, optionally a subfolder named after today's
' date. checkfile then rebuilds FileList only when the JPG count differs from filenum, and selects
' the file with the latest creation time. change_picture shows an in-memory copy of a photo and
' passes the file to exif, which turns the image by its orientation tag and sends any GPS position
' to the map window. Folder, subfolder, map, delete-confirmation and cycle choices live in
' My.Settings and are restored on load.
Imports System.IO.Path

Public Class Form1

    ''' <summary>
    ''' Folder currently listed, set by updatelist; checkfile, FileList_SelectedIndexChanged and
    ''' delete_file all build their paths from it.
    ''' </summary>
    Private checkpath As String = ""
    ''' <summary>
    ''' JPG count seen at the last rebuild of FileList; checkfile rebuilds only when the count now
    ''' differs, so -1 forces a rebuild.
    ''' </summary>
    Private filenum As Integer = 0

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The dialog opens at the folder already typed; on OK the choice is saved and the list
        ' reloaded at once rather than on the next tick.
        FolderBrowserDialog1.SelectedPath = RootFolder.Text

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RootFolder.Text = FolderBrowserDialog1.SelectedPath
            My.Settings.RootFolder = RootFolder.Text
            updatelist()
        End If

    End Sub

    Public Sub updatelist()
        ' Kept so that a change of folder can be told apart from a repeat poll of the same one.
        Dim lastpath As String = checkpath

        '日付サブフォルダにチェックが入っていればその部分を追加したパスをセット
        If CheckBox1.Checked Then
            ' The subfolder name is today's date in the general format with every "/" turned into
            ' "-", so it follows the system's date format.
            checkpath = RootFolder.Text + DirectorySeparatorChar + FormatDateTime(Today, DateFormat.GeneralDate).Replace("/", "-")
        Else
            checkpath = RootFolder.Text
        End If

        ' Another folder is listed afresh even if it holds as many JPG files; -1 differs from
        ' any count, an empty folder's too.
        If checkpath <> lastpath Then filenum = -1

        checkfile()
    End Sub

    Public Sub checkfile()

        'チェック対象のフォルダがあれば
        If System.IO.Directory.Exists(checkpath) Then

            'JPGファイルもしくはフォルダ中のJPGファイル数に変化があれば
            If System.IO.Directory.GetFiles(checkpath, "*.JPG").Length <> filenum Then

                filenum = System.IO.Directory.GetFiles(checkpath, "*.JPG").Length

                Dim oneitem As String = ""
                Dim most_new_date As Date = "1901.1.1"
                Dim most_new_item As String = ""

                'リストボックス一度クリア
                FileList.Items.Clear()

                ' DateDiff in seconds from the file's creation time to most_new_date is negative
                ' only when the file is at least a second newer, so among files created in the
                ' same second the first one listed wins.
                For Each oneitem In System.IO.Directory.GetFiles(checkpath, "*.JPG")

                    'リストボックスに追加
                    FileList.Items.Add(oneitem.Remove(0, checkpath.Length + 1))

                    '一番新しいファイル名をセット
                    If DateDiff(DateInterval.Second, System.IO.File.GetCreationTime(oneitem), most_new_date) < 0 Then
                        most_new_date = System.IO.File.GetCreationTime(oneitem)
                        most_new_item = oneitem
                    End If

                Next

                ' With no JPG files most_new_item stays empty, and the picture and delete item are
                ' cleared.
                If most_new_item <> "" Then
                    'ファイル更新
                    change_picture(most_new_item)
                    ' Setting SelectedItem raises FileList_SelectedIndexChanged, which calls
                    ' change_picture for the same file again and enables the delete item.
                    FileList.SelectedItem = most_new_item.Replace(checkpath + DirectorySeparatorChar, "")
                Else
                    PictureBox1.Image = Nothing
                    表示中の写真を削除DToolStripMenuItem.Enabled = False
                End If

            End If
        Else
            'チェック対象のフォルダがなければクリア
            PictureBox1.Image = Nothing
            ' A disabled box ignores the double click that toggles full screen.
            PictureBox1.Enabled = False
            FileList.Items.Clear()

            ' The count is reset, so a folder that reappears holding any photos is listed anew.
            filenum = 0

            表示中の写真を削除DToolStripMenuItem.Enabled = False
        End If
    End Sub

    Public Sub change_picture(ByVal fname As String)
        ' The shown image is released before the next one is loaded, so no file stays locked and
        ' no GDI handles pile up.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        ' Declared outside Try so that Finally can close it whether decoding succeeds or throws.
        Dim fs As System.IO.FileStream = Nothing
        Try
            PictureBox1.Image = System.Drawing.Image.FromFile(fname)
            PictureBox1.Image.Dispose()
            fs = New System.IO.FileStream( _
                fname, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            ' GDI+ reads an image from its stream for as long as the image lives, so the shown
            ' image is a copy that does not need the stream closed below.
            Using loaded As Image = System.Drawing.Image.FromStream(fs)
                PictureBox1.Image = New Bitmap(loaded)
            End Using
        Catch ex As Exception
            ' A JPG still being written, or broken, cannot be decoded; nothing is shown for it.
            PictureBox1.Image = Nothing
            ' Leaving here skips exif, so the size, coordinates and enabled items keep their last
            ' values.
            Exit Sub
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

        ' exif turns the image now in PictureBox1 and reads the file again for its tags, so it
        ' must come after the load.
        exif(fname)

        ' The box is disabled while no folder is shown; enabled, it takes the double click and the
        ' context menu.
        PictureBox1.Enabled = True
        表示中の写真を削除DToolStripMenuItem.Enabled = True

    End Sub

    ''' <summary>
    ''' F5 refreshes at once; Escape only leaves full screen and does nothing in a normal window.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            updatelist()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape And fullscreen Then
            set_fullscreen()
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Each saved setting is restored into its control before polling starts.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.UseSubFolder = True Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        If My.Settings.UseMap = True Then
            地図表示MToolStripMenuItem.Checked = True
        Else
            地図表示MToolStripMenuItem.Checked = False
        End If

        If My.Settings.DeleteConfirm = True Then
            削除時に確認ToolStripMenuItem.Checked = True
        Else
            削除時に確認ToolStripMenuItem.Checked = False
        End If

        ' Setting the text raises RootFolder_TextChanged, which trims any trailing "\".
        RootFolder.Text = My.Settings.RootFolder
        ' Setting the value raises cycle_ValueChanged, which sets the timer interval from it.
        cycle.Value = My.Settings.cycle
        ' Polling starts here; each tick calls updatelist.
        Timer1.Enabled = True

    End Sub

    'サブフォルダ使用チェックが変更されたら設定を反映してアップデート
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Only the setting changes here; the list follows on the next updatelist call, such as the
        ' next tick, F5 or a button.
        If CheckBox1.Checked Then
            My.Settings.UseSubFolder = True
        Else
            My.Settings.UseSubFolder = False
        End If
    End Sub

    'メニューから地図表示にチェックが入ったら設定を反映
    Private Sub 地図表示MToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 地図表示MToolStripMenuItem.Click
        ' Turning the map off also hides the map window, while turning it on shows the map only
        ' when the next photo with coordinates is loaded.
        If My.Settings.UseMap Then
            My.Settings.UseMap = False
            地図表示MToolStripMenuItem.Checked = False
            mapview.Hide()
        Else
            My.Settings.UseMap = True
            地図表示MToolStripMenuItem.Checked = True
        End If
    End Sub

    'キー押された
    Private Sub RootFolder_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RootFolder.KeyPress
        ' Enter applies a typed folder without waiting for the timer.
        If e.KeyChar = vbCr Then updatelist()
    End Sub

    '選択ファイルが変更されたら画像も変更
    Private Sub FileList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileList.SelectedIndexChanged
        ' The full path is rebuilt from checkpath and the bare name kept in the list.
        change_picture(checkpath + DirectorySeparatorChar & FileList.SelectedItem)
        表示中の写真を削除DToolStripMenuItem.Enabled = True
    End Sub

    '値が変更されたらタイマーとシェア設定に関連
    Private Sub cycle_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cycle.ValueChanged
        ' Before the form has a window handle, as while its controls are first set up, the value
        ' is not written to the settings.
        If Me.IsHandleCreated Then
            My.Settings.cycle = cycle.Value
        End If
        ' The value is in seconds, so 5 gives 5000 ms; a zero leaves the timer at its last
        ' interval, since Timer.Interval must be positive.
        If cycle.Value > 0 Then
            Timer1.Interval = cycle.Value * 1000
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While the JPG count stays the same, checkfile leaves the list and picture as they are.
        updatelist()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        updatelist()
    End Sub

    Private Sub RootFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RootFolder.TextChanged
        ' Paths are built by appending the separator, "\" on Windows, so a trailing "\" is removed.
        ' Setting Text raises this handler again until none remain.
        If RootFolder.Text.EndsWith("\") Then
            RootFolder.Text = RootFolder.Text.Remove(RootFolder.Text.Length - 1, 1)
            ' Only a trimmed path is saved here; other typed text reaches the settings only
            ' through Button1_Click.
            My.Settings.RootFolder = RootFolder.Text
        End If
    End Sub

    ''' <summary>
    ''' Reads the file's Exif tags from a separate Bitmap, turns the shown image to match its
    ''' orientation, then shows the image size and shows and maps any GPS position.
    ''' </summary>
    Public Sub exif(ByVal fname As String)
        Dim bmp As New Bitmap(fname)
        Dim latitude, longitude As Double
        Dim latstr, longstr As String

        For Each pi As System.Drawing.Imaging.PropertyItem In bmp.PropertyItems

            Select Case pi.Id
                'orientation（Exifタグ番号0x112の場合）
                Case 274
                    Dim bt As Byte() = pi.Value
                    ' The first byte is the low byte of the little-endian value; 3 turns the image
                    ' 180 degrees, 6 turns it 90 degrees clockwise and 8 turns it 270 degrees,
                    ' while other values, including the mirrored ones, leave it as it is.
                    Select Case bt(0)
                        Case 1
                            ' 回転を実行しない
                        Case 3
                            PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.RotateNoneFlipXY)
                            ' ※Flip==180度の回転
                        Case 6
                            PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
                        Case 8
                            PictureBox1.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
                    End Select
                    PictureBox1.Refresh()

                    'GPSLatitudeRef
                Case 1
                    ' The reference letters are ASCII text ending in a null, which is trimmed so
                    ' the text compares with "S" and "W".
                    latstr = System.Text.Encoding.ASCII.GetString(pi.Value).Trim(vbNullChar)
                    'GPSLatitude
                Case 2
                    latitude = geo_byte2val(pi.Value)
                    'GPSLongitudeRef
                Case 3
                    longstr = System.Text.Encoding.ASCII.GetString(pi.Value).Trim(vbNullChar)
                    'GPSLongitude
                Case 4
                    longitude = geo_byte2val(pi.Value)
            End Select
        Next

        ' South and west are negative.
        If latstr = "S" Then latitude = -latitude
        If longstr = "W" Then longitude = -longitude
        ' The size is read after any turn, so it is set for a photo without an orientation tag too.
        PicSize.Text = "画像サイズ: " + PictureBox1.Image.Width.ToString + " x " + PictureBox1.Image.Height.ToString

        ' A latitude of exactly 0 is taken as no GPS data, so for such a photo the map's browser
        ' is hidden.
        If latitude <> 0 Then
            ' For example, 35.675 is shown as 35.67500.
            longilati.Text = "緯度:" + Format(latitude, "##.00000") + ", 経度:" + Format(longitude, "###.00000")
            If My.Settings.UseMap Then
                ' The one Form2 held in mapview is reused for every photo.
                mapview.Show()
                mapview.WebBrowser1.Visible = True
                mapview.reload_map(latitude, longitude)
            End If
        Else
            longilati.Text = ""
            mapview.WebBrowser1.Visible = False
        End If


        ' Disposing releases the file read for its tags.
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Turns an Exif GPS value into decimal degrees, returned as a Double in an Object; the value
    ''' is three rationals (degrees, minutes, seconds), each a pair of 4-byte little-endian unsigned
    ''' numbers. For example, 35/1, 40/1 and 3000/100 give 35 + (40 + 30/60) / 60 = 35.675.
    ''' </summary>
    Public Function geo_byte2val(ByVal bt As Byte()) As Object
        Dim geo(6) As Long
        Dim latlon As Double

        For i = 0 To 5
            ' Long holds the full unsigned 32-bit range, so high values do not turn negative.
            geo(i) = (bt(i * 4) + (bt(i * 4 + 1) * 256.0) + (bt(i * 4 + 2) * 65536.0) + (bt(i * 4 + 3) * 16777216.0))
        Next

        latlon = (geo(0) / geo(1)) + (((geo(2) / geo(3)) + (geo(4) / geo(5) / 60)) / 60)


        Return latlon
    End Function

    Private Sub 終了XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了XToolStripMenuItem.Click
        Me.Close()
    End Sub


    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        set_fullscreen()
    End Sub

    ''' <summary>
    ''' Size of PictureBox1 before full screen, restored when full screen ends.
    ''' </summary>
    Private pbw, pbh As Integer
    Private fullscreen As Boolean = False
    ''' <summary>
    ''' Toggles between full screen, a borderless maximized window filled by the picture, and the
    ''' normal sizable window; fullscreen records which one is shown.
    ''' </summary>
    Public Sub set_fullscreen()
        If fullscreen = False Then
            pbw = PictureBox1.Width
            pbh = PictureBox1.Height
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.WindowState = FormWindowState.Maximized
            MenuStrip1.Visible = False
            StatusStrip1.Visible = False
            PictureBox1.Dock = DockStyle.Fill
            ' Brought to the front so the filled box covers the other controls.
            PictureBox1.BringToFront()
            全画面表示FToolStripMenuItem.Checked = True
            fullscreen = True
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Me.WindowState = FormWindowState.Normal
            MenuStrip1.Visible = True
            StatusStrip1.Visible = True
            PictureBox1.Dock = DockStyle.None
            PictureBox1.Width = pbw
            PictureBox1.Height = pbh
            ' Anchored on all four sides so the box resizes with the window again.
            PictureBox1.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
            全画面表示FToolStripMenuItem.Checked = False
            fullscreen = False
        End If
    End Sub

    Private Sub 全画面表示FToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全画面表示FToolStripMenuItem.Click
        set_fullscreen()
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If fullscreen Then
            ' In full screen the strips show only while the pointer is on the top row of the
            ' picture, and hide as soon as it moves down.
            If e.Y = 0 Then
                MenuStrip1.Visible = True
                StatusStrip1.Visible = True
            Else
                MenuStrip1.Visible = False
                StatusStrip1.Visible = False
            End If
        End If
    End Sub


    Private Sub 地図表示設定PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 地図表示設定PToolStripMenuItem.Click
        ' Each click opens a new Form3 window.
        Dim mapsetting As New Form3
        mapsetting.Show()
    End Sub

    Private mapview As New Form2
    Private mapsetting As New Form3

    Private Sub 表示中の写真を削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 表示中の写真を削除DToolStripMenuItem.Click
        delete_file()
    End Sub

    Private Sub 削除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除DToolStripMenuItem.Click
        delete_file()
    End Sub

    Public Sub delete_file()
        ' In an empty folder no file is chosen, and nothing is deleted.
        If FileList.SelectedItem Is Nothing Then Exit Sub

        ' With confirmation on, the file is deleted only after OK; Cancel leaves it.
        If My.Settings.DeleteConfirm Then
            If MessageBox.Show("この写真を削除してよろしいですか？", "削除確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                System.IO.File.Delete(checkpath + DirectorySeparatorChar & FileList.SelectedItem)
                updatelist()
            End If
        Else
            ' The shown image is released and cleared before the file is deleted.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
            System.IO.File.Delete(checkpath + DirectorySeparatorChar & FileList.SelectedItem)
            ' The folder is the same, so filenum is kept and the lower count makes checkfile
            ' rebuild the list and show the newest remaining photo.
            updatelist()
        End If

    End Sub

    Private Sub 削除時に確認ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除時に確認ToolStripMenuItem.Click
        ' The setting and the menu check mark are flipped together, as with the map item.
        If My.Settings.DeleteConfirm Then
            My.Settings.DeleteConfirm = False
            削除時に確認ToolStripMenuItem.Checked = False
        Else
            My.Settings.DeleteConfirm = True
            削除時に確認ToolStripMenuItem.Checked = True
        End If

    End Sub
End Class
