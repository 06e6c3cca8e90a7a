Namespace My

  'アプリケーション フレームワーク: 起動時に frmVBCopySourceFiles1 をメイン フォームとして作成する
  Partial Friend Class MyApplication

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Public Sub New()
      MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
      Me.IsSingleInstance = False
      Me.EnableVisualStyles = True
      Me.SaveMySettingsOnExit = True
      Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.VBCopySourceFiles1.frmVBCopySourceFiles1
    End Sub

    ''' <summary>
    ''' 処理対象のフォーム(Form_Load で設定)
    ''' </summary>
    Public Property TargetForm As Form

  End Class

End Namespace
