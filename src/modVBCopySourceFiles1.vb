' Builds an archive of a source folder through one of two archiver DLLs called via Declare:
' UNLHA32.dll for LHA, or 7-zip32.dll for zip with an optional password. Each make-archive
' function first runs its matching check function, which probes the DLL's version export and its
' running flag. It then verifies the source folder, deletes any existing archive of the same name,
' trims a trailing separator with FP_GET_PathWithOutYenSign, and passes a built command line to
' the DLL. Results come back as message strings, empty meaning success, so callers test Length
' rather than catching exceptions.
Imports System.Windows.Forms
Imports System.IO

Module modVBCopySourceFiles1
    Friend Const g_cnsProgID As String = "VBCopySourceFiles1"                                                       'プログラムＩＤ
    Friend Const g_cnsProgTitle As String = "VB.NETソ－スファイル退避"                                              'プログラム名称
    Friend Const g_cnsGuide As String = "本処理ではビルドで生成されるファイルは除外してソースファイルのみのコピーが作成されます。"
    Friend Const g_cnsDocumentFile As String = "VB.NETソースファイル退避.txt"                                       'マニュアルファイル

    'unlha32.dll用
    'unlha32.dllは32ビット対応版でlib内に同梱している。
    Private Declare Function UnlhaGetVersion Lib "UNLHA32.dll" () As UInt16
    Private Declare Function UnlhaGetRunning Lib "UNLHA32.dll" Alias "UnlhaGetRunning" () As Boolean
    Private Declare Function Unlha Lib "UNLHA32.dll" (ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer

    '7-zip32.dll用
    Private Declare Function SevenZipGetVersion Lib "7-zip32.dll" () As UInt16
    Private Declare Function SevenZipGetRunning Lib "7-zip32.dll" () As Boolean
    Private Declare Function SevenZip Lib "7-zip32.dll" (ByVal hwnd As Integer, ByVal szCmdLine As String, ByVal szOutput As String, ByVal dwSize As Integer) As Integer

    '区切り文字
    Friend g_cnsYen As String = System.IO.Path.DirectorySeparatorChar

    '------------------------------------------------------------------------------
    '　機能：書庫作成(UNLHA32.dll)
    '　引数：String strArchiveFile     I:書庫名称
    '　　　：String strArchiveDir      I:圧縮元フォルダ
    '　　　：Integer intHwnd           I:ハンドル
    '　戻値：エラーメッセージ(空のときは問題なし)
    '------------------------------------------------------------------------------
    Friend Function FP_LhaMakeArchive(ByVal strArchiveFile As String,
                                      ByVal strArchiveDir As String,
                                      ByVal intHwnd As Integer) As String

        Dim strMsg As String
        Dim strParam As String
        Dim strLeftDir As String
        Dim strRightDir As String
        Dim intIdx As Integer
        Dim intRtn As Integer

        FP_LhaMakeArchive = String.Empty

        'UNLHA32.dllの存在チェック(TRUE:エラー)
        strMsg = FP_CheckExistsLha()
        If strMsg.Length <> 0 Then
            FP_LhaMakeArchive = strMsg
            Exit Function
        End If

        '圧縮元フォルダが存在しないとき
        If Not System.IO.Directory.Exists(strArchiveDir) Then
            FP_LhaMakeArchive = "指定の圧縮元フォルダ名が見つかりません。"
            Exit Function
        End If

        '同名の書庫ファイルを削除(前もってファイルの存在チェックをしておかないとunlha32.dllでエラー終了となる)
        If System.IO.File.Exists(strArchiveFile) Then
            System.IO.File.Delete(strArchiveFile)
        End If

        '末尾の\があれば削除
        strArchiveDir = FP_GET_PathWithOutYenSign(strArchiveDir)

        'コピー元フォルダを分割(マルチスレッドで書庫作成では書庫フォルダからコピーとすることはできないため)
        intIdx = InStrRev(strArchiveDir, g_cnsYen)
        strLeftDir = strArchiveDir.Substring(0, intIdx)
        strRightDir = strArchiveDir.Substring(intIdx)

        'パラメータ作成(d1:ファイルの日付時刻と属性を保存 jp1:相対パスを保存)
        strParam = "a """ & strArchiveFile & """ -d1 -jp1 """ & strLeftDir & """ """ & strRightDir & """"

        '書庫作成(unlha32.dllを呼び出し)
        intRtn = Unlha(intHwnd, strParam, String.Empty, 0)
        If intRtn <> 0 Then
            'エラー時、書庫ファイルを削除しない。
            FP_LhaMakeArchive = "書庫の作成に失敗しました。(" & intRtn.ToString & ")"
        End If

    End Function

    '------------------------------------------------------------------------------
    '　機能：UNLHA32.dll存在チェック(TRUE:エラー)
    '　引数：なし
    '　戻値：エラーメッセージ(空のときは正常)
    '------------------------------------------------------------------------------
    Friend Function FP_CheckExistsLha() As String

        FP_CheckExistsLha = String.Empty

        'バージョンチェック
        Try

            ' The return value is discarded because the call only forces the DLL to load. If the
            ' DLL or its export cannot be found, the platform call throws, and the Catch turns
            ' that into the not-installed message.
            UnlhaGetVersion()

        Catch

            'バージョンのチェックがエラーの時は未インストール
            FP_CheckExistsLha = "UNLHA32.dllがインストールされていません。"
            Exit Function
        End Try

        'ほかで起動中
        If UnlhaGetRunning() Then
            FP_CheckExistsLha = "UNLHA32.dllが他で動作中です。"
        End If

    End Function

    '------------------------------------------------------------------------------
    '　機能：書庫作成(7-zip32.dll)
    '　引数：String strArchiveFile     I:書庫名称
    '　　　：String strArchiveDir      I:圧縮元フォルダ
    '　　　：Integer intHwnd           I:ハンドル
    '　　　：String strPassword        I:パスワード(空のときはなし)
    '　戻値：エラーメッセージ(空のときは問題なし)
    '------------------------------------------------------------------------------
    Friend Function FP_ZipMakeArchive(ByVal strArchiveFile As String,
                                      ByVal strArchiveDir As String,
                                      ByVal intHwnd As Integer,
                                      ByVal strPassword As String) As String

        Dim strMsg As String
        Dim strParam As String
        Dim intRtn As Integer

        FP_ZipMakeArchive = String.Empty

        '7-zip32.dllの存在チェック(TRUE:エラー)
        strMsg = FP_CheckExistsZip()
        If strMsg.Length <> 0 Then
            FP_ZipMakeArchive = strMsg
            Exit Function
        End If

        '圧縮元フォルダが存在しないとき
        If Not System.IO.Directory.Exists(strArchiveDir) Then
            FP_ZipMakeArchive = "指定の圧縮元フォルダ名が見つかりません。"
            Exit Function
        End If

        '同名の書庫ファイルを削除
        If System.IO.File.Exists(strArchiveFile) Then
            System.IO.File.Delete(strArchiveFile)
        End If

        '末尾の\があれば削除
        strArchiveDir = FP_GET_PathWithOutYenSign(strArchiveDir)

        'パラメータ作成(mx=9:最高圧縮)
        strParam = " a -tzip """ & strArchiveFile & """ """ & strArchiveDir & """ " & "-mx=9"
        ' strPassword must not be Nothing, because Length is read here. An empty string means no
        ' -p switch is added.
        If strPassword.Length <> 0 Then
            ' The password follows -p with no space, and the switch is quoted so that a space in
            ' the password stays in it.
            strParam = strParam & " ""-p" & strPassword & """"
        End If

        '書庫作成(7-zip32.dllを呼び出し)
        intRtn = SevenZip(intHwnd, strParam, String.Empty, 0)
        If intRtn <> 0 Then
            'エラー時、書庫ファイルを削除しない。
            FP_ZipMakeArchive = "書庫の作成に失敗しました。(" & intRtn.ToString & ")"
        End If

    End Function

    '------------------------------------------------------------------------------
    '　機能：7-zip32.dll存在チェック(TRUE:エラー)
    '　引数：なし
    '　戻値：エラーメッセージ(空のときは正常)
    '------------------------------------------------------------------------------
    Friend Function FP_CheckExistsZip() As String

        FP_CheckExistsZip = String.Empty

        'バージョンチェック
        Try

            SevenZipGetVersion()

        Catch

            'バージョンのチェックがエラーの時は未インストール
            FP_CheckExistsZip = "7-zip32.dllがインストールされていません。"
            Exit Function
        End Try

        'ほかで起動中
        If SevenZipGetRunning() Then
            FP_CheckExistsZip = "7-zip32.dllが他で動作中です。"
        End If

    End Function

    '--------------------------------------------------------------------------------
    '   機能：末尾の\を除外
    '   引数：ByVal strPathName As String  :(I)パス名
    '   戻値：末尾の\を除いたパス名
    '--------------------------------------------------------------------------------
    Friend Function FP_GET_PathWithOutYenSign(ByVal strPathName As String) As String
        FP_GET_PathWithOutYenSign = strPathName

        '文字列末尾に\が入っていたら除外する。
        If strPathName.EndsWith(g_cnsYen) Then
            FP_GET_PathWithOutYenSign = strPathName.Substring(0, strPathName.Length - 1)
        End If

    End Function

End Module
