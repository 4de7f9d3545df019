Public Class Form2

    '指定の位置を中心に印を付けた地図を表示
    Public Sub reload_map(ByVal lat As Double, ByVal lon As Double)
        ' The invariant culture writes a decimal point whatever the user's culture.
        Dim latstr As String = lat.ToString(System.Globalization.CultureInfo.InvariantCulture)
        Dim lonstr As String = lon.ToString(System.Globalization.CultureInfo.InvariantCulture)
        WebBrowser1.Navigate("https://www.openstreetmap.org/?mlat=" + latstr + "&mlon=" + lonstr + _
            "#map=" + My.Settings.MapZoom.ToString + "/" + latstr + "/" + lonstr)
    End Sub

    '閉じるボタンでは破棄せずに隠す
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Form1 shows this same instance again for the next photo.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
