' A Windows Forms window that keeps a list of named "systems" (source folder, destination folder,
' archive base name and folders to leave out) and brings the destination in line with the source.
' On a run, FP_CheckForm validates the screen, then FP_SubFolderProc1 removes destination entries
' the source no longer has or that are excluded. FP_SubFolderProc2 then copies new and changed
' files, and FP_MakeArchive optionally packs the result. The form-level g_ fields carry the
' checked paths and options from validation into the recursive passes. g_tblSystem is the
' in-memory list: rebuilt from My.Settings in Form_Load, reordered by GP_UpdateInfoTable after
' each run and written back in Form_FormClosed.
Imports System.IO

Public Class frmVBCopySourceFiles1

  ''' <summary>
  ''' One saved system. It is serialized as one tab-separated line: SYS_NAME, SRC_PATH, DST_PATH,
  ''' ZIPNAME, then every non-empty OMITPATH. NO is only a sort key for GP_UpdateInfoTable; it is
  ''' not written to the settings.
  ''' </summary>
  Private Structure g_typSystem
    Dim NO As Integer
    Dim SYS_NAME As String
    Dim SRC_PATH As String
    Dim DST_PATH As String
    Dim ZIPNAME As String
    Dim OMITPATH() As String
  End Structure

  ''' <summary>
  ''' Count of fixed fields in a saved line, ZIPNAME included. Form_Load accepts lines with at least
  ''' g_cnsFldCnt - 1 fields, so a line without the ZIPNAME field still loads.
  ''' </summary>
  Private Const g_cnsFldCnt As Integer = 4
  Private Const g_cnsLST_Size As Integer = 92

  ''' <summary>
  ''' Guard object that every event handler consults before doing anything. Handlers run their body
  ''' only when g_blnEnabledODC is True and CheckDoubleClick returns False.
  ''' </summary>
  Private g_objOmitDoubleClick As clsOmitDoubleClick2
  Private g_blnEnabledODC As Boolean = False  'クリック2重起動抑止機能
  ''' <summary>
  ''' Set only by a completed run in GP_OK_Click or by MNU_DELETE_Click. While it is False,
  ''' Form_FormClosed saves just the window position.
  ''' </summary>
  Private g_swUpdate As Boolean = False                              '保存時更新フラグ
  ''' <summary>
  ''' True for the whole copy run. BTN_CANCEL_Click ignores clicks while it is set, so the form
  ''' cannot be closed in the middle of a pass.
  ''' </summary>
  Private g_swBatchDuringProc As Boolean = False
  Private g_strSystemTitle As String = ""
  Private g_strSrcPathName As String = ""
  Private g_strDstPathName As String = ""
  ''' <summary>
  ''' Omit folders exactly as entered, with FP_GET_PathWithOutYenSign applied. GP_UpdateInfoTable
  ''' stores them back into the list in this form.
  ''' </summary>
  Private g_tblOmitFolder() As String
  ''' <summary>
  ''' Uppercase copy kept parallel to g_tblOmitFolder. Both recursive passes match against it with
  ''' Array.IndexOf, which makes the exclusion test case-insensitive.
  ''' </summary>
  Private g_tblOmitFolderU() As String
  ''' <summary>
  ''' Last folder name of the source path. Copies land in destination\root name, and the archive is
  ''' taken from that folder.
  ''' </summary>
  Private g_strRootName As String = ""
  ''' <summary>
  ''' Prefix lengths cut off the front of each logged path. The source length is the source folder
  ''' itself; the destination length is destination\root name.
  ''' </summary>
  Private g_intSrcPathNameLength As Integer = 0
  Private g_intDstPathNameLength As Integer = 0
  Private g_strZipName As String = ""
  Private g_blnPermitCopyObj As Boolean = False
  Private g_blnPermitCopyBin As Boolean = False
  Private g_intStatusLength As Integer = 100                         'ステータスバーに表示する文字列長最大値
  Private g_tblSystem() As g_typSystem                               'リスト用バッファ
  ''' <summary>
  ''' The list is empty at -1, so the number of systems is always g_tblSystemMAX + 1.
  ''' </summary>
  Private g_tblSystemMAX As Integer = -1                             '上記サイズ
  Private g_strProcLog As String = ""                                '処理ログ
  ''' <summary>
  ''' Filled by either recursive pass when an exception ends it. It holds the exception text plus
  ''' the file being processed at that moment.
  ''' </summary>
  Private g_strFatalErrMSG As String = ""                            '処理中断時のエラーメッセージ

  Public Sub New()
    MyBase.New()

    'この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

    ' コントロール初期処理
    If Not DesignMode Then
      ' The designer runs the constructor too. Dialog texts, the guard object and DPI scaling are
      ' therefore set up only at run time.
      With CCN_TXT_PATHNAME1
        .Title = "コピー元フォルダ"
        .DescriptionText = "「コピー元フォルダ」を指定して下さい。"
      End With
      With CCN_TXT_PATHNAME2
        .Title = "コピー先フォルダ"
        .DescriptionText = "「コピー先フォルダ」を指定して下さい。"
      End With
      With CCN_DGV_PATHNAME
        .Title = "コピーを除外するサブフォルダ"
        .DescriptionText = "「コピーを除外するサブフォルダ」を指定して下さい。" & ControlChars.CrLf & "(複数の場合は連続して指定できます)"
      End With

      ' g_blnEnabledODC is handed to the guard here. Its value decides whether the handlers below
      ' run their bodies at all.
      g_objOmitDoubleClick = New clsOmitDoubleClick2(Me, True, g_blnEnabledODC)

      'フォームの[拡大率DPI設定(96, 120, 144 DPI)変更]
      GP_AdjustFormSizeByDpi(Me)
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : Form_FormClosed
  '*   概　　　要  : フォーム消去時の処理
  '*
  '*   作 成 日 時 : 2014
  '**************************************************************************************************
  Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' The window position is saved on every close, and Save() runs on every close as well. The
    ' system list and the options are copied into settings only when g_swUpdate is set.
    Dim objMySettings As My.MySettings = My.MySettings.Default
    objMySettings.FormLocation = Me.Location
    '保存要時のみ設定ファイル更新
    If g_swUpdate Then
      ' システム一覧コピー
      Dim intI As Integer = 0
      Dim intJ As Integer
      Dim strSystemList As String = String.Empty
      Dim strWork As String
      ' Rebuilds the settings text Form_Load parses. Records are joined by CrLf and fields by Tab.
      ' ZIPNAME is always written, even when empty, while empty omit paths are skipped. Example:
      ' {"A", src, dst, "", {"", p}} becomes "A<Tab>src<Tab>dst<Tab><Tab>p".
      While intI <= g_tblSystemMAX
        With g_tblSystem(intI)
          strWork = .SYS_NAME
          strWork += ControlChars.Tab + .SRC_PATH
          strWork += ControlChars.Tab + .DST_PATH
          strWork += ControlChars.Tab + .ZIPNAME
          ' OMITPATH is always at least one element long here, because Form_Load and
          ' GP_UpdateInfoTable both ReDim it before storing a record.
          For intJ = 0 To .OMITPATH.GetUpperBound(0)
            If .OMITPATH(intJ).Length <> 0 Then
              strWork += ControlChars.Tab + .OMITPATH(intJ)
            End If
          Next intJ
          ' The separator goes only between records, so the text has no trailing line break.
          ' Form_Load would skip an empty trailing line anyway.
          If strSystemList.Length <> 0 Then
            strSystemList += ControlChars.CrLf
          End If
          strSystemList += strWork
        End With
        intI = intI + 1
      End While
      'システム一覧保存
      objMySettings.SystemInfo = strSystemList
      'その他各種項目保存
      Select Case True
        ' Exactly one of the three archive options is checked. Anything other than ZIP or LHA is
        ' stored as 2, which Form_Load maps back to OPT_NON.
        Case OPT_ZIP.Checked
          objMySettings.ArchiveMode = 0
        Case OPT_LHA.Checked
          objMySettings.ArchiveMode = 1
        Case Else
          objMySettings.ArchiveMode = 2
      End Select
      objMySettings.CheckEditDate = CHK_EDIT_DATE.Checked
      objMySettings.UsePassword = CHK_PASSWORD.Checked
      objMySettings.PasswordText = TXT_PASSWORD.Text
      objMySettings.PasswordNoMask = CHK_PW_NO_MASK.Checked
      objMySettings.PermitCopyObj = CHK_PermitCopyObj.Checked
      objMySettings.PermitCopyBin = CHK_PermitCopyBin.Checked
    End If
    ' Called outside the If because FormLocation has to be saved even when nothing else changed.
    objMySettings.Save()
    objMySettings = Nothing
  End Sub

  '**************************************************************************************************
  '*   macro  name : Form_Load
  '*   概　　　要  : フォームロード時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    'フォームの保存
    My.Application.TargetForm = Me
    'フォームのロケーション復元と設定ファイル更新
    Dim intI As Integer
    ' UpdateRequired is the usual flag for carrying settings over from an earlier build with
    ' Upgrade(). It is cleared and saved at once so the migration happens a single time.
    Dim objMySettings As My.MySettings = My.MySettings.Default
    If objMySettings.UpdateRequired Then
      objMySettings.Upgrade()
      objMySettings.UpdateRequired = False
      objMySettings.Save()
    End If
    GP_FormAdjustLocation1(Me, objMySettings.FormLocation, False, Nothing)
    '前回までの記録があればリストを復元
    Dim strSystemList As String = String.Empty + objMySettings.SystemInfo
    ' Starts from an empty array. Each accepted line appends one record, so lines that are blank
    ' or too short leave no gaps.
    g_tblSystemMAX = -1
    ReDim g_tblSystem(g_tblSystemMAX)
    If strSystemList.Length > 0 Then
      ' Only Cr is split on, so every line after the first begins with the Lf of the CrLf pair.
      ' The Trim calls on the fields below remove it.
      Dim strLine() As String = strSystemList.Split(ControlChars.Cr)
      For intI = 0 To strLine.GetUpperBound(0)
        If strLine(intI).Length <> 0 Then
          Dim strItem() As String = strLine(intI).Split(ControlChars.Tab)
          ' A line needs at least the name, source and destination fields, and a non-empty first
          ' field. Anything shorter is dropped without a message.
          If strItem.Length >= g_cnsFldCnt - 1 AndAlso strItem(0).Length <> 0 Then
            Dim intW As Integer = g_cnsFldCnt - 1
            Dim intO As Integer = 0
            Dim intU As Integer
            g_tblSystemMAX += 1
            ReDim Preserve g_tblSystem(g_tblSystemMAX)
            With g_tblSystem(g_tblSystemMAX)
              ' NO follows the line position, so records keep their saved order when
              ' GP_UpdateInfoTable sorts by NO.
              .NO = intI + 1
              .SYS_NAME = strItem(0).Trim
              .SRC_PATH = strItem(1).Trim
              .DST_PATH = strItem(2).Trim
              .ZIPNAME = String.Empty
              intU = strItem.GetUpperBound(0)
              ' A fourth field exists. It is read as ZIPNAME unless it contains g_cnsYen, in which
              ' case it counts as the first omit path. FP_CheckForm rejects archive names
              ' containing g_cnsYen, so a saved ZIPNAME never matches.
              If intU >= g_cnsFldCnt - 1 Then
                ' intW is the index of the first omit-path field: 3 when the fourth field is a
                ' path, 4 when it is ZIPNAME. Example: six fields, intU = 5. With a zip name,
                ' OMITPATH gets 2 entries (fields 4 and 5); with a path, it gets 3 entries (fields
                ' 3 to 5).
                If strItem(g_cnsFldCnt - 1).IndexOf(g_cnsYen) >= 0 Then
                  intW = g_cnsFldCnt - 1
                Else
                  intW = g_cnsFldCnt
                  .ZIPNAME = strItem(g_cnsFldCnt - 1).Trim
                End If
                intO = 0
                ' With exactly four fields and a zip name, intU - intW is 3 - 4 = -1. OMITPATH
                ' then becomes a single empty entry and the loop below does not run.
                If strItem.GetUpperBound(0) - intW >= 0 Then
                  ReDim .OMITPATH(strItem.GetUpperBound(0) - intW)
                Else
                  ReDim .OMITPATH(0)
                  .OMITPATH(0) = String.Empty
                End If
                ' Copies each remaining field into consecutive OMITPATH slots. intO restarts at
                ' zero so the array holds exactly those fields.
                While intW <= intU
                  .OMITPATH(intO) = strItem(intW).Trim
                  intW += 1
                  intO += 1
                End While
              Else
                ' With only three fields there is no zip name and no omit path. An empty
                ' placeholder keeps OMITPATH non-null for later GetUpperBound calls.
                ReDim .OMITPATH(0)
                .OMITPATH(0) = String.Empty
              End If
            End With
          End If
        End If
      Next intI
    Else
      g_tblSystemMAX = -1
      ReDim g_tblSystem(g_tblSystemMAX)
    End If

    '前回までの圧縮の指定
    Select Case objMySettings.ArchiveMode
      Case 0
        OPT_ZIP.Checked = True
      Case 1
        OPT_LHA.Checked = True
      Case Else
        OPT_NON.Checked = True
    End Select
    CHK_EDIT_DATE.Checked = objMySettings.CheckEditDate
    CHK_PASSWORD.Checked = objMySettings.UsePassword
    TXT_PASSWORD.Text = objMySettings.PasswordText
    CHK_PW_NO_MASK.Checked = objMySettings.PasswordNoMask
    '前回までのコピーオプション
    CHK_PermitCopyObj.Checked = objMySettings.PermitCopyObj
    CHK_PermitCopyBin.Checked = objMySettings.PermitCopyBin
    '
    objMySettings = Nothing
    'パスワードのマスク設定
    GP_SetPasswordMask()

    '********************************************************************************************
    '* ステータスバーに表示できる文字数を求める
    '********************************************************************************************
    ' ステータスバーの表示幅を取得
    Dim intWidth As Integer = StatusStrip1.Width
    ' 適当なテキスト系コントロールを生成してフォントを設定する
    Dim tb As New TextBox()
    ' A throwaway TextBox with the status font and width measures how many characters fit in the
    ' status bar. g_intStatusLength is set 16 below that, and both recursive passes use it to
    ' shorten the paths they display.
    tb.Font = STS_STATUS.Font
    ' ステータスバーの表示幅を設定
    tb.Width = intWidth
    ' 表示文字数を求める
    g_intStatusLength = FP_GetLengthShowable(tb) - 16
    ' TextBox は不要になったので削除
    tb.Dispose()
    tb = Nothing

  End Sub

  '**************************************************************************************************
  '*   macro  name : Form_Shown
  '*   概　　　要  : フォーム表示完了時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    ' 操作制御
    GP_InitControls()
    '処理中でないことを明示する
    STS_STATUS.Text = g_cnsGuide & _
                        " (Ver" & My.Application.Info.Version.ToString & ")"
    ' システムタイトルにフォーカス設定
    CBO_SYSTEM_TITLE.Select()
    ' Set only after GP_InitControls has filled the combo box, so the guard knows the form has
    ' finished showing.
    g_objOmitDoubleClick.Shown = True

  End Sub

  '**************************************************************************************************
  '*   macro  name : BTN_OK_Click
  '*   概　　　要  : [実行ボタン]クリック時の処理 : 処理実行
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
    ' Same guard as every handler. Focus and DoEvents then let the button and status bar repaint
    ' before the long run starts.
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    BTN_OK.Focus()
    System.Windows.Forms.Application.DoEvents()
    ' [OK]処理
    GP_OK_Click()
    '処理中でないことを明示する
    STS_STATUS.Text = g_cnsGuide

  End Sub

  '**************************************************************************************************
  '*   macro  name : BTN_CANCEL_Click
  '*   概　　　要  : [キャンセルボタン]クリック時の処理 : 処理中止
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub BTN_CANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CANCEL.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(True) Then Exit Sub
    ' Closing is ignored while a run is active. GP_SetEnabled also hides the window's control box
    ' for that time.
    If g_swBatchDuringProc Then Exit Sub

    Me.Close()
  End Sub

  '**************************************************************************************************
  '*   macro  name : BTN_PATHNAME1_Click
  '*   概　　　要  : [フォルダ参照]クリック時の処理 : コピー元フォルダ
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub BTN_PATHNAME1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_PATHNAME1.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    CCN_TXT_PATHNAME1.ShowFolderBrowserDialog()
  End Sub

  '**************************************************************************************************
  '*   macro  name : BTN_PATHNAME2_Click
  '*   概　　　要  : [フォルダ参照]クリック時の処理 : コピー先フォルダ
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub BTN_PATHNAME2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_PATHNAME2.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    CCN_TXT_PATHNAME2.ShowFolderBrowserDialog()
  End Sub

  '**************************************************************************************************
  '*   macro  name : BTN_PATHNAME3_Click
  '*   概　　　要  : [フォルダー参照]クリック時の処理 : コピーを除外するサブフォルダ
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub BTN_PATHNAME3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_PATHNAME3.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    CCN_DGV_PATHNAME.ShowFolderBrowserDialog()
  End Sub

  '**************************************************************************************************
  '*   macro  name : CBO_SystemTitle_SelectedIndexChanged
  '*   概　　　要  : [システムタイトル]テキストボックス : 項目変更処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub CBO_SystemTitle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBO_SYSTEM_TITLE.SelectedIndexChanged
    ' Loads the record at the selected index. This works because GP_InitControls and
    ' GP_UpdateInfoTable both fill the combo box in g_tblSystem order.
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    '項目の表示
    GP_ShowControls()

  End Sub

  '**************************************************************************************************
  '*   macro  name : CBO_SystemTitle_TextChanged
  '*   概　　　要  : [システムタイトル]テキストボックス : テキストボックス編集処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub CBO_SystemTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBO_SYSTEM_TITLE.TextChanged
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(True) Then Exit Sub
    ' Clearing the text puts the selection back to -1. The combo box then raises
    ' SelectedIndexChanged, and GP_ShowControls empties the fields.
    If CBO_SYSTEM_TITLE.Text Is Nothing OrElse CBO_SYSTEM_TITLE.Text.Length = 0 Then
      CBO_SYSTEM_TITLE.SelectedIndex = -1
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : CHK_PASSWORD_CheckedChanged
  '*   概　　　要  : [パスワード使用]チェックボックス : クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub CHK_PASSWORD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_PASSWORD.CheckedChanged
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    ' The password box and its mask option are usable only when ZIP is chosen and a password is
    ' requested. OPT_ZIP_CheckedChanged keeps the same rule when the format changes.
    TXT_PASSWORD.Enabled = (OPT_ZIP.Checked And CHK_PASSWORD.Checked)
    CHK_PW_NO_MASK.Enabled = (OPT_ZIP.Checked And CHK_PASSWORD.Checked)
  End Sub

  '**************************************************************************************************
  '*   macro  name : CHK_PW_NO_MASK_CheckedChanged
  '*   概　　　要  : [マスクしない]チェックボックス : クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub CHK_PW_NO_MASK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_PW_NO_MASK.CheckedChanged
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    GP_SetPasswordMask()
  End Sub

  '**************************************************************************************************
  '*   macro  name : MNU_CLEAR_Click
  '*   概　　　要  : [全てクリア]クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub MNU_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_CLEAR.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    ' Does nothing when the omit list is already empty. Only the omit list is cleared; the saved
    ' record stays unchanged until the next run.
    If CCN_DGV_PATHNAME.CntPath = 0 Then Exit Sub

    If MessageBox2.DialogShow(Me, _
           "「コピーを除外するサブフォルダ」を消去します。" & _
           ControlChars.CrLf & "よろしいですね？", _
           g_cnsProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
      ' The guard object is told about the click after the modal dialog has closed.
      g_objOmitDoubleClick.OmitDoubleClick = True
      '表示クリア
      CCN_DGV_PATHNAME.ClearList()
    End If

  End Sub

  '**************************************************************************************************
  '*   macro  name : MNU_DELETE_Click
  '*   概　　　要  : [システムの削除]クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub MNU_DELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_DELETE.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    If CBO_SYSTEM_TITLE.SelectedIndex < 0 Then Exit Sub

    If MessageBox2.DialogShow(Me, _
           "表示中のシステムをリストから削除します。" & _
           ControlChars.CrLf & "よろしいですね？", _
           g_cnsProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

      g_objOmitDoubleClick.OmitDoubleClick = True
      ' Shifts every later record down one slot over the selected one, then shrinks the array.
      ' Example: MAX = 2 and index 0 is deleted, so records 1 and 2 move to 0 and 1 and MAX
      ' becomes 1. Deleting the only record leaves MAX at -1 and an empty array.
      Dim intI As Integer
      ' ターゲットの行を消す
      For intI = CBO_SYSTEM_TITLE.SelectedIndex To g_tblSystemMAX - 1
        g_tblSystem(intI) = g_tblSystem(intI + 1)
      Next intI
      ' GP_InitControls then either shows the new first record or, when the list is empty, clears
      ' every field.
      g_tblSystemMAX -= 1
      ReDim Preserve g_tblSystem(g_tblSystemMAX)
      '削除したリストを終了時に保存
      g_swUpdate = True
      '表示
      GP_InitControls()
    End If

  End Sub

  '**************************************************************************************************
  '*   macro  name : MNU_GUIDE_Click
  '*   概　　　要  : [概要説明]クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub MNU_GUIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_GUIDE.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    ' Opens the guide file next to the executable through its shell association. Any failure, such
    ' as a missing file, is shown as a message instead of escaping.
    Dim strFilePathName As String = IO.Path.Combine(My.Application.Info.DirectoryPath, g_cnsDocumentFile)
    Try
      Process.Start(strFilePathName)
    Catch ex As Exception
      MessageBox2.DialogShow(Me, ex.Message, _
         g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
          MessageBoxDefaultButton.Button1)
    End Try

  End Sub


  '**************************************************************************************************
  '*   macro  name : MNU_NEW_Click
  '*   概　　　要  : [新規システム]クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub MNU_NEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNU_NEW.Click
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub

    If MessageBox2.DialogShow(Me, _
           "新規入力用に表示を消去します。" & _
           ControlChars.CrLf & "よろしいですね？", _
           g_cnsProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

      g_objOmitDoubleClick.OmitDoubleClick = True
      '表示クリア
      CBO_SYSTEM_TITLE.SelectedIndex = -1
      ' Clears the name, source, omit list and archive name for a new entry. The destination
      ' folder box is left as it is.
      CCN_TXT_PATHNAME1.PathName = String.Empty
      CCN_DGV_PATHNAME.ClearList()
      TXT_ZIPNAME.Text = String.Empty

      '固定メニュー表示制御
      MNU_NEW.Visible = False
      MNU_DELETE.Visible = False
      MNU_CLEAR.Visible = False
    End If

  End Sub

  '**************************************************************************************************
  '*   macro  name : OPT_ZIP_CheckedChanged
  '*   概　　　要  : [ZIP形式で圧縮]チェックボックス : クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub OPT_ZIP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ZIP.CheckedChanged
    If Not g_blnEnabledODC OrElse g_objOmitDoubleClick.CheckDoubleClick(False) Then Exit Sub
    Dim blnZip As Boolean = OPT_ZIP.Checked

    ' Only ZIP supports a password here. Turning ZIP off disables the password controls whatever
    ' their checked state.
    CHK_PASSWORD.Enabled = blnZip
    TXT_PASSWORD.Enabled = (blnZip And CHK_PASSWORD.Checked)
    CHK_PW_NO_MASK.Enabled = (blnZip And CHK_PASSWORD.Checked)

  End Sub

  '**************************************************************************************************
  '*   macro  name : GP_OK_Click
  '*   概　　　要  : [OK]クリック時の処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_OK_Click()
    '**************************************************************************************************
    '* 事前チェック
    '**************************************************************************************************
    If FP_CheckForm() = False Then Exit Sub

    '**************************************************************************************************
    '* 処理実行確認
    '**************************************************************************************************
    If MessageBox2.DialogShow(Me, _
           "指定の内容で処理を開始します。" & _
           ControlChars.CrLf & "よろしいですね？", _
           g_cnsProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
            MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
      Exit Sub
    End If
    g_objOmitDoubleClick.OmitDoubleClick = True

    '**************************************************************************************************
    '* 前準備
    '**************************************************************************************************
    g_swBatchDuringProc = True
    ' The run follows a fixed order: prune the destination, copy from the source, record the
    ' system, then archive. The log is reset first so the closing dialog lists only this run's
    ' deletions, additions and updates.
    g_strProcLog = String.Empty
    GP_SetEnabled(False)

    ' Example: source C:\work\App and destination D:\bk give root App, source base C:\work and
    ' destination base D:\bk\App. Pass one then pairs D:\bk\App with C:\work\App.
    Dim dirPursuit As New DirectoryInfo(g_strSrcPathName)
    Dim strSrcPathBase As String = dirPursuit.Parent.FullName
    Dim strDstPathBase As String = IO.Path.Combine(g_strDstPathName, g_strRootName)

    '**************************************************************************************************
    '* 再帰処理[コピー先フォルダ]
    '**************************************************************************************************
    If FP_SubFolderProc1(strSrcPathBase, strDstPathBase) = False AndAlso g_strFatalErrMSG.Length <> 0 Then
      ' Pass one stops the run only when it returns False and an error text is present. A False
      ' result with an empty g_strFatalErrMSG still goes on to pass two.
      MessageBox2.DialogShow(Me, g_strFatalErrMSG, _
                   g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                    MessageBoxDefaultButton.Button1)
      g_swBatchDuringProc = False
      GP_SetEnabled(True)
      STS_STATUS.Text = g_cnsGuide

      Exit Sub
    End If

    '**************************************************************************************************
    '* 再帰処理[コピー元フォルダ]
    '**************************************************************************************************
    If FP_SubFolderProc2(g_strSrcPathName, g_strDstPathName) = False AndAlso g_strFatalErrMSG.Length <> 0 Then
      ' Pass two starts from the source folder itself and builds destination\folder name at each
      ' level, which mirrors pass one's pairing.
      MessageBox2.DialogShow(Me, g_strFatalErrMSG, _
                   g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                    MessageBoxDefaultButton.Button1)
      g_swBatchDuringProc = False
      GP_SetEnabled(True)
      STS_STATUS.Text = g_cnsGuide

      Exit Sub
    End If

    '**************************************************************************************************
    '* 事後出力
    '**************************************************************************************************
    STS_STATUS.Text = "処理終了．．．．"
    '画面リフレッシュ
    StatusStrip1.Refresh()
    ' The list is updated before archiving, so the system is recorded even when archiving fails or
    ' no archive is chosen.
    System.Windows.Forms.Application.DoEvents()

    '作成しなくても構造を退避する
    GP_UpdateInfoTable()

    '圧縮
    Dim strMSG As String = FP_MakeArchive()

    GP_SetEnabled(True)
    STS_STATUS.Text = g_cnsGuide

    '画面リフレッシュ
    StatusStrip1.Refresh()
    System.Windows.Forms.Application.DoEvents()

    '**************************************************************************************************
    '* 後処理
    '**************************************************************************************************
    g_swBatchDuringProc = False
    ' Settings other than the form position are saved on close only after a run has reached this
    ' point, or after a system was deleted from the list.
    g_swUpdate = True

    ' FP_MakeArchive returns an empty string on success or when no archive is chosen. Otherwise
    ' the error is shown with the file log appended.
    If strMSG.Length <> 0 Then
      If g_strProcLog.Length <> 0 Then
        strMSG = strMSG & ControlChars.CrLf & ControlChars.CrLf & g_strProcLog
      End If
      MessageBox2.DialogShow(Me, strMSG, _
                g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, _
                MessageBoxDefaultButton.Button1)
    Else
      MessageBox2.DialogShow(Me, "終了しました。" & ControlChars.CrLf & ControlChars.CrLf & g_strProcLog, _
              g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, _
              MessageBoxDefaultButton.Button1)
    End If

  End Sub

  '**************************************************************************************************
  '*   macro  name : FP_CheckForm
  '*   概　　　要  : [OK]クリック時のチェック
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Function FP_CheckForm() As Boolean
    ' Every check runs and all messages are collected into strERR, so the user sees every problem
    ' in one dialog. It also copies the checked values into the g_ fields that the recursive
    ' passes and FP_MakeArchive read.
    Dim strERR As String = String.Empty
    Dim strWork As String
    Dim dir As DirectoryInfo
    Dim strSrcPath As String
    Dim strDstPath As String

    '****************************************************************************
    '* SYSTEM TITLEのチェック
    '****************************************************************************
    g_strSystemTitle = String.Empty + CBO_SYSTEM_TITLE.Text.Trim

    ' The title is trimmed here. GP_UpdateInfoTable compares it exactly, case included, to find an
    ' existing record.
    If g_strSystemTitle.Length = 0 Then
      GP_AppendMessage(strERR, "「システムタイトル」が入力されていません。")
    End If

    '****************************************************************************
    '* PATHNAME1「コピー元フォルダ」のチェック
    '****************************************************************************
    strWork = CCN_TXT_PATHNAME1.ErrMSG()
    If strWork.Length <> 0 Then
      GP_AppendMessage(strERR, strWork)
    Else
      ' When the control reports an error, g_strSrcPathName keeps its earlier value, such as the
      ' one loaded by GP_ShowControls.
      g_strSrcPathName = FP_GET_PathWithOutYenSign(CCN_TXT_PATHNAME1.PathName)
    End If
    'フォルダ名称
    If g_strSrcPathName.Length <> 0 Then
      ' DirectoryInfo.Name is the last path part, e.g. App for C:\work\App.
      dir = New DirectoryInfo(g_strSrcPathName)
      g_strRootName = dir.Name
    End If

    '****************************************************************************
    '* PATHNAME2「コピー先フォルダ」のチェック
    '****************************************************************************
    strWork = CCN_TXT_PATHNAME2.ErrMSG()
    If strWork.Length <> 0 Then
      GP_AppendMessage(strERR, strWork)
    Else
      g_strDstPathName = FP_GET_PathWithOutYenSign(CCN_TXT_PATHNAME2.PathName)
    End If
    ' When the destination's last folder already equals the root name, the parent is used instead.
    ' D:\bk\App with source C:\work\App becomes D:\bk, so copies go to D:\bk\App and not
    ' D:\bk\App\App. The name comparison is case-sensitive.
    If g_strDstPathName.Length <> 0 Then
      dir = New DirectoryInfo(g_strDstPathName)
      If dir.Name = g_strRootName AndAlso g_strRootName.Length <> 0 Then
        dir = New DirectoryInfo(g_strDstPathName)
        g_strDstPathName = dir.Parent.FullName
      End If
    End If
    ' The destination prefix is destination\root, so a deleted file D:\bk\App\x.txt is logged by
    ' the part after D:\bk\App.
    g_intSrcPathNameLength = g_strSrcPathName.Length
    g_intDstPathNameLength = IO.Path.Combine(g_strDstPathName, g_strRootName).Length

    'PATHNAME1-PATHNAME2
    strSrcPath = g_strSrcPathName.ToUpper
    strDstPath = IO.Path.Combine(g_strDstPathName, g_strRootName).ToUpper

    ' Compared in uppercase on the actual copy target, destination\root. Appending g_cnsYen before
    ' StartsWith means only a real containing folder matches, not a sibling whose name starts with
    ' the same text.
    If strSrcPath = strDstPath Then
      GP_AppendMessage(strERR, "「コピー先フォルダ」と「コピー元フォルダ」が同じです。")
    ElseIf strSrcPath.StartsWith(strDstPath & g_cnsYen) Then
      GP_AppendMessage(strERR, "「コピー元フォルダ」が「コピー先フォルダ」に含まれています。")
    ElseIf strDstPath.StartsWith(strSrcPath & g_cnsYen) Then
      GP_AppendMessage(strERR, "「コピー先フォルダ」が「コピー元フォルダ」に含まれています。")
    End If

    '****************************************************************************
    '* PATHNAME3「コピーを除外するサブフォルダ」のチェック
    '****************************************************************************
    Dim ii As Integer = 0
    ' The uppercase array starts with every entry Nothing. Entries after the first missing folder
    ' stay Nothing, and the second loop stops at them.
    g_tblOmitFolder = CCN_DGV_PATHNAME.PathName
    ' VB Like pattern. An omit folder passes when its uppercase path begins with the uppercase
    ' source path.
    Dim strWild As String = g_strSrcPathName.ToUpper & "*"   'ワイルドカード用
    ReDim g_tblOmitFolderU(g_tblOmitFolder.GetUpperBound(0))

    '文字列を整える+実在チェック
    While ii <= g_tblOmitFolder.GetUpperBound(0)
      g_tblOmitFolder(ii) = FP_GET_PathWithOutYenSign(g_tblOmitFolder(ii))
      g_tblOmitFolderU(ii) = String.Empty
      ' Stops at the first omit folder that does not exist. That entry's uppercase slot is left as
      ' an empty string.
      If Directory.Exists(g_tblOmitFolder(ii)) = False Then
        GP_AppendMessage(strERR, "「除外フォルダ」が実在しません。(" & (ii + 1).ToString & ")")
        Exit While
      Else
        g_tblOmitFolderU(ii) = g_tblOmitFolder(ii).ToUpper()
      End If
      ii += 1
    End While

    '配下存在チェックと重複チェック
    ii = 0
    While ii <= g_tblOmitFolder.GetUpperBound(0)
      ' Reaching a Nothing slot means the existence loop stopped early, so the later entries were
      ' never checked.
      If g_tblOmitFolderU(ii) Is Nothing Then Exit While
      ' Empty slots skip the under-source test. A missing folder has therefore already produced
      ' its own message.
      If g_tblOmitFolderU(ii).Length <> 0 AndAlso _
          g_tblOmitFolderU(ii) Like strWild = False Then
        GP_AppendMessage(strERR, "「除外フォルダ」が「コピー元フォルダ」の配下にありません。(" & (ii + 1).ToString & ")")
        Exit While
      ElseIf Array.IndexOf(g_tblOmitFolderU, g_tblOmitFolderU(ii)) <> ii Then
        GP_AppendMessage(strERR, "「除外フォルダ」が重複しています。")
        Exit While
      End If
      ii += 1
    End While

    '****************************************************************************
    '* CHK_PASSWORD「パスワード使用」のチェック
    '****************************************************************************
    If OPT_ZIP.Checked AndAlso _
        CHK_PASSWORD.Checked AndAlso _
        TXT_PASSWORD.Text.Length = 0 Then
      GP_AppendMessage(strERR, "「パスワード」が入力されていません。")
    End If
    ' The message for the chosen archiver is appended unconditionally. No archiver check runs when
    ' OPT_NON is chosen.
    If OPT_ZIP.Checked Then
      strWork = FP_CheckExistsZip()
      GP_AppendMessage(strERR, strWork)
    ElseIf OPT_LHA.Checked Then
      strWork = FP_CheckExistsLha()
      GP_AppendMessage(strERR, strWork)
    End If

    '****************************************************************************
    '* 圧縮ファイル名のチェック
    '****************************************************************************
    g_strZipName = TXT_ZIPNAME.Text.Trim
    g_strZipName.ToUpper()
    ' An empty name is allowed; FP_MakeArchive then uses the root folder name. A name must not
    ' contain g_cnsYen or a dot, because FP_MakeArchive adds the extension itself.
    If g_strZipName.Length <> 0 Then
      If g_strZipName.Contains(g_cnsYen) Then
        GP_AppendMessage(strERR, "「圧縮ファイル名」にフォルダが含まれています。")
      ElseIf g_strZipName.Contains(".") Then
        GP_AppendMessage(strERR, "「圧縮ファイル名」に拡張子が含まれています。")
      ElseIf FP_CheckFilename(g_strZipName) = False Then
        GP_AppendMessage(strERR, "「圧縮ファイル名」に不正文字が含まれています。")
      End If
    End If

    '****************************************************************************
    '* コピーオプションのチェック
    '****************************************************************************
    g_blnPermitCopyObj = CHK_PermitCopyObj.Checked
    g_blnPermitCopyBin = CHK_PermitCopyBin.Checked

    '
    If strERR.Length <> 0 Then
      ' Returning False stops GP_OK_Click before the confirmation dialog, so nothing on disk has
      ' changed yet.
      MessageBox2.DialogShow(Me, strERR, _
                            g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                    MessageBoxDefaultButton.Button1)
      Return False
    Else
      Return True
    End If
  End Function

  '**************************************************************************************************
  '*   macro  name : FP_SubFolderProc1
  '*   概　　　要  : 再帰処理 : 再帰処理中[コピー先フォルダ]
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Function FP_SubFolderProc1( _
   ByVal strSrcPath As String, ByVal strDstPath As String) As Boolean

    ' Pass one walks the destination tree. strSrcPath is the parent of the matching source folder,
    ' and the destination folder's name is added to it below. The function returns False to stop
    ' the whole walk, either after showing its own delete-failure dialog or after setting
    ' g_strFatalErrMSG.
    Dim strCopyToFile As String = String.Empty
    Dim strSubFolder As String
    '
    Dim dir As New DirectoryInfo(strDstPath)
    ' After this line strSrcPath is the source folder matching strDstPath. It also becomes the
    ' parent passed down for that folder's subfolders.
    strSrcPath = Path.Combine(strSrcPath, dir.Name)

    ' 削除フラグの設定
    Dim blnDelFlg As Boolean = False
    'コピー除外or不要フォルダなら削除
    If g_tblOmitFolderU.Length > 0 AndAlso _
        Array.IndexOf(g_tblOmitFolderU, strSrcPath.ToUpper) >= 0 Then
      blnDelFlg = True
    Else
      '切り捨てフォルダ（"BIN", "OBJ"）
      Select Case dir.Name.ToUpper
        ' BIN and OBJ mirrors are removed unless the matching copy option allows them. The match
        ' uses the destination folder name in uppercase, so bin and Obj count as well.
        Case "BIN"
          If g_blnPermitCopyBin = False Then
            blnDelFlg = True
          End If
        Case "OBJ"
          If g_blnPermitCopyObj = False Then
            blnDelFlg = True
          End If
      End Select
    End If

    '退避先フォルダがなければ何もしない
    If Directory.Exists(strDstPath) = False Then
      ' Checked after the flag is worked out, so a destination folder that does not exist is never
      ' touched.
      Return True
    End If

    '存在しないか、コピー除外/削除フォルダなら消す
    If Directory.Exists(strSrcPath) = False OrElse blnDelFlg Then
      ' A destination folder whose source is gone, or which is now excluded, is deleted whole. The
      ' function then returns without recursing, since everything below it is gone.
      Try
        ' フォルダの読み取り専用属性判定・削除
        GP_RemoveReadonlyAttribute(dir)
        ' 下フォルダ・下ファイルを含める全てを削除する
        dir.Delete(True)
        ' Logged relative to destination\root using the prefix length FP_CheckForm computed.
        g_strProcLog += "[フォルダ削除]" & strDstPath.Substring(g_intDstPathNameLength) & ControlChars.CrLf
        Return True
      Catch ex As Exception
        MessageBox2.DialogShow(Me, "コピー先フォルダの削除に失敗しました。" & ControlChars.CrLf & strDstPath, _
         g_cnsProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, _
          MessageBoxDefaultButton.Button1)
        Return False
      End Try
    End If

    STS_STATUS.Text = CCN_TXT_PATHNAME1.GetDispPathName(strDstPath, g_intStatusLength) & " 処理中．．．．"
    '画面リフレッシュ
    StatusStrip1.Refresh()
    System.Windows.Forms.Application.DoEvents()

    Try

      '下を再帰処理
      For Each strSubFolder In _
          Directory.GetDirectories(strDstPath & g_cnsYen)
        ' Subfolders are handled before files, and the first failure at any depth ends every level
        ' above it.
        If FP_SubFolderProc1(strSrcPath, strSubFolder) = False Then
          Return False
        End If
      Next

      '下位ファイルのチェック
      For Each strCopyToFile In _
          Directory.GetFiles(strDstPath & g_cnsYen)
        ' A destination file with no source file of the same name is deleted after its read-only
        ' flag is cleared. Files that exist on both sides are left for pass two.
        Dim objFileInfo As New FileInfo(strCopyToFile)
        Dim strFullPath As String = Path.Combine(strSrcPath, objFileInfo.Name)
        If File.Exists(strFullPath) = False Then
          ' ファイルの読み取り専用属性判定・削除
          GP_RemoveReadonlyAttribute2(objFileInfo)
          objFileInfo.Delete()
          g_strProcLog += "[ファイル削除]" & strCopyToFile.Substring(g_intDstPathNameLength) & ControlChars.CrLf
        End If
      Next strCopyToFile
      Return True

    Catch ex As Exception
      ' strCopyToFile is the last file touched here. It is still empty if the failure came before
      ' the file loop.
      g_strFatalErrMSG = ex.Message & ControlChars.CrLf & strCopyToFile
      Return False
    End Try

  End Function

  '**************************************************************************************************
  '*   macro  name : FP_SubFolderProc2
  '*   概　　　要  : 再帰処理 : 再帰処理中[コピー元フォルダ]
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Function FP_SubFolderProc2( _
   ByVal strSrcPath As String, ByVal strDstPath As String) As Boolean
    ' Pass two walks the source tree. strDstPath is the parent that this folder's name is added
    ' to. Excluded folders are skipped, so nothing under them is copied.
    Dim strSubFolder As String
    Dim strCopyToFile As String
    '
    Dim dir As New DirectoryInfo(strSrcPath)

    'コピー除外フォルダなら何もしない
    If g_tblOmitFolderU.Length > 0 AndAlso _
        Array.IndexOf(g_tblOmitFolderU, strSrcPath.ToUpper) >= 0 Then
      ' The comparison is made on the full uppercase source path, so only exact matches of the
      ' omit list are skipped, together with everything below them.
      Return True
    End If

    'オプションに従いコピー対象外
    Select Case dir.Name.ToUpper
      ' BIN and OBJ are copied only when permitted. A .VS folder is never copied, whatever the
      ' options say.
      Case "BIN"
        If g_blnPermitCopyBin = False Then
          Return True
        End If
      Case "OBJ"
        If g_blnPermitCopyObj = False Then
          Return True
        End If
      Case ".VS"
        Return True
    End Select

    STS_STATUS.Text = CCN_TXT_PATHNAME1.GetDispPathName(strSrcPath, g_intStatusLength) & " 処理中．．．．"
    '画面リフレッシュ
    StatusStrip1.Refresh()
    System.Windows.Forms.Application.DoEvents()

    Dim strCopyFromFile As String = String.Empty

    '
    strDstPath = IO.Path.Combine(strDstPath, dir.Name)
    Try
      ' The destination folder is created even if it ends up empty, so the folder structure is
      ' mirrored.
      If Directory.Exists(strDstPath) = False Then
        Directory.CreateDirectory(strDstPath)
      End If

      '下を再帰処理
      For Each strSubFolder In _
          Directory.GetDirectories(strSrcPath & g_cnsYen)
        ' Passes strDstPath, now this folder's destination, as the parent for the subfolder.
        If FP_SubFolderProc2(strSubFolder, strDstPath) = False Then
          Return False
        End If
      Next

      '下位ファイルのコピー／更新チェック
      For Each strCopyFromFile In _
          Directory.GetFiles(strSrcPath & g_cnsYen)
        Dim objFileInfo As New FileInfo(strCopyFromFile)
        strCopyToFile = IO.Path.Combine(strDstPath, objFileInfo.Name)
        ' A new file is copied and logged as new. An existing file is overwritten only when its
        ' last write time or its length differs from the source file.
        If File.Exists(strCopyToFile) = False Then
          objFileInfo.CopyTo(strCopyToFile)
          g_strProcLog += "[ファイル新規]" & strCopyFromFile.Substring(g_intSrcPathNameLength) & ControlChars.CrLf
        Else
          Dim fileTo As New FileInfo(strCopyToFile)
          ' The read-only flag is cleared on the existing copy before CopyTo with overwrite.
          If fileTo.LastWriteTime <> objFileInfo.LastWriteTime _
                 OrElse fileTo.Length <> objFileInfo.Length Then
            ' ファイルの読み取り専用属性判定・削除
            GP_RemoveReadonlyAttribute2(fileTo)
            objFileInfo.CopyTo(strCopyToFile, True)
            g_strProcLog += "[ファイル更新]" & strCopyFromFile.Substring(g_intSrcPathNameLength) & ControlChars.CrLf
          End If
        End If
      Next strCopyFromFile

      Return True
    Catch ex As Exception
      ' strCopyFromFile names the source file being copied when the error happened. It is empty if
      ' the error came earlier.
      g_strFatalErrMSG = ex.Message & ControlChars.CrLf & strCopyFromFile
      Return False
    End Try

  End Function

  '**************************************************************************************************
  '*   macro  name : GP_UpdateInfoTable
  '*   概　　　要  : 構造の更新記録表(リスト)要素の設定
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_UpdateInfoTable()
    ' 項目検索
    Dim intI As Integer
    ' Records the system just run and moves it to the top of the list. When no name matches, the
    ' For loop leaves intI at g_tblSystemMAX + 1, which becomes a new slot at the end.
    Dim intJ As Integer
    For intI = 0 To g_tblSystemMAX
      If g_tblSystem(intI).SYS_NAME = g_strSystemTitle Then Exit For
    Next intI

    ' Growing the array only when intI is past the end means an existing record is overwritten in
    ' place.
    If g_tblSystemMAX < intI Then
      g_tblSystemMAX = intI
      ReDim Preserve g_tblSystem(g_tblSystemMAX)
    End If

    ' 値の設定
    With g_tblSystem(intI)
      ' NO = 0 sorts below every other record, whose NOs are at least 1. The system just run
      ' therefore ends up first.
      .NO = 0
      .SYS_NAME = g_strSystemTitle
      .SRC_PATH = g_strSrcPathName
      .DST_PATH = g_strDstPathName
      .ZIPNAME = g_strZipName
      If g_tblOmitFolder IsNot Nothing Then
        ReDim .OMITPATH(g_tblOmitFolder.GetUpperBound(0))
        intJ = 0
        While intJ <= g_tblOmitFolder.GetUpperBound(0)
          .OMITPATH(intJ) = g_tblOmitFolder(intJ)
          intJ += 1
        End While
      Else
        ReDim .OMITPATH(0)
        .OMITPATH(0) = String.Empty
      End If
    End With

    'リストを整える---------------------------------------
    intI = 0
    Dim typWrk As g_typSystem
    ' Exchange sort ascending by NO. Example: NOs {1, 2, 0} after running the third system become
    ' {0, 1, 2}, and renumbering turns them into {1, 2, 3} with that system first while the others
    ' keep their order.
    While intI <= g_tblSystemMAX
      intJ = g_tblSystemMAX
      While intJ > intI
        If g_tblSystem(intJ).NO < g_tblSystem(intI).NO Then
          typWrk = g_tblSystem(intI)
          g_tblSystem(intI) = g_tblSystem(intJ)
          g_tblSystem(intJ) = typWrk
        End If
        intJ -= 1
      End While
      intI += 1
    End While

    intI = 0
    While intI <= g_tblSystemMAX
      ' Renumbering from 1 keeps every NO above the 0 that the next run will assign.
      g_tblSystem(intI).NO = intI + 1
      intI += 1
    End While

    ' リストに追加
    With CBO_SYSTEM_TITLE
      With .Items
        If .Count <> 0 Then .Clear()
        intI = 0
        While intI <= g_tblSystemMAX
          .Add(g_tblSystem(intI).SYS_NAME)
          intI += 1
        End While
      End With
      ' Selecting index 0 shows the system just run, which the sort placed first.
      .SelectedIndex = 0
    End With
  End Sub

  '**************************************************************************************************
  '*   macro  name : FP_MakeArchive
  '*   概　　　要  : 圧縮ファイル作成処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Function FP_MakeArchive() As String
    ' 圧縮先
    Dim strCopyToPath As String = IO.Path.Combine(g_strDstPathName, g_strRootName & g_cnsYen)
    ' The folder archived is destination\root, the tree both passes just built. The base name is
    ' the archive name entered on screen, or the root folder name when that is empty.
    Dim strZipName As String
    ' 圧縮ファイル名の確定
    If g_strZipName.Length <> 0 Then
      ' The archive is written next to the root folder, not inside it. Example: destination D:\bk
      ' with root App gives D:\bk\App plus the extension.
      strZipName = IO.Path.Combine(g_strDstPathName, g_strZipName)
    Else
      strZipName = IO.Path.Combine(g_strDstPathName, g_strRootName)
    End If
    '
    Select Case True
      Case OPT_ZIP.Checked
        '圧縮
        If CHK_EDIT_DATE.Checked Then
          ' With the date option the name becomes base_yyyyMMdd.zip, using the current date. The
          ' LHA branch follows the same pattern with .lzh.
          strZipName += "_" & Today.ToString("yyyyMMdd") & ".zip"
        Else
          strZipName += ".zip"
        End If
        '画面リフレッシュ
        STS_STATUS.Text = "圧縮処理中．．．．"
        StatusStrip1.Refresh()
        System.Windows.Forms.Application.DoEvents()
        '実行
        Dim strPassword As String = String.Empty
        If CHK_PASSWORD.Checked Then
          strPassword = TXT_PASSWORD.Text.Trim
        End If
        ' The password is passed only when its box is checked, and is empty otherwise. The window
        ' handle goes as a 32-bit integer.
        Return FP_ZipMakeArchive(strZipName, strCopyToPath, Me.Handle.ToInt32(), strPassword)

      Case OPT_LHA.Checked
        '圧縮
        If CHK_EDIT_DATE.Checked Then
          strZipName += "_" & Today.ToString("yyyyMMdd") & ".lzh"
        Else
          strZipName += ".lzh"
        End If
        '画面リフレッシュ
        STS_STATUS.Text = "圧縮処理中．．．．"
        StatusStrip1.Refresh()
        System.Windows.Forms.Application.DoEvents()
        '実行
        Return FP_LhaMakeArchive(strZipName, strCopyToPath, Me.Handle.ToInt32())

    End Select
    ' Reached only with OPT_NON. No archive is made, and the empty result counts as success in
    ' GP_OK_Click.
    Return String.Empty
  End Function


  '**************************************************************************************************
  '*   macro  name : GP_RemoveReadonlyAttribute
  '*   概　　　要  : フォルダの読み取り専用解除
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_RemoveReadonlyAttribute(ByVal objDirectoryInfo As DirectoryInfo)
    ' フォルダの属性判定から
    If (objDirectoryInfo.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
      ' フォルダの読み取り専用属性の解除
      objDirectoryInfo.Attributes = FileAttributes.Normal
    End If

    ' フォルダ中のファイルの属性判定
    For Each objFileInfo As FileInfo In objDirectoryInfo.GetFiles()
      ' Walks the whole tree so that dir.Delete(True) in pass one does not fail on read-only
      ' entries. A read-only folder's attributes are replaced with Normal, which clears its other
      ' attribute flags as well.
      GP_RemoveReadonlyAttribute2(objFileInfo)
    Next objFileInfo

    ' フォルダ中のフォルダに対し、再帰的に自分自身を呼び出す
    For Each objDirectoryInfoSub As DirectoryInfo In objDirectoryInfo.GetDirectories()
      ' Recurses into every subfolder, so the files of nested folders are handled too.
      GP_RemoveReadonlyAttribute(objDirectoryInfoSub)
    Next objDirectoryInfoSub
  End Sub

  '**************************************************************************************************
  '*   macro  name : GP_RemoveReadonlyAttribute2
  '*   概　　　要  : ファイルの読み取り専用解除
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_RemoveReadonlyAttribute2(ByVal objFileInfo As FileInfo)
    ' ファイルの属性判定から
    If (objFileInfo.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
      ' ファイルの読み取り専用属性の解除
      objFileInfo.Attributes = FileAttributes.Normal
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : GP_InitControls
  '*   概　　　要  : 制御クリア
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_InitControls()
    ' With a non-empty list the combo box is refilled in array order and the first system is
    ' shown. With an empty list every path field, the title and the omit table are reset instead.
    If g_tblSystemMAX >= 0 Then
      With CBO_SYSTEM_TITLE
        With .Items
          If .Count <> 0 Then .Clear()
          Dim intI As Integer = 0
          While intI <= g_tblSystemMAX
            .Add(g_tblSystem(intI).SYS_NAME)
            intI += 1
          End While
        End With
        .SelectedIndex = 0
        ' 項目の表示
        GP_ShowControls()
      End With
    Else
      '項目クリア
      g_strSystemTitle = String.Empty
      ' The g_ values are cleared as well as the controls, so an empty list leaves no old paths
      ' behind for FP_CheckForm.
      g_strSrcPathName = String.Empty
      g_strDstPathName = String.Empty
      g_strZipName = String.Empty
      g_tblOmitFolder = Nothing

      With CBO_SYSTEM_TITLE.Items
        If .Count <> 0 Then .Clear()
      End With
      '表示クリア
      CBO_SYSTEM_TITLE.Text = g_strSystemTitle
      CCN_TXT_PATHNAME1.PathName = g_strSrcPathName
      CCN_TXT_PATHNAME2.PathName = g_strDstPathName
      CCN_DGV_PATHNAME.ClearList()
      TXT_ZIPNAME.Text = String.Empty

      '固定メニュー表示制御
      MNU_NEW.Visible = False
      MNU_DELETE.Visible = False
      MNU_CLEAR.Visible = False
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : GP_ShowControls
  '*   概　　　要  : システム名一致時の項目表示
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_ShowControls()
    ' Copies the selected record onto the screen and into the g_ path fields. Empty entries are
    ' dropped from the omit list before it is shown.
    Dim intNo As Integer = CBO_SYSTEM_TITLE.SelectedIndex
    Dim intI As Integer = 0
    Dim intX As Integer = -1
    If intNo >= 0 Then
      '項目設定
      g_strSrcPathName = g_tblSystem(intNo).SRC_PATH
      CCN_TXT_PATHNAME1.PathName = g_strSrcPathName
      g_strDstPathName = g_tblSystem(intNo).DST_PATH
      CCN_TXT_PATHNAME2.PathName = g_strDstPathName
      intI = 0
      ' Starts empty and grows by one for each non-empty entry. Example: OMITPATH {"", X, ""}
      ' becomes {X}.
      ReDim g_tblOmitFolder(intX)
      While intI <= g_tblSystem(intNo).OMITPATH.GetUpperBound(0)
        If (String.Empty + g_tblSystem(intNo).OMITPATH(intI)).Length > 0 Then
          intX += 1
          ReDim Preserve g_tblOmitFolder(intX)
          g_tblOmitFolder(intX) = g_tblSystem(intNo).OMITPATH(intI)
        End If
        intI += 1
      End While
      CCN_DGV_PATHNAME.PathName = g_tblOmitFolder
      TXT_ZIPNAME.Text = g_tblSystem(intNo).ZIPNAME

      '固定メニュー表示制御
      MNU_NEW.Visible = True
      MNU_DELETE.Visible = True
      MNU_CLEAR.Visible = True

    Else
      ' With no selection the destination box is kept; only the name, source, omit list and
      ' archive name are cleared.
      CBO_SYSTEM_TITLE.Text = String.Empty
      CCN_TXT_PATHNAME1.PathName = String.Empty
      CCN_DGV_PATHNAME.ClearList()
      TXT_ZIPNAME.Text = String.Empty

      '固定メニュー表示制御
      MNU_NEW.Visible = False
      MNU_DELETE.Visible = False
      MNU_CLEAR.Visible = False
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : GP_SetEnabled
  '*   概　　　要  : 画面内の制御の有効／無効設定
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_SetEnabled(ByVal blnEnabled As Boolean)
    ' Disabling Panel1 and the control box keeps the user out of the form during a run. The menus
    ' are hidden while it runs.
    Me.Panel1.Enabled = blnEnabled
    Me.ControlBox = blnEnabled

    ' 固定メニュー表示制御
    If blnEnabled Then
      ' After a run the menus come back only if a system is selected.
      Dim blnDispFlg As Boolean = (CBO_SYSTEM_TITLE.SelectedIndex >= 0)
      MNU_NEW.Visible = blnDispFlg
      MNU_DELETE.Visible = blnDispFlg
      MNU_CLEAR.Visible = blnDispFlg
      CBO_SYSTEM_TITLE.Focus()
    Else
      MNU_NEW.Visible = blnEnabled
      MNU_DELETE.Visible = blnEnabled
      MNU_CLEAR.Visible = blnEnabled
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : GP_SetPasswordMask
  '*   概　　　要  : パスワード使用時のチェックボックス選択時処理
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '**************************************************************************************************
  Private Sub GP_SetPasswordMask()
    ' With "no mask" checked the password is shown as typed; otherwise each character is masked.
    If CHK_PW_NO_MASK.Checked Then
      TXT_PASSWORD.PasswordChar = String.Empty
    Else
      TXT_PASSWORD.PasswordChar = "●"
    End If
  End Sub

  '**************************************************************************************************
  '*   macro  name : FP_CheckFilename
  '*   概　　　要  : ファイル名として不適切な文字の検出
  '*
  '*   作 成 日 時 : 2011/11/01(木)
  '*   戻　り　値 : True  = 不適切な文字を含まない
  '               ：False = 不適切な文字を含んでいる
  '**************************************************************************************************
  Private Function FP_CheckFilename(ByVal strFilename As String) As Boolean
    ' Returns False when the name contains any of nine characters: backslash, slash, colon,
    ' asterisk, question mark, double quote, less-than, greater-than or vertical bar.
    If (strFilename.Contains("\")) OrElse (strFilename.Contains("/")) _
        OrElse (strFilename.Contains(":")) OrElse (strFilename.Contains("*")) _
        OrElse (strFilename.Contains("?")) OrElse (strFilename.Contains("""")) _
        OrElse (strFilename.Contains("<")) OrElse (strFilename.Contains(">")) _
        OrElse (strFilename.Contains("|")) Then
      Return False 'ファイル名として不適切な文字があった場合
    End If
    Return True
  End Function

End Class
