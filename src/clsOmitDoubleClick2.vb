''' <summary>
''' クリック2重起動抑止
''' ダブルクリック時間内に続いたクリックと、処理中に溜まったクリック・イベントを捨てる。
''' </summary>
Public Class clsOmitDoubleClick2

    ''' <summary>
    ''' Time of the last accepted click. MinValue lets the first click pass the interval test.
    ''' </summary>
    Private m_datLastClick As Date = Date.MinValue
    ''' <summary>
    ''' True while an action runs; cleared by the next Application.Idle.
    ''' </summary>
    Private m_blnOmit As Boolean = False

    ''' <summary>フォーム表示完了(それまでのイベントはダブルクリックとみなさない)</summary>
    Public Property Shown As Boolean = False

    '------------------------------------------------------------------------------
    '　機能：初期化
    '　引数：Form objForm              I:対象フォーム
    '　　　：Boolean blnEnabled        I:イベント処理の有効／無効
    '　　　：Boolean blnEnabledODC     O:blnEnabled を受け取るフォームの変数
    '------------------------------------------------------------------------------
    Public Sub New(ByVal objForm As Form, ByVal blnEnabled As Boolean, ByRef blnEnabledODC As Boolean)
        ' The constructor only copies blnEnabled into the caller's variable through ByRef.
        blnEnabledODC = blnEnabled
    End Sub

    ''' <summary>
    ''' 処理中(確認後の処理が終わってメッセージが空になるまでイベントを捨てる)
    ''' </summary>
    Public Property OmitDoubleClick As Boolean
        Get
            Return m_blnOmit
        End Get
        Set(ByVal value As Boolean)
            ' The handler is attached only on a change from False to True, so setting True again
            ' does not attach it twice. Idle comes after queued messages are handled, so clicks
            ' queued meanwhile are dropped first.
            If value AndAlso Not m_blnOmit Then
                AddHandler Application.Idle, AddressOf Application_Idle
            End If
            m_blnOmit = value
        End Set
    End Property

    Private Sub Application_Idle(ByVal sender As Object, ByVal e As EventArgs)
        ' The handler detaches itself, so it runs once per setting.
        RemoveHandler Application.Idle, AddressOf Application_Idle
        m_blnOmit = False
    End Sub

    '------------------------------------------------------------------------------
    '　機能：2重起動チェック
    '　引数：Boolean blnFast           I:True:続けて起きて当然のイベント(時間の判定をしない)
    '　戻値：True:このイベントは捨てる
    '------------------------------------------------------------------------------
    Public Function CheckDoubleClick(ByVal blnFast As Boolean) As Boolean
        ' Checks run in this order: before Shown nothing is dropped; then the processing flag;
        ' blnFast events skip the timing and leave m_datLastClick unchanged.
        If Not Shown Then Return False
        If m_blnOmit Then Return True
        If blnFast Then Return False

        Dim datNow As Date = Date.Now
        ' With a 500 ms double-click time, take clicks at 0, 300 and 600 ms. The click at 300 is
        ' dropped, and since only accepted clicks reset the time, the click at 600 passes.
        If (datNow - m_datLastClick).TotalMilliseconds < SystemInformation.DoubleClickTime Then Return True
        m_datLastClick = datNow
        Return False
    End Function

End Class
