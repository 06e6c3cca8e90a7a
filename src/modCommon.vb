''' <summary>
''' Helpers for forms and controls that join error messages, scale a form to the screen DPI, place a
''' form on a screen, count the characters a text box can show, browse for a folder, and keep only
''' the folders from a drop. TXT_PATHNAME and DGV_PATHNAME call FP_GetDropFolders in both drag enter
''' and drop, so one filter decides whether a drop is offered and what it adds. Check results such
''' as TXT_PATHNAME.ErrMSG can be joined by GP_AppendMessage into one CrLf-separated text. No state
''' is kept between calls.
''' </summary>
Module modCommon

    '------------------------------------------------------------------------------
    '　機能：メッセージ追加(改行で区切って追加する)
    '　引数：String strERR             IO:メッセージ
    '　　　：String strMsg             I:追加するメッセージ(空のときは追加しない)
    '　戻値：なし
    '------------------------------------------------------------------------------
    Friend Sub GP_AppendMessage(ByRef strERR As String, ByVal strMsg As String)

        ' An empty strMsg adds nothing, so check results can be passed in without testing them
        ' first.
        If strMsg.Length = 0 Then Exit Sub
        ' The separator goes only between messages: appending A and then B to an empty string
        ' gives A, CrLf, B, with no trailing line break.
        If strERR.Length <> 0 Then
            strERR &= ControlChars.CrLf
        End If
        strERR &= strMsg

    End Sub

    '------------------------------------------------------------------------------
    '　機能：フォームの[拡大率DPI設定(96, 120, 144 DPI)変更]に合わせたサイズ調整
    '　引数：Form objForm              I:フォーム(AutoScaleMode = None)
    '　戻値：なし
    '------------------------------------------------------------------------------
    Friend Sub GP_AdjustFormSizeByDpi(ByVal objForm As Form)

        Dim sngRatio As Single
        Using g As Graphics = objForm.CreateGraphics()
            ' This is the ratio to the 96 DPI base: 120 DPI gives 1.25, and 144 gives 1.5.
            sngRatio = g.DpiX / 96.0F
        End Using
        ' Each call scales by the full ratio again, so it must run only once per form.
        If sngRatio <> 1.0F Then
            objForm.Scale(New SizeF(sngRatio, sngRatio))
        End If

    End Sub

    '------------------------------------------------------------------------------
    '　機能：フォームの表示位置設定(画面外のときは画面中央)
    '　引数：Form objForm              I:フォーム
    '　　　：Point objLocation         I:表示位置(前回終了時の位置)
    '　　　：Boolean blnCenter         I:True:常に中央に表示
    '　　　：Form objOwner             I:中央表示の基準フォーム(Nothingのときは画面)
    '　戻値：なし
    '------------------------------------------------------------------------------
    Friend Sub GP_FormAdjustLocation1(ByVal objForm As Form,
                                      ByVal objLocation As Point,
                                      ByVal blnCenter As Boolean,
                                      ByVal objOwner As Form)

        Dim objRect As New Rectangle(objLocation, objForm.Size)

        '保存位置があり、いずれかの画面内に収まるときはその位置
        If Not blnCenter AndAlso Not objLocation.IsEmpty Then
            For Each objScreen As Screen In Screen.AllScreens
                ' The whole form must fit inside one screen's working area. A form straddling two
                ' monitors is centred instead.
                If objScreen.WorkingArea.Contains(objRect) Then
                    objForm.Location = objLocation
                    Exit Sub
                End If
            Next
        End If

        '基準の中央
        Dim objArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        If objOwner IsNot Nothing Then
            ' With an owner, the form is centred on the owner's bounds instead of on the primary
            ' screen.
            objArea = objOwner.Bounds
        End If
        ' Math.Max prevents a negative offset. In a 1000-wide area, a 400-wide form sits at Left +
        ' 300, and a 1200-wide form sits at Left.
        objForm.Location = New Point(objArea.Left + Math.Max(0, (objArea.Width - objForm.Width) \ 2),
                                     objArea.Top + Math.Max(0, (objArea.Height - objForm.Height) \ 2))

    End Sub

    '------------------------------------------------------------------------------
    '　機能：テキストボックスの幅に表示できる文字数
    '　引数：TextBox objTextBox        I:テキストボックス(幅とフォント)
    '　戻値：表示できる(半角)文字数
    '------------------------------------------------------------------------------
    Friend Function FP_GetLengthShowable(ByVal objTextBox As TextBox) As Integer

        ' Ten zeros are measured together to reduce rounding. If ten measure 70 px, a 280 px box
        ' gives 280 * 10 \ 70 = 40 characters; Math.Max guards against a zero width.
        Dim intCharWidth As Integer = TextRenderer.MeasureText(New String("0"c, 10), objTextBox.Font,
                                                               Size.Empty, TextFormatFlags.NoPadding).Width
        Return objTextBox.Width * 10 \ Math.Max(1, intCharWidth)

    End Function

    '------------------------------------------------------------------------------
    '　機能：フォルダ参照ダイアログ
    '　引数：String strDescription     I:ダイアログの説明文
    '　　　：String strPathName        I:初期表示フォルダ
    '　戻値：選択されたフォルダ(キャンセル時は空)
    '------------------------------------------------------------------------------
    Friend Function FP_SelectFolder(ByVal strDescription As String, ByVal strPathName As String) As String

        Using objDialog As New FolderBrowserDialog()
            objDialog.Description = strDescription
            objDialog.SelectedPath = strPathName
            ' Only OK returns the path; any other result gives an empty string.
            If objDialog.ShowDialog() = DialogResult.OK Then
                Return objDialog.SelectedPath
            End If
        End Using
        Return String.Empty

    End Function

    '------------------------------------------------------------------------------
    '　機能：ドラッグ＆ドロップされたフォルダ(ファイルは除く)
    '　引数：IDataObject objData        I:ドロップされたデータ
    '　戻値：フォルダ名の配列(なければ空の配列)
    '------------------------------------------------------------------------------
    Friend Function FP_GetDropFolders(ByVal objData As IDataObject) As String()

        Dim strFiles() As String = TryCast(objData.GetData(DataFormats.FileDrop), String())
        ' Data with no file list gives an empty array, not Nothing, so callers can test Length.
        If strFiles Is Nothing Then Return New String(-1) {}
        ' Only entries that exist as directories are kept, in drop order.
        Return Array.FindAll(strFiles, AddressOf System.IO.Directory.Exists)

    End Function

End Module
