''' <summary>
''' Edits the saved map zoom: loading copies the setting into the zoom control, and OK writes the
''' control's value back and closes the dialog.
''' </summary>
Public Class Form3

    '保存されている地図のズームレベルを表示
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        zoom.Value = My.Settings.MapZoom
    End Sub

    'OKで設定を保存して閉じる。次に表示する地図から使われる
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        My.Settings.MapZoom = zoom.Value
        Me.Close()
    End Sub
End Class
