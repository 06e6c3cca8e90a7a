<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVBCopySourceFiles1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVBCopySourceFiles1))
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.LBL_SOURCE = New System.Windows.Forms.Label()
        Me.BTN_CANCEL = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.STS_STATUS = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CBO_SYSTEM_TITLE = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MNU_NEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_DELETE = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_CLEAR = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_GUIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTN_PATHNAME3 = New System.Windows.Forms.Button()
        Me.BTN_PATHNAME2 = New System.Windows.Forms.Button()
        Me.BTN_PATHNAME1 = New System.Windows.Forms.Button()
        Me.CCN_DGV_PATHNAME = New VBCopySourceFiles1.DGV_PATHNAME()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCN_TXT_PATHNAME2 = New VBCopySourceFiles1.TXT_PATHNAME()
        Me.CCN_TXT_PATHNAME1 = New VBCopySourceFiles1.TXT_PATHNAME()
        Me.GRB_ARCHIVE = New VBCopySourceFiles1.ColoredGroupBox1()
        Me.LBL_ZIPNAME = New System.Windows.Forms.Label()
        Me.TXT_ZIPNAME = New System.Windows.Forms.TextBox()
        Me.CHK_PW_NO_MASK = New System.Windows.Forms.CheckBox()
        Me.TXT_PASSWORD = New System.Windows.Forms.TextBox()
        Me.CHK_PASSWORD = New System.Windows.Forms.CheckBox()
        Me.LBL_NEED_DLL = New System.Windows.Forms.Label()
        Me.CHK_EDIT_DATE = New System.Windows.Forms.CheckBox()
        Me.OPT_NON = New System.Windows.Forms.RadioButton()
        Me.OPT_LHA = New System.Windows.Forms.RadioButton()
        Me.OPT_ZIP = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GRB_OPTION = New VBCopySourceFiles1.ColoredGroupBox1()
        Me.CHK_PermitCopyObj = New System.Windows.Forms.CheckBox()
        Me.CHK_PermitCopyBin = New System.Windows.Forms.CheckBox()
        Me.LBL_OPTION = New System.Windows.Forms.Label()
        Me.LBL_ZIPNAME2 = New System.Windows.Forms.Label()
        Me.LBL_SYSTEM = New System.Windows.Forms.Label()
        Me.LBL_DEST = New System.Windows.Forms.Label()
        Me.LBL_OMIT = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.CCN_DGV_PATHNAME, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GRB_ARCHIVE.SuspendLayout()
        Me.GRB_OPTION.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_OK
        '
        Me.BTN_OK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_OK.ForeColor = System.Drawing.Color.Red
        Me.BTN_OK.Location = New System.Drawing.Point(506, 338)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(154, 53)
        Me.BTN_OK.TabIndex = 6
        Me.BTN_OK.Text = "処理開始"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'LBL_SOURCE
        '
        Me.LBL_SOURCE.AutoSize = True
        Me.LBL_SOURCE.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_SOURCE.ForeColor = System.Drawing.Color.Green
        Me.LBL_SOURCE.Location = New System.Drawing.Point(9, 35)
        Me.LBL_SOURCE.Name = "LBL_SOURCE"
        Me.LBL_SOURCE.Size = New System.Drawing.Size(98, 13)
        Me.LBL_SOURCE.TabIndex = 12
        Me.LBL_SOURCE.Text = "コピー元フォルダ"
        Me.LBL_SOURCE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LBL_SOURCE, "コピーする元のソリューションフォルダを指定します。各フォルダはドラッグ＆ドロップで指定できます。")
        '
        'BTN_CANCEL
        '
        Me.BTN_CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_CANCEL.Location = New System.Drawing.Point(0, 0)
        Me.BTN_CANCEL.Name = "BTN_CANCEL"
        Me.BTN_CANCEL.Size = New System.Drawing.Size(0, 0)
        Me.BTN_CANCEL.TabIndex = 8
        Me.BTN_CANCEL.TabStop = False
        Me.BTN_CANCEL.Text = "Cancel"
        Me.BTN_CANCEL.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.StatusStrip1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.STS_STATUS})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 472)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(665, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'STS_STATUS
        '
        Me.STS_STATUS.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.STS_STATUS.Name = "STS_STATUS"
        Me.STS_STATUS.Size = New System.Drawing.Size(487, 17)
        Me.STS_STATUS.Text = "本処理ではビルドで生成されるファイルは除外してソースファイルのみのコピーが作成されます。"
        '
        'CBO_SYSTEM_TITLE
        '
        Me.CBO_SYSTEM_TITLE.FormattingEnabled = True
        Me.CBO_SYSTEM_TITLE.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.CBO_SYSTEM_TITLE.Location = New System.Drawing.Point(108, 6)
        Me.CBO_SYSTEM_TITLE.MaxLength = 100
        Me.CBO_SYSTEM_TITLE.Name = "CBO_SYSTEM_TITLE"
        Me.CBO_SYSTEM_TITLE.Size = New System.Drawing.Size(533, 21)
        Me.CBO_SYSTEM_TITLE.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CBO_SYSTEM_TITLE, "新しいタイトルを指定して処理すると次回からフォルダ指定とセットでプルダウンリストに追加されます。")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_NEW, Me.MNU_DELETE, Me.MNU_CLEAR, Me.MNU_GUIDE})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.ShowItemToolTips = True
        Me.MenuStrip1.Size = New System.Drawing.Size(665, 24)
        Me.MenuStrip1.TabIndex = 15
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MNU_NEW
        '
        Me.MNU_NEW.Name = "MNU_NEW"
        Me.MNU_NEW.Size = New System.Drawing.Size(102, 20)
        Me.MNU_NEW.Text = "新規システム(&N)"
        Me.MNU_NEW.ToolTipText = "[新規システム]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "新規にバックアップするシステムを追加します。"
        '
        'MNU_DELETE
        '
        Me.MNU_DELETE.Name = "MNU_DELETE"
        Me.MNU_DELETE.Size = New System.Drawing.Size(153, 20)
        Me.MNU_DELETE.Text = "システムタイトルの削除(&D)"
        Me.MNU_DELETE.ToolTipText = "[システムタイトルの削除]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "選択中のシステムタイトルを登録リストから削除します。"
        '
        'MNU_CLEAR
        '
        Me.MNU_CLEAR.Name = "MNU_CLEAR"
        Me.MNU_CLEAR.Size = New System.Drawing.Size(147, 20)
        Me.MNU_CLEAR.Text = "除外サブフォルダ消去(&C)"
        Me.MNU_CLEAR.ToolTipText = "[除外サブフォルダ消去]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "除外サブフォルダを消去します。"
        '
        'MNU_GUIDE
        '
        Me.MNU_GUIDE.Name = "MNU_GUIDE"
        Me.MNU_GUIDE.Size = New System.Drawing.Size(81, 20)
        Me.MNU_GUIDE.Text = "概要説明(&H)"
        Me.MNU_GUIDE.ToolTipText = "[概要説明]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "概要説明テキストを表示します。"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GRB_ARCHIVE)
        Me.Panel1.Controls.Add(Me.LBL_OMIT)
        Me.Panel1.Controls.Add(Me.LBL_OPTION)
        Me.Panel1.Controls.Add(Me.LBL_DEST)
        Me.Panel1.Controls.Add(Me.GRB_OPTION)
        Me.Panel1.Controls.Add(Me.LBL_SYSTEM)
        Me.Panel1.Controls.Add(Me.CBO_SYSTEM_TITLE)
        Me.Panel1.Controls.Add(Me.BTN_OK)
        Me.Panel1.Controls.Add(Me.LBL_SOURCE)
        Me.Panel1.Controls.Add(Me.BTN_PATHNAME3)
        Me.Panel1.Controls.Add(Me.BTN_PATHNAME2)
        Me.Panel1.Controls.Add(Me.BTN_PATHNAME1)
        Me.Panel1.Controls.Add(Me.CCN_DGV_PATHNAME)
        Me.Panel1.Controls.Add(Me.CCN_TXT_PATHNAME2)
        Me.Panel1.Controls.Add(Me.CCN_TXT_PATHNAME1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(665, 448)
        Me.Panel1.TabIndex = 16
        '
        'BTN_PATHNAME3
        '
        Me.BTN_PATHNAME3.Location = New System.Drawing.Point(641, 82)
        Me.BTN_PATHNAME3.Name = "BTN_PATHNAME3"
        Me.BTN_PATHNAME3.Size = New System.Drawing.Size(19, 21)
        Me.BTN_PATHNAME3.TabIndex = 21
        Me.BTN_PATHNAME3.TabStop = False
        Me.BTN_PATHNAME3.Text = "-"
        Me.BTN_PATHNAME3.UseVisualStyleBackColor = True
        '
        'BTN_PATHNAME2
        '
        Me.BTN_PATHNAME2.Location = New System.Drawing.Point(641, 56)
        Me.BTN_PATHNAME2.Name = "BTN_PATHNAME2"
        Me.BTN_PATHNAME2.Size = New System.Drawing.Size(19, 21)
        Me.BTN_PATHNAME2.TabIndex = 20
        Me.BTN_PATHNAME2.TabStop = False
        Me.BTN_PATHNAME2.Text = "-"
        Me.BTN_PATHNAME2.UseVisualStyleBackColor = True
        '
        'BTN_PATHNAME1
        '
        Me.BTN_PATHNAME1.Location = New System.Drawing.Point(641, 31)
        Me.BTN_PATHNAME1.Name = "BTN_PATHNAME1"
        Me.BTN_PATHNAME1.Size = New System.Drawing.Size(19, 21)
        Me.BTN_PATHNAME1.TabIndex = 19
        Me.BTN_PATHNAME1.TabStop = False
        Me.BTN_PATHNAME1.Text = "-"
        Me.BTN_PATHNAME1.UseVisualStyleBackColor = True
        '
        'CCN_DGV_PATHNAME
        '
        Me.CCN_DGV_PATHNAME.AllowDrop = True
        Me.CCN_DGV_PATHNAME.AllowUserToAddRows = False
        Me.CCN_DGV_PATHNAME.AllowUserToDeleteRows = False
        Me.CCN_DGV_PATHNAME.AllowUserToResizeColumns = False
        Me.CCN_DGV_PATHNAME.AllowUserToResizeRows = False
        Me.CCN_DGV_PATHNAME.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.CCN_DGV_PATHNAME.ColumnHeadersVisible = False
        Me.CCN_DGV_PATHNAME.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CCN_DGV_PATHNAME.DefaultCellStyle = DataGridViewCellStyle1
        Me.CCN_DGV_PATHNAME.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.CCN_DGV_PATHNAME.EnableHeadersVisualStyles = False
        Me.CCN_DGV_PATHNAME.Location = New System.Drawing.Point(108, 83)
        Me.CCN_DGV_PATHNAME.Name = "CCN_DGV_PATHNAME"
        Me.CCN_DGV_PATHNAME.PathName = New String(-1) {}
        Me.CCN_DGV_PATHNAME.ReadOnly = True
        Me.CCN_DGV_PATHNAME.RowHeadersVisible = False
        Me.CCN_DGV_PATHNAME.RowTemplate.Height = 21
        Me.CCN_DGV_PATHNAME.Size = New System.Drawing.Size(533, 212)
        Me.CCN_DGV_PATHNAME.TabIndex = 3
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 513
        '
        'CCN_TXT_PATHNAME2
        '
        Me.CCN_TXT_PATHNAME2.AllowDrop = True
        Me.CCN_TXT_PATHNAME2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.CCN_TXT_PATHNAME2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CCN_TXT_PATHNAME2.Location = New System.Drawing.Point(108, 57)
        Me.CCN_TXT_PATHNAME2.MaxLength = 1024
        Me.CCN_TXT_PATHNAME2.Name = "CCN_TXT_PATHNAME2"
        Me.CCN_TXT_PATHNAME2.PathName = ""
        Me.CCN_TXT_PATHNAME2.ReadOnly = True
        Me.CCN_TXT_PATHNAME2.Size = New System.Drawing.Size(533, 20)
        Me.CCN_TXT_PATHNAME2.TabIndex = 2
        '
        'CCN_TXT_PATHNAME1
        '
        Me.CCN_TXT_PATHNAME1.AllowDrop = True
        Me.CCN_TXT_PATHNAME1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.CCN_TXT_PATHNAME1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CCN_TXT_PATHNAME1.Location = New System.Drawing.Point(108, 32)
        Me.CCN_TXT_PATHNAME1.MaxLength = 1024
        Me.CCN_TXT_PATHNAME1.Name = "CCN_TXT_PATHNAME1"
        Me.CCN_TXT_PATHNAME1.PathName = ""
        Me.CCN_TXT_PATHNAME1.ReadOnly = True
        Me.CCN_TXT_PATHNAME1.Size = New System.Drawing.Size(533, 20)
        Me.CCN_TXT_PATHNAME1.TabIndex = 1
        '
        'GRB_ARCHIVE
        '
        Me.GRB_ARCHIVE.AddWidth = 8
        Me.GRB_ARCHIVE.AdjustHeight = 10
        Me.GRB_ARCHIVE.BorderColor = System.Drawing.Color.DarkGray
        Me.GRB_ARCHIVE.Controls.Add(Me.LBL_ZIPNAME2)
        Me.GRB_ARCHIVE.Controls.Add(Me.LBL_ZIPNAME)
        Me.GRB_ARCHIVE.Controls.Add(Me.TXT_ZIPNAME)
        Me.GRB_ARCHIVE.Controls.Add(Me.CHK_PW_NO_MASK)
        Me.GRB_ARCHIVE.Controls.Add(Me.TXT_PASSWORD)
        Me.GRB_ARCHIVE.Controls.Add(Me.CHK_PASSWORD)
        Me.GRB_ARCHIVE.Controls.Add(Me.LBL_NEED_DLL)
        Me.GRB_ARCHIVE.Controls.Add(Me.CHK_EDIT_DATE)
        Me.GRB_ARCHIVE.Controls.Add(Me.OPT_NON)
        Me.GRB_ARCHIVE.Controls.Add(Me.OPT_LHA)
        Me.GRB_ARCHIVE.Controls.Add(Me.OPT_ZIP)
        Me.GRB_ARCHIVE.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GRB_ARCHIVE.ForeColor = System.Drawing.Color.Purple
        Me.GRB_ARCHIVE.Location = New System.Drawing.Point(7, 333)
        Me.GRB_ARCHIVE.Name = "GRB_ARCHIVE"
        Me.GRB_ARCHIVE.Size = New System.Drawing.Size(495, 109)
        Me.GRB_ARCHIVE.TabIndex = 5
        Me.GRB_ARCHIVE.TabStop = False
        Me.GRB_ARCHIVE.Text = "■コピー後の処置(圧縮ファイルはコピー先フォルダ内に作成されます)"
        '
        'LBL_ZIPNAME
        '
        Me.LBL_ZIPNAME.AutoSize = True
        Me.LBL_ZIPNAME.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_ZIPNAME.ForeColor = System.Drawing.Color.Green
        Me.LBL_ZIPNAME.Location = New System.Drawing.Point(6, 86)
        Me.LBL_ZIPNAME.Name = "LBL_ZIPNAME"
        Me.LBL_ZIPNAME.Size = New System.Drawing.Size(88, 13)
        Me.LBL_ZIPNAME.TabIndex = 19
        Me.LBL_ZIPNAME.Text = "圧縮ファイル名"
        Me.LBL_ZIPNAME.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LBL_ZIPNAME, "圧縮ファイル名の日付表意や拡張子を除いた部分を指定します。")
        '
        'TXT_ZIPNAME
        '
        Me.TXT_ZIPNAME.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TXT_ZIPNAME.Location = New System.Drawing.Point(95, 83)
        Me.TXT_ZIPNAME.Name = "TXT_ZIPNAME"
        Me.TXT_ZIPNAME.Size = New System.Drawing.Size(255, 20)
        Me.TXT_ZIPNAME.TabIndex = 7
        '
        'CHK_PW_NO_MASK
        '
        Me.CHK_PW_NO_MASK.AutoSize = True
        Me.CHK_PW_NO_MASK.ForeColor = System.Drawing.Color.Green
        Me.CHK_PW_NO_MASK.Location = New System.Drawing.Point(345, 61)
        Me.CHK_PW_NO_MASK.Name = "CHK_PW_NO_MASK"
        Me.CHK_PW_NO_MASK.Size = New System.Drawing.Size(87, 16)
        Me.CHK_PW_NO_MASK.TabIndex = 6
        Me.CHK_PW_NO_MASK.Text = "マスクしない"
        Me.CHK_PW_NO_MASK.UseVisualStyleBackColor = True
        '
        'TXT_PASSWORD
        '
        Me.TXT_PASSWORD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TXT_PASSWORD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TXT_PASSWORD.Location = New System.Drawing.Point(173, 58)
        Me.TXT_PASSWORD.MaxLength = 50
        Me.TXT_PASSWORD.Name = "TXT_PASSWORD"
        Me.TXT_PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TXT_PASSWORD.Size = New System.Drawing.Size(170, 20)
        Me.TXT_PASSWORD.TabIndex = 5
        '
        'CHK_PASSWORD
        '
        Me.CHK_PASSWORD.AutoSize = True
        Me.CHK_PASSWORD.ForeColor = System.Drawing.Color.Green
        Me.CHK_PASSWORD.Location = New System.Drawing.Point(20, 61)
        Me.CHK_PASSWORD.Name = "CHK_PASSWORD"
        Me.CHK_PASSWORD.Size = New System.Drawing.Size(151, 16)
        Me.CHK_PASSWORD.TabIndex = 4
        Me.CHK_PASSWORD.Text = "パスワード使用(ZIPのみ)"
        Me.CHK_PASSWORD.UseVisualStyleBackColor = True
        '
        'LBL_NEED_DLL
        '
        Me.LBL_NEED_DLL.AutoSize = True
        Me.LBL_NEED_DLL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_NEED_DLL.ForeColor = System.Drawing.Color.Blue
        Me.LBL_NEED_DLL.Location = New System.Drawing.Point(273, 40)
        Me.LBL_NEED_DLL.Name = "LBL_NEED_DLL"
        Me.LBL_NEED_DLL.Size = New System.Drawing.Size(208, 12)
        Me.LBL_NEED_DLL.TabIndex = 18
        Me.LBL_NEED_DLL.Text = "※圧縮については関連DLLが必要です。"
        Me.LBL_NEED_DLL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CHK_EDIT_DATE
        '
        Me.CHK_EDIT_DATE.AutoSize = True
        Me.CHK_EDIT_DATE.ForeColor = System.Drawing.Color.Green
        Me.CHK_EDIT_DATE.Location = New System.Drawing.Point(20, 39)
        Me.CHK_EDIT_DATE.Name = "CHK_EDIT_DATE"
        Me.CHK_EDIT_DATE.Size = New System.Drawing.Size(218, 16)
        Me.CHK_EDIT_DATE.TabIndex = 3
        Me.CHK_EDIT_DATE.Text = "圧縮ファイル名に処理日の日付を表意"
        Me.CHK_EDIT_DATE.UseVisualStyleBackColor = True
        '
        'OPT_NON
        '
        Me.OPT_NON.AutoSize = True
        Me.OPT_NON.ForeColor = System.Drawing.Color.Green
        Me.OPT_NON.Location = New System.Drawing.Point(303, 18)
        Me.OPT_NON.Name = "OPT_NON"
        Me.OPT_NON.Size = New System.Drawing.Size(155, 16)
        Me.OPT_NON.TabIndex = 2
        Me.OPT_NON.Text = "圧縮ファイルは作成しない"
        Me.OPT_NON.UseVisualStyleBackColor = True
        '
        'OPT_LHA
        '
        Me.OPT_LHA.AutoSize = True
        Me.OPT_LHA.ForeColor = System.Drawing.Color.Green
        Me.OPT_LHA.Location = New System.Drawing.Point(161, 18)
        Me.OPT_LHA.Name = "OPT_LHA"
        Me.OPT_LHA.Size = New System.Drawing.Size(104, 16)
        Me.OPT_LHA.TabIndex = 1
        Me.OPT_LHA.Text = "LHA形式で圧縮"
        Me.OPT_LHA.UseVisualStyleBackColor = True
        '
        'OPT_ZIP
        '
        Me.OPT_ZIP.AutoSize = True
        Me.OPT_ZIP.Checked = True
        Me.OPT_ZIP.ForeColor = System.Drawing.Color.Green
        Me.OPT_ZIP.Location = New System.Drawing.Point(20, 18)
        Me.OPT_ZIP.Name = "OPT_ZIP"
        Me.OPT_ZIP.Size = New System.Drawing.Size(99, 16)
        Me.OPT_ZIP.TabIndex = 0
        Me.OPT_ZIP.TabStop = True
        Me.OPT_ZIP.Text = "ZIP形式で圧縮"
        Me.OPT_ZIP.UseVisualStyleBackColor = True
        '
        'GRB_OPTION
        '
        Me.GRB_OPTION.AddWidth = 5
        Me.GRB_OPTION.AdjustHeight = 10
        Me.GRB_OPTION.BorderColor = System.Drawing.Color.DarkGray
        Me.GRB_OPTION.Controls.Add(Me.CHK_PermitCopyObj)
        Me.GRB_OPTION.Controls.Add(Me.CHK_PermitCopyBin)
        Me.GRB_OPTION.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GRB_OPTION.ForeColor = System.Drawing.Color.Purple
        Me.GRB_OPTION.Location = New System.Drawing.Point(108, 295)
        Me.GRB_OPTION.Name = "GRB_OPTION"
        Me.GRB_OPTION.Size = New System.Drawing.Size(533, 30)
        Me.GRB_OPTION.TabIndex = 4
        Me.GRB_OPTION.TabStop = False
        '
        'CHK_PermitCopyObj
        '
        Me.CHK_PermitCopyObj.AutoSize = True
        Me.CHK_PermitCopyObj.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CHK_PermitCopyObj.ForeColor = System.Drawing.Color.Blue
        Me.CHK_PermitCopyObj.Location = New System.Drawing.Point(19, 10)
        Me.CHK_PermitCopyObj.Name = "CHK_PermitCopyObj"
        Me.CHK_PermitCopyObj.Size = New System.Drawing.Size(193, 17)
        Me.CHK_PermitCopyObj.TabIndex = 0
        Me.CHK_PermitCopyObj.Text = "objフォルダはコピー除外しない"
        Me.CHK_PermitCopyObj.UseVisualStyleBackColor = True
        '
        'CHK_PermitCopyBin
        '
        Me.CHK_PermitCopyBin.AutoSize = True
        Me.CHK_PermitCopyBin.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CHK_PermitCopyBin.ForeColor = System.Drawing.Color.Blue
        Me.CHK_PermitCopyBin.Location = New System.Drawing.Point(225, 10)
        Me.CHK_PermitCopyBin.Name = "CHK_PermitCopyBin"
        Me.CHK_PermitCopyBin.Size = New System.Drawing.Size(193, 17)
        Me.CHK_PermitCopyBin.TabIndex = 1
        Me.CHK_PermitCopyBin.Text = "binフォルダはコピー除外しない"
        Me.CHK_PermitCopyBin.UseVisualStyleBackColor = True
        '
        'LBL_OPTION
        '
        Me.LBL_OPTION.AutoSize = True
        Me.LBL_OPTION.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_OPTION.ForeColor = System.Drawing.Color.Green
        Me.LBL_OPTION.Location = New System.Drawing.Point(45, 305)
        Me.LBL_OPTION.Name = "LBL_OPTION"
        Me.LBL_OPTION.Size = New System.Drawing.Size(61, 13)
        Me.LBL_OPTION.TabIndex = 22
        Me.LBL_OPTION.Text = "オプション"
        Me.LBL_OPTION.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LBL_OPTION, "コピー除外に関する設定")
        '
        'LBL_ZIPNAME2
        '
        Me.LBL_ZIPNAME2.AutoSize = True
        Me.LBL_ZIPNAME2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_ZIPNAME2.ForeColor = System.Drawing.Color.Blue
        Me.LBL_ZIPNAME2.Location = New System.Drawing.Point(354, 87)
        Me.LBL_ZIPNAME2.Name = "LBL_ZIPNAME2"
        Me.LBL_ZIPNAME2.Size = New System.Drawing.Size(135, 12)
        Me.LBL_ZIPNAME2.TabIndex = 21
        Me.LBL_ZIPNAME2.Text = "※拡張子を除くファイル名"
        Me.LBL_ZIPNAME2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBL_SYSTEM
        '
        Me.LBL_SYSTEM.AutoSize = True
        Me.LBL_SYSTEM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_SYSTEM.ForeColor = System.Drawing.Color.Green
        Me.LBL_SYSTEM.Location = New System.Drawing.Point(9, 9)
        Me.LBL_SYSTEM.Name = "LBL_SYSTEM"
        Me.LBL_SYSTEM.Size = New System.Drawing.Size(97, 13)
        Me.LBL_SYSTEM.TabIndex = 23
        Me.LBL_SYSTEM.Text = "システムタイトル"
        Me.LBL_SYSTEM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LBL_SYSTEM, "新しいタイトルを指定して処理すると次回からフォルダ指定とセットでプルダウンリストに追加されます。")
        '
        'LBL_DEST
        '
        Me.LBL_DEST.AutoSize = True
        Me.LBL_DEST.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_DEST.ForeColor = System.Drawing.Color.Green
        Me.LBL_DEST.Location = New System.Drawing.Point(8, 60)
        Me.LBL_DEST.Name = "LBL_DEST"
        Me.LBL_DEST.Size = New System.Drawing.Size(98, 13)
        Me.LBL_DEST.TabIndex = 24
        Me.LBL_DEST.Text = "コピー先フォルダ"
        Me.LBL_DEST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LBL_DEST, "コピー先フォルダを指定します。ソリューションフォルダはその配下に作成されてコピーされます。")
        '
        'LBL_OMIT
        '
        Me.LBL_OMIT.AutoSize = True
        Me.LBL_OMIT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_OMIT.ForeColor = System.Drawing.Color.Green
        Me.LBL_OMIT.Location = New System.Drawing.Point(8, 85)
        Me.LBL_OMIT.Name = "LBL_OMIT"
        Me.LBL_OMIT.Size = New System.Drawing.Size(99, 52)
        Me.LBL_OMIT.TabIndex = 25
        Me.LBL_OMIT.Text = "コピーを除外する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "サブフォルダ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※指定は任意" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(複数指定可)"
        Me.LBL_OMIT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.LBL_OMIT, "コピー元フォルダの配下でコピー不要なフォルダがあればを指定します。")
        '
        'frmVBCopySourceFiles1
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.BTN_CANCEL
        Me.ClientSize = New System.Drawing.Size(665, 494)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.BTN_CANCEL)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVBCopySourceFiles1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VB.NETソースファイル退避 (世代ごとのバックアップ等に利用可)"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.CCN_DGV_PATHNAME, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GRB_ARCHIVE.ResumeLayout(False)
        Me.GRB_ARCHIVE.PerformLayout()
        Me.GRB_OPTION.ResumeLayout(False)
        Me.GRB_OPTION.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents LBL_SOURCE As System.Windows.Forms.Label
    Friend WithEvents BTN_CANCEL As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents STS_STATUS As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CBO_SYSTEM_TITLE As System.Windows.Forms.ComboBox
    Friend WithEvents GRB_ARCHIVE As VBCopySourceFiles1.ColoredGroupBox1
    Friend WithEvents OPT_NON As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LHA As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_ZIP As System.Windows.Forms.RadioButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MNU_NEW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_DELETE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_CLEAR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCN_TXT_PATHNAME1 As VBCopySourceFiles1.TXT_PATHNAME
    Friend WithEvents CCN_TXT_PATHNAME2 As VBCopySourceFiles1.TXT_PATHNAME
    Friend WithEvents CCN_DGV_PATHNAME As VBCopySourceFiles1.DGV_PATHNAME
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTN_PATHNAME3 As System.Windows.Forms.Button
    Friend WithEvents BTN_PATHNAME2 As System.Windows.Forms.Button
    Friend WithEvents BTN_PATHNAME1 As System.Windows.Forms.Button
    Friend WithEvents MNU_GUIDE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CHK_EDIT_DATE As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_NEED_DLL As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CHK_PASSWORD As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_PW_NO_MASK As System.Windows.Forms.CheckBox
    Friend WithEvents TXT_PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents LBL_ZIPNAME As System.Windows.Forms.Label
    Friend WithEvents TXT_ZIPNAME As System.Windows.Forms.TextBox
    Friend WithEvents LBL_OPTION As System.Windows.Forms.Label
    Friend WithEvents GRB_OPTION As VBCopySourceFiles1.ColoredGroupBox1
    Friend WithEvents CHK_PermitCopyObj As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_PermitCopyBin As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_ZIPNAME2 As System.Windows.Forms.Label
    Friend WithEvents LBL_OMIT As System.Windows.Forms.Label
    Friend WithEvents LBL_DEST As System.Windows.Forms.Label
    Friend WithEvents LBL_SYSTEM As System.Windows.Forms.Label

End Class
