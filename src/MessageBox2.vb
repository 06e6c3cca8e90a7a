''' <summary>
''' 親フォームを指定するメッセージボックス
''' </summary>
Public Class MessageBox2

    '------------------------------------------------------------------------------
    '　機能：メッセージボックス表示
    '　引数：IWin32Window owner        I:親フォーム
    '　　　：以下 MessageBox.Show と同じ
    '　戻値：選択されたボタン
    '------------------------------------------------------------------------------
    Public Shared Function DialogShow(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String,
                                      ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                                      ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        ' Only the owner is added to the plain MessageBox call, so the box belongs to that window.
        ' The other arguments pass through unchanged, and the clicked button is returned.
        Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
    End Function

End Class
