''' <summary>
''' J2–J6: folders given by drop, the backup run with its checks, and the archives, through the
''' form's 処理開始 as the program joins it.
''' </summary>
Public Class BackupTests

    <Fact>
    Public Sub J2J3J4_DroppedFoldersAreWhatTheBackupUses()
        ' An empty system list means no saved system fills the fields.
        FormDriver.SaveSettings("")
        Dim strSrc As String = Path.Combine(FormDriver.NewFolder(), "Proj")
        Dim strDst As String = FormDriver.NewFolder()
        FormDriver.WriteFiles(strSrc, "a.vb", "skip/s.vb", "keep/k.vb")
        Using d As New FormDriver()
            With d.Form
                ' A folder and a file are dropped together, and only the folder is expected to be
                ' kept (asserted below).
                FormDriver.Drop(.CCN_DGV_PATHNAME, Path.Combine(strSrc, "skip"), Path.Combine(strSrc, "a.vb"))
                ' A file alone is expected to leave the source box empty.
                FormDriver.Drop(.CCN_TXT_PATHNAME1, Path.Combine(strSrc, "a.vb"))
                Assert.Equal("", .CCN_TXT_PATHNAME1.PathName)
                Assert.Equal({Path.Combine(strSrc, "skip")}, .CCN_DGV_PATHNAME.PathName)
                ' RunBackup fills the title, drops both folders and clicks 処理開始, answered Yes.
                d.RunBackup("T", strSrc, strDst)
                Assert.Equal(strSrc, .CCN_TXT_PATHNAME1.PathName)
                Assert.Equal(strDst, .CCN_TXT_PATHNAME2.PathName)
            End With
        End Using
        ' The copy lands in a folder named after the source's last segment. The excluded skip
        ' folder is absent while its sibling keep is copied.
        Assert.True(File.Exists(Path.Combine(strDst, "Proj", "keep", "k.vb")))
        Assert.False(Directory.Exists(Path.Combine(strDst, "Proj", "skip")))
    End Sub

    <Fact>
    Public Sub J5_Backup_MirrorsTheSourceAndLogsEachChange()
        ' One saved system whose tab-separated fields are title, source and destination, as J1
        ' reads them.
        FormDriver.SaveSettings("Old" & vbTab & "/w/o" & vbTab & "/bk")
        Dim strSrc As String = Path.Combine(FormDriver.NewFolder(), "Proj")
        Dim strDst As String = FormDriver.NewFolder()
        Dim strCopy As String = Path.Combine(strDst, "Proj")
        ' bin, obj and .vs are expected to be left out of the first copy (checked below).
        FormDriver.WriteFiles(strSrc, "a.vb", "sub/b.vb", "del.vb", "gone/c.vb", "skip/s.vb",
                              "bin/x.dll", "obj/y.o", ".vs/z.suo")
        Using d As New FormDriver()
            d.RunBackup("T", strSrc, strDst)
            ' Log entries take the form [kind] followed by the path under the source, with forward
            ' slashes.
            Assert.Contains("[ファイル新規]/sub/b.vb", d.LastMessage)
            Assert.True(File.Exists(Path.Combine(strCopy, "skip", "s.vb")))
            Assert.False(Directory.Exists(Path.Combine(strCopy, "bin")))
            Assert.False(Directory.Exists(Path.Combine(strCopy, "obj")))

            ' A size change and an older write time are each expected to count as an update.
            File.WriteAllText(Path.Combine(strSrc, "a.vb"), "changed size")
            File.SetLastWriteTime(Path.Combine(strSrc, "sub", "b.vb"), Now.AddDays(-1))
            File.Delete(Path.Combine(strSrc, "del.vb"))
            Directory.Delete(Path.Combine(strSrc, "gone"), True)
            ' Excluding skip after it was copied is expected to delete it from the copy.
            FormDriver.Drop(d.Form.CCN_DGV_PATHNAME, Path.Combine(strSrc, "skip"))
            ' Allowing bin and obj makes them expected as new files on this run.
            d.Click(d.Form.CHK_PermitCopyBin)
            d.Click(d.Form.CHK_PermitCopyObj)
            d.Click(d.Form.BTN_OK)

            Dim strLog As String = d.LastMessage
            Assert.StartsWith("終了しました。", strLog)
            For Each strLine As String In {"[ファイル更新]/a.vb", "[ファイル更新]/sub/b.vb", "[ファイル削除]/del.vb",
                                           "[フォルダ削除]/gone", "[フォルダ削除]/skip", "[ファイル新規]/bin/x.dll", "[ファイル新規]/obj/y.o"}
                Assert.Contains(strLine, strLog)
            Next
            Assert.DoesNotContain("/.vs", strLog)
            Assert.Equal("changed size", File.ReadAllText(Path.Combine(strCopy, "a.vb")))
            ' The title just run is expected first, ahead of the saved Old.
            Assert.Equal({"T", "Old"}, d.Form.CBO_SYSTEM_TITLE.Items.Cast(Of String).ToArray())
        End Using
        ' An ordinal sort makes the comparison fixed. Deleted, vanished, excluded and .vs files
        ' must all be absent.
        Assert.Equal({"a.vb", "bin/x.dll", "obj/y.o", "sub/b.vb"},
                     Directory.GetFiles(strCopy, "*", SearchOption.AllDirectories).
                     Select(Function(f) f.Substring(strCopy.Length + 1)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray())
    End Sub

    <Fact>
    Public Sub J5_WrongInput_IsListedInOneWarningAndNothingIsCopied()
        ' Archive mode 0 is ZIP (see J6), and the password option is on with no password set.
        FormDriver.SaveSettings("", intArchive:=0, blnPassword:=True)
        Dim strBase As String = FormDriver.NewFolder()
        Dim strSrc As String = Path.Combine(strBase, "Proj")
        FormDriver.WriteFiles(strSrc, "a.vb")
        Using d As New FormDriver()
            ' Only the destination is set, to the source folder, which is then deleted. This makes
            ' five checks fail at once.
            FormDriver.Drop(d.Form.CCN_TXT_PATHNAME2, strSrc)
            Directory.Delete(strSrc, True)
            d.Click(d.Form.BTN_OK)
            ' Every failed check is expected in one box, separated by CrLf, in this order.
            Assert.Equal({"「システムタイトル」が入力されていません。", "「コピー元フォルダ」が指定されていません。",
                          "「コピー先フォルダ」が実在しません。", "「コピー先フォルダ」と「コピー元フォルダ」が同じです。",
                          "「パスワード」が入力されていません。"},
                         d.LastMessage.Split({vbCrLf}, StringSplitOptions.None))

            FormDriver.WriteFiles(strSrc, "a.vb")
            FormDriver.Drop(d.Form.CCN_DGV_PATHNAME, strBase)
            d.Form.TXT_ZIPNAME.Text = "arc.zip"
            d.Form.TXT_PASSWORD.Text = "pw"
            ' The destination is the source's parent, and the excluded folder lies outside the
            ' source.
            d.RunBackup("T", strSrc, strBase)
            ' The (1) names the first row of the exclusion grid.
            Assert.Equal({"「コピー先フォルダ」と「コピー元フォルダ」が同じです。", "「除外フォルダ」が「コピー元フォルダ」の配下にありません。(1)",
                          "「圧縮ファイル名」に拡張子が含まれています。"},
                         d.LastMessage.Split({vbCrLf}, StringSplitOptions.None))
            ' Only the two warnings appear, so neither run reached a confirmation or an end
            ' message.
            Assert.Equal(2, d.Messages.Count)
        End Using
        ' Nothing was copied: the base folder still holds only Proj.
        Assert.Equal({strSrc}, Directory.GetDirectories(strBase))
    End Sub

    <Fact>
    Public Sub J6_Zip_NamedDatedWithPassword_OrNamedFromTheSource()
        ' The password has a space and a dollar sign, which tests how it is quoted for the
        ' archiver.
        FormDriver.SaveSettings("", intArchive:=0, blnDate:=True, blnPassword:=True, strPassword:="p $w")
        Dim strSrc As String = Path.Combine(FormDriver.NewFolder(), "Proj")
        Dim strDst As String = FormDriver.NewFolder()
        FormDriver.WriteFiles(strSrc, "a.vb", "sub/b.vb")
        ' The expected name is the base name, an underscore, today as yyyyMMdd, and .zip.
        Dim strZip As String = Path.Combine(strDst, "arc_" & Today.ToString("yyyyMMdd") & ".zip")
        Using d As New FormDriver()
            d.Form.TXT_ZIPNAME.Text = "arc"
            d.RunBackup("T", strSrc, strDst)
            Assert.StartsWith("終了しました。", d.LastMessage)
            Dim strOut As String = FormDriver.NewFolder()
            ' Extraction with a wrong password must fail with a non-zero exit code.
            Assert.NotEqual(0, FormDriver.RunProgram("7z", "x -pwrong -o" & strOut & " " & strZip).Item1)
            ' The whole -p switch is quoted so that the space stays in the password, and -y
            ' answers overwrite prompts.
            Assert.Equal(0, FormDriver.RunProgram("7z", "x ""-pp $w"" -y -o" & strOut & " " & strZip).Item1)
            ' Entries sit under the source folder name, and each file's content is its own
            ' relative path.
            Assert.Equal("sub/b.vb", File.ReadAllText(Path.Combine(strOut, "Proj", "sub", "b.vb")))

            ' With the name empty and the date and password turned off, the archive is expected to
            ' be named after the source folder.
            d.Form.TXT_ZIPNAME.Text = ""
            d.Click(d.Form.CHK_EDIT_DATE)
            d.Click(d.Form.CHK_PASSWORD)
            d.Click(d.Form.BTN_OK)
        End Using
        ' Item2 is the standard output of the 7z listing.
        Dim strList As String = FormDriver.RunProgram("7z", "l " & Path.Combine(strDst, "Proj.zip")).Item2
        Assert.Contains("Proj/sub/b.vb", strList)
        Assert.Contains("Proj/a.vb", strList)
    End Sub

    <Fact>
    Public Sub J6_Lha_PacksTheCopy_None_MakesNoArchive()
        ' Archive mode 1 is LHA, as J1 shows.
        FormDriver.SaveSettings("", intArchive:=1)
        ' The space in the name checks quoting, hence the quoted path given to lha.
        Dim strSrc As String = Path.Combine(FormDriver.NewFolder(), "My Proj")
        Dim strDst As String = FormDriver.NewFolder()
        FormDriver.WriteFiles(strSrc, "a.vb", "sub/b.vb")
        Using d As New FormDriver()
            d.RunBackup("T", strSrc, strDst)
            Dim strList As String = FormDriver.RunProgram("lha", "l """ & Path.Combine(strDst, "My Proj.lzh") & """").Item2
            Assert.Contains("My Proj/sub/b.vb", strList)
            Assert.Contains("My Proj/a.vb", strList)

            File.Delete(Path.Combine(strDst, "My Proj.lzh"))
            ' With no archive chosen, the run must still finish and leave no archive file.
            d.Click(d.Form.OPT_NON)
            d.Click(d.Form.BTN_OK)
            Assert.StartsWith("終了しました。", d.LastMessage)
        End Using
        ' GetFiles reads only the top level, so the copied My Proj folder does not count.
        Assert.Empty(Directory.GetFiles(strDst))
    End Sub

End Class
