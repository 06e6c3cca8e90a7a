''' <summary>
''' Drives frmVBCopySourceFiles1 as a user would: opens it on the saved settings, clicks, drops
''' folders, and answers its message boxes.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Public ReadOnly Form As frmVBCopySourceFiles1
    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private m_answer As DialogResult = DialogResult.Yes
    Private WithEvents m_timer As New Timer With {.Interval = 50}

    ''' <summary>Sets every saved setting, so no test sees another's.</summary>
    Public Shared Sub SaveSettings(strSystems As String, Optional intArchive As Integer = 2,
                                   Optional blnDate As Boolean = False, Optional blnPassword As Boolean = False,
                                   Optional strPassword As String = "")
        With Global.VBCopySourceFiles1.My.MySettings.Default
            .FormLocation = Point.Empty
            .SystemInfo = strSystems
            .ArchiveMode = intArchive
            .CheckEditDate = blnDate
            .UsePassword = blnPassword
            .PasswordText = strPassword
            .PasswordNoMask = False
            .PermitCopyObj = False
            .PermitCopyBin = False
            .UpdateRequired = False
        End With
    End Sub

    Public Sub New()
        Form = New frmVBCopySourceFiles1()
        Dim blnShown As Boolean = False
        AddHandler Form.Shown, Sub() blnShown = True
        Form.Show()
        While Not blnShown
            Application.DoEvents()
        End While
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' Acts as a user would, after the double-click time has passed; the first message box that
    ''' this shows gets the answer, any later one its first button. Then the form goes idle, as
    ''' the message loop does once the events queued meanwhile are handled.
    ''' </summary>
    Public Sub Act(action As Action, Optional answer As DialogResult = DialogResult.Yes, Optional blnIdle As Boolean = True)
        m_answer = answer
        Threading.Thread.Sleep(SystemInformation.DoubleClickTime + 50)
        action()
        m_answer = DialogResult.Yes
        If blnIdle Then Idle()
    End Sub

    Public Sub Click(objItem As Object, Optional answer As DialogResult = DialogResult.Yes, Optional blnIdle As Boolean = True)
        Dim chk As CheckBox = TryCast(objItem, CheckBox)
        If chk IsNot Nothing Then
            Act(Sub() chk.Checked = Not chk.Checked, answer, blnIdle)
        Else
            Act(Sub() CallByName(objItem, "PerformClick", CallType.Method), answer, blnIdle)
        End If
    End Sub

    Public Shared Sub Idle()
        Application.DoEvents()
        GetType(Application).GetMethod("RaiseIdle", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Nothing, {EventArgs.Empty})
    End Sub

    ''' <summary>Drops files or folders from a file manager on the control.</summary>
    Public Shared Sub Drop(ctl As Control, ParamArray paths() As String)
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0,
                                   DragDropEffects.Copy, DragDropEffects.None)
        ctl.GetType().GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {e})
    End Sub

    ''' <summary>Fills title, source and destination (by drops) and clicks 処理開始, answered Yes.</summary>
    Public Sub RunBackup(strTitle As String, strSource As String, strDest As String)
        Form.CBO_SYSTEM_TITLE.Text = strTitle
        Drop(Form.CCN_TXT_PATHNAME1, strSource)
        Drop(Form.CCN_TXT_PATHNAME2, strDest)
        Click(Form.BTN_OK)
    End Sub

    Public ReadOnly Property LastMessage As String
        Get
            Return If(Messages.Count = 0, "", Messages(Messages.Count - 1))
        End Get
    End Property

    ''' <summary>A new empty folder of the test's own.</summary>
    Public Shared Function NewFolder() As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "vbcsf-test", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    ''' <summary>Writes each file (a path relative to strRoot, its own path as content), making its folders.</summary>
    Public Shared Sub WriteFiles(strRoot As String, ParamArray files() As String)
        For Each strFile As String In files
            Dim strPath As String = Path.Combine(strRoot, strFile)
            Directory.CreateDirectory(Path.GetDirectoryName(strPath))
            File.WriteAllText(strPath, strFile)
        Next
    End Sub

    ''' <summary>Runs a program and gives back its exit code and output.</summary>
    Public Shared Function RunProgram(strProgram As String, strArgs As String) As Tuple(Of Integer, String)
        Dim info As New ProcessStartInfo(strProgram, strArgs) With {.UseShellExecute = False,
                                                                   .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Process = Process.Start(info)
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Tuple.Create(p.ExitCode, strOut)
        End Using
    End Function

    ' Answers each message box shown.
    Private Sub m_timer_Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If box.GetType().Name <> "MessageBoxForm" OrElse Not box.Visible Then Continue For
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
            Dim answer As DialogResult = m_answer
            m_answer = DialogResult.Yes
            Dim button As Button = box.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = answer.ToString())
            If button Is Nothing Then button = box.Controls.OfType(Of Button).First()
            button.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Stop()
        If Not Form.IsDisposed Then Form.Close()
        Application.DoEvents()
    End Sub

End Class
