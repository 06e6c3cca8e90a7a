''' <summary>
''' フォルダ名テキストボックス(参照ダイアログ・ドラッグ＆ドロップで指定)
''' </summary>
Public Class TXT_PATHNAME
    Inherits TextBox

    ''' <summary>メッセージ用の項目名</summary>
    Public Property Title As String = String.Empty
    ''' <summary>フォルダ参照ダイアログの説明文</summary>
    Public Property DescriptionText As String = String.Empty

    ''' <summary>
    ''' 指定されたフォルダ名
    ''' </summary>
    Public Property PathName As String
        Get
            ' PathName is the Text itself, so typed input and drops both change it.
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    '------------------------------------------------------------------------------
    '　機能：フォルダ参照ダイアログでフォルダを指定(キャンセル時は変更しない)
    '------------------------------------------------------------------------------
    Public Sub ShowFolderBrowserDialog()
        ' The dialog starts at the current text.
        Dim strPath As String = FP_SelectFolder(DescriptionText, PathName)
        ' A cancelled dialog returns empty, so the old path stays.
        If strPath.Length <> 0 Then
            PathName = strPath
        End If
    End Sub

    '------------------------------------------------------------------------------
    '　機能：入力チェック
    '　戻値：エラーメッセージ(空のときは問題なし)
    '------------------------------------------------------------------------------
    Public Function ErrMSG() As String
        ' The empty check comes first, so only one message is returned. Title fills the brackets:
        ' with Title コピー元フォルダ this gives 「コピー元フォルダ」が指定されていません。
        If PathName.Length = 0 Then
            Return "「" & Title & "」が指定されていません。"
        ElseIf Not System.IO.Directory.Exists(PathName) Then
            ' Directory.Exists is False both for a missing path and for a path that names a file.
            Return "「" & Title & "」が実在しません。"
        End If
        ' An empty result means no error, and GP_AppendMessage skips it when joining messages.
        Return String.Empty
    End Function

    '------------------------------------------------------------------------------
    '　機能：表示用パス名(長いときは末尾を残して先頭を省略)
    '　引数：String strPath            I:パス名
    '　　　：Integer intLength         I:表示できる文字数
    '　戻値：表示用パス名
    '------------------------------------------------------------------------------
    Public Function GetDispPathName(ByVal strPath As String, ByVal intLength As Integer) As String
        ' When the path is too long, its last intLength - 1 characters follow the ellipsis, so the
        ' result is exactly intLength long: C:\abc\defg with intLength 5 gives …defg.
        If strPath.Length <= intLength Then Return strPath
        Return "…" & strPath.Substring(strPath.Length - intLength + 1)
    End Function

    Protected Overrides Sub OnDragEnter(ByVal drgevent As DragEventArgs)
        MyBase.OnDragEnter(drgevent)
        If FP_GetDropFolders(drgevent.Data).Length <> 0 Then
            ' As in the folder grid, Copy is offered only when at least one existing folder is
            ' dropped.
            drgevent.Effect = DragDropEffects.Copy
        End If
    End Sub

    Protected Overrides Sub OnDragDrop(ByVal drgevent As DragEventArgs)
        MyBase.OnDragDrop(drgevent)
        Dim strFolders() As String = FP_GetDropFolders(drgevent.Data)
        ' Only the first dropped folder is used. A drop of files alone leaves the text as it was.
        If strFolders.Length <> 0 Then
            PathName = strFolders(0)
        End If
    End Sub

End Class
