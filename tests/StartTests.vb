''' <summary>
''' J1 start, J7–J13 and the double-click guard, through the form as the program joins it.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Fields are tab-separated: title, source, destination, archive name, then excluded folders,
    ''' as J1 asserts. SystemB has only the first three fields.
    ''' </summary>
    Private Const SystemA As String = "SysA" & vbTab & "/w/a" & vbTab & "/bk" & vbTab & "arc" & vbTab & "/w/a/x" & vbTab & "/w/a/y"
    Private Const SystemB As String = "SysB" & vbTab & "/w/b" & vbTab & "/bk2"

    <Fact>
    Public Sub J1_Start_ShowsSavedSystemsAndOptions()
        ' Systems are separated by CrLf, and archive mode 1 selects OPT_LHA.
        FormDriver.SaveSettings(SystemA & vbCrLf & SystemB, intArchive:=1)
        Using d As New FormDriver()
            With d.Form
                Assert.Equal({"SysA", "SysB"}, .CBO_SYSTEM_TITLE.Items.Cast(Of String).ToArray())
                ' The first saved system is expected to be selected at start, with its fields
                ' loaded.
                Assert.Equal(0, .CBO_SYSTEM_TITLE.SelectedIndex)
                Assert.Equal("/w/a", .CCN_TXT_PATHNAME1.PathName)
                Assert.Equal("/bk", .CCN_TXT_PATHNAME2.PathName)
                Assert.Equal({"/w/a/x", "/w/a/y"}, .CCN_DGV_PATHNAME.PathName)
                Assert.Equal("arc", .TXT_ZIPNAME.Text)
                Assert.True(.OPT_LHA.Checked)
                ' The status text is expected to start with the guide constant and then " (Ver".
                Assert.StartsWith(g_cnsGuide & " (Ver", .STS_STATUS.Text)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub J7_PickSavedSystem_FillsItsFields()
        FormDriver.SaveSettings(SystemA & vbCrLf & SystemB)
        Using d As New FormDriver()
            ' Act waits past the double-click time, so the change is not dropped. SysB is expected
            ' to clear the fields it lacks.
            d.Act(Sub() d.Form.CBO_SYSTEM_TITLE.SelectedIndex = 1)
            Assert.Equal("/w/b", d.Form.CCN_TXT_PATHNAME1.PathName)
            Assert.Equal("/bk2", d.Form.CCN_TXT_PATHNAME2.PathName)
            Assert.Empty(d.Form.CCN_DGV_PATHNAME.PathName)
            Assert.Equal("", d.Form.TXT_ZIPNAME.Text)
        End Using
    End Sub

    <Fact>
    Public Sub J8_NewSystem_ClearsAllButDestination()
        FormDriver.SaveSettings(SystemA)
        Using d As New FormDriver()
            ' A new system is expected to clear every field except the destination.
            d.Click(d.Form.MNU_NEW)
            With d.Form
                Assert.Equal("", .CBO_SYSTEM_TITLE.Text)
                Assert.Equal("", .CCN_TXT_PATHNAME1.PathName)
                Assert.Equal(0, .CCN_DGV_PATHNAME.CntPath)
                Assert.Equal("", .TXT_ZIPNAME.Text)
                Assert.Equal("/bk", .CCN_TXT_PATHNAME2.PathName)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub J9_DeleteSystem_IsGoneFromListAndSettings()
        FormDriver.SaveSettings(SystemA & vbCrLf & SystemB)
        Using d As New FormDriver()
            ' Answering No keeps both systems. Yes removes the selected SysA and loads SysB.
            d.Click(d.Form.MNU_DELETE, DialogResult.No)
            Assert.Equal(2, d.Form.CBO_SYSTEM_TITLE.Items.Count)
            d.Click(d.Form.MNU_DELETE)
            Assert.Equal({"SysB"}, d.Form.CBO_SYSTEM_TITLE.Items.Cast(Of String).ToArray())
            Assert.Equal("/w/b", d.Form.CCN_TXT_PATHNAME1.PathName)
        End Using
        ' Reload rereads the stored settings, so the next form proves the deletion was saved, not
        ' just shown.
        Global.VBCopySourceFiles1.My.MySettings.Default.Reload()
        Using d As New FormDriver()
            Assert.Equal({"SysB"}, d.Form.CBO_SYSTEM_TITLE.Items.Cast(Of String).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub J10_ClearExcludedFolders_OnlyAfterYes()
        FormDriver.SaveSettings(SystemA)
        Using d As New FormDriver()
            ' Answering No is expected to keep both excluded folders.
            d.Click(d.Form.MNU_CLEAR, DialogResult.No)
            Assert.Equal(2, d.Form.CCN_DGV_PATHNAME.CntPath)
            d.Click(d.Form.MNU_CLEAR)
            ' LastMessage is the confirmation, since no box follows it.
            Assert.StartsWith("「コピーを除外するサブフォルダ」を消去します。", d.LastMessage)
            Assert.Empty(d.Form.CCN_DGV_PATHNAME.PathName)
        End Using
    End Sub

    <Fact>
    Public Sub J11_GuideTextShipsBesideTheProgram()
        ' The guide file is expected beside the program's assembly, under the name held in
        ' g_cnsDocumentFile.
        Dim strDir As String = Path.GetDirectoryName(GetType(frmVBCopySourceFiles1).Assembly.Location)
        Dim strGuide As String = Path.Combine(strDir, "VB.NETソースファイル退避.txt")
        Assert.Equal("VB.NETソースファイル退避.txt", g_cnsDocumentFile)
        Assert.Contains("概要説明", File.ReadAllText(strGuide))
    End Sub

    <Fact>
    Public Sub J12_PasswordControls_FollowZipAndMask()
        FormDriver.SaveSettings("", intArchive:=0)
        Using d As New FormDriver()
            With d.Form
                ' Each click toggles the box. TXT_PASSWORD and CHK_PW_NO_MASK are expected to
                ' follow it, and the mask character to be ● until CHK_PW_NO_MASK is ticked.
                d.Click(.CHK_PASSWORD)
                Assert.True(.TXT_PASSWORD.Enabled)
                d.Click(.CHK_PASSWORD)
                Assert.False(.TXT_PASSWORD.Enabled)
                Assert.False(.CHK_PW_NO_MASK.Enabled)
                d.Click(.CHK_PASSWORD)
                Assert.True(.CHK_PW_NO_MASK.Enabled)
                Assert.Equal("●"c, .TXT_PASSWORD.PasswordChar)
                d.Click(.CHK_PW_NO_MASK)
                ' ChrW(0) means the password shows as plain text.
                Assert.Equal(ChrW(0), .TXT_PASSWORD.PasswordChar)
                ' Choosing LHA is expected to disable all three password controls.
                d.Click(.OPT_LHA)
                Assert.False(.CHK_PASSWORD.Enabled)
                Assert.False(.TXT_PASSWORD.Enabled)
                Assert.False(.CHK_PW_NO_MASK.Enabled)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub J13_CloseAfterRun_NextStartRestoresListAndOptions()
        FormDriver.SaveSettings(SystemB)
        Dim strSrc As String = Path.Combine(FormDriver.NewFolder(), "Proj")
        FormDriver.WriteFiles(strSrc, "a.vb")
        Using d As New FormDriver()
            ' These options are changed before the run, so the second form can show they were
            ' kept.
            d.Click(d.Form.OPT_NON)
            d.Click(d.Form.CHK_EDIT_DATE)
            d.Click(d.Form.CHK_PermitCopyBin)
            d.RunBackup("New", strSrc, FormDriver.NewFolder())
            Assert.StartsWith("終了しました。", d.LastMessage)
        End Using
        ' Reload rereads the stored settings, so only values saved by the first form count.
        Global.VBCopySourceFiles1.My.MySettings.Default.Reload()
        Using d As New FormDriver()
            With d.Form
                Assert.Equal({"New", "SysB"}, .CBO_SYSTEM_TITLE.Items.Cast(Of String).ToArray())
                Assert.Equal(strSrc, .CCN_TXT_PATHNAME1.PathName)
                Assert.True(.OPT_NON.Checked)
                Assert.True(.CHK_EDIT_DATE.Checked)
                Assert.True(.CHK_PermitCopyBin.Checked)
                ' PermitCopyObj was never clicked, so it is expected to stay off.
                Assert.False(.CHK_PermitCopyObj.Checked)
                Assert.Equal("", .TXT_PASSWORD.Text)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Guard_DropsQuickSecondClickAndEventsQueuedDuringAnAction()
        FormDriver.SaveSettings(SystemA, intArchive:=0)
        Using d As New FormDriver()
            With d.Form
                ' Clicked after the double-click time, so the click is accepted and the password
                ' is disabled.
                d.Click(.OPT_LHA)
                ' With no wait, the radio button still becomes checked, but its handling is
                ' expected to be dropped, so the password stays disabled.
                .OPT_ZIP.PerformClick()
                Assert.True(.OPT_ZIP.Checked)
                Assert.False(.CHK_PASSWORD.Enabled)
                d.Click(.OPT_LHA)
                d.Click(.OPT_ZIP)
                Assert.True(.CHK_PASSWORD.Enabled)

                ' The confirmation is answered Yes but Idle is not raised, so the form stays in
                ' its processing state.
                d.Click(.MNU_CLEAR, blnIdle:=False)
                Threading.Thread.Sleep(SystemInformation.DoubleClickTime + 50)
                ' Although this click comes after the double-click time, it is expected to be
                ' dropped while processing lasts.
                .OPT_LHA.PerformClick()
                Assert.True(.CHK_PASSWORD.Enabled)
                ' Raising Application.Idle ends the processing state, so later clicks take effect
                ' again.
                FormDriver.Idle()
                d.Click(.OPT_ZIP)
                d.Click(.OPT_LHA)
                Assert.False(.CHK_PASSWORD.Enabled)
            End With
        End Using
    End Sub

End Class
