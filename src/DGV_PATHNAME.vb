''' <summary>
''' フォルダ名一覧グリッド(参照ダイアログ・ドラッグ＆ドロップで追加)
''' </summary>
Public Class DGV_PATHNAME
    Inherits DataGridView

    ''' <summary>メッセージ用の項目名</summary>
    Public Property Title As String = String.Empty
    ''' <summary>フォルダ参照ダイアログの説明文</summary>
    Public Property DescriptionText As String = String.Empty

    ''' <summary>
    ''' 一覧のフォルダ名(なければ空の配列)
    ''' </summary>
    Public Property PathName As String()
        Get
            ' With no rows the upper bound is -1, which gives an empty array rather than Nothing.
            Dim strPaths(Me.Rows.Count - 1) As String
            For intI As Integer = 0 To Me.Rows.Count - 1
                ' Each row holds one folder name, in its first cell.
                strPaths(intI) = CStr(Me.Rows(intI).Cells(0).Value)
            Next intI
            Return strPaths
        End Get
        Set(ByVal value As String())
            ' Setting replaces the list and adds names in array order. value must not be Nothing,
            ' since For Each over Nothing throws.
            ClearList()
            For Each strPath As String In value
                Me.Rows.Add(strPath)
            Next
        End Set
    End Property

    ''' <summary>
    ''' 一覧の件数
    ''' </summary>
    Public ReadOnly Property CntPath As Integer
        Get
            Return Me.Rows.Count
        End Get
    End Property

    '------------------------------------------------------------------------------
    '　機能：一覧の消去
    '------------------------------------------------------------------------------
    Public Sub ClearList()
        Me.Rows.Clear()
    End Sub

    '------------------------------------------------------------------------------
    '　機能：フォルダ参照ダイアログで指定したフォルダを一覧に追加
    '------------------------------------------------------------------------------
    Public Sub ShowFolderBrowserDialog()
        Dim strStart As String = String.Empty
        ' The dialog opens at the last listed folder, or with no start folder when the list is
        ' empty.
        If CntPath <> 0 Then strStart = CStr(Me.Rows(CntPath - 1).Cells(0).Value)
        Dim strPath As String = FP_SelectFolder(DescriptionText, strStart)
        ' An empty result means the dialog was cancelled. No duplicate check is made, so one
        ' folder can be listed twice.
        If strPath.Length <> 0 Then
            Me.Rows.Add(strPath)
        End If
    End Sub

    Protected Overrides Sub OnDragEnter(ByVal drgevent As DragEventArgs)
        MyBase.OnDragEnter(drgevent)
        ' The Copy effect is offered only when the data holds at least one existing folder. Files
        ' alone leave Effect unchanged.
        If FP_GetDropFolders(drgevent.Data).Length <> 0 Then
            drgevent.Effect = DragDropEffects.Copy
        End If
    End Sub

    Protected Overrides Sub OnDragDrop(ByVal drgevent As DragEventArgs)
        MyBase.OnDragDrop(drgevent)
        ' Every dropped folder is appended in drop order, and files are filtered out.
        For Each strPath As String In FP_GetDropFolders(drgevent.Data)
            Me.Rows.Add(strPath)
        Next
    End Sub

End Class
