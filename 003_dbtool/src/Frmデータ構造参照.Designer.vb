<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmデータ構造参照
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmデータ構造参照))
        Me.prgtitle_pan = New System.Windows.Forms.Panel()
        Me.btn_manual = New System.Windows.Forms.Button()
        Me.prgtitle_lab = New System.Windows.Forms.Label()
        Me.main_tab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.mainback_Pan = New System.Windows.Forms.Panel()
        Me.DBbox = New System.Windows.Forms.ComboBox()
        Me.connectstring_lab = New System.Windows.Forms.Label()
        Me.password_lab = New System.Windows.Forms.Label()
        Me.userID_lab = New System.Windows.Forms.Label()
        Me.database_name_lab = New System.Windows.Forms.Label()
        Me.server_name_lab = New System.Windows.Forms.Label()
        Me.DBsource_lab = New System.Windows.Forms.Label()
        Me.odbc_driver_lab = New System.Windows.Forms.Label()
        Me.database_lab = New System.Windows.Forms.Label()
        Me.chb_edit = New System.Windows.Forms.CheckBox()
        Me.connectstr = New System.Windows.Forms.TextBox()
        Me.btn_connect = New System.Windows.Forms.Button()
        Me.btn_clear = New System.Windows.Forms.Button()
        Me.password = New System.Windows.Forms.TextBox()
        Me.userID = New System.Windows.Forms.TextBox()
        Me.database_name = New System.Windows.Forms.TextBox()
        Me.server_name = New System.Windows.Forms.TextBox()
        Me.DBsource = New System.Windows.Forms.TextBox()
        Me.odbc_driver = New System.Windows.Forms.TextBox()
        Me.database_sub_lab = New System.Windows.Forms.Label()
        Me.database = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btn_テーブル削除 = New System.Windows.Forms.Button()
        Me.btn_NULL項目初期化 = New System.Windows.Forms.Button()
        Me.btn_データ削除 = New System.Windows.Forms.Button()
        Me.btn_選択クリア = New System.Windows.Forms.Button()
        Me.table_list = New System.Windows.Forms.ListView()
        Me.T_NO = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_CAT = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_CHEM = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_NAME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_TYPE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.T_REMARKS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.T_Counts = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.index_list = New System.Windows.Forms.ListView()
        Me.I_NO = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.I_ONE_UNIQIUE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.I_INDEX_NAME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.I_INDEX_TYPE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.I_ORDINAL_POSITION = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.I_COLUMN_NAME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.I_ASC_OR_DEC = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.column_list = New System.Windows.Forms.ListView()
        Me.C_NO = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_COLUMN_NAME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_DATA_TYPE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_TYPE_NAME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_COLUMN_SIZE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_BUFFER_LENGTH = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_DECIMAL_DEGITS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_NUM_PREC_RADIX = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_FRAMWORK_TYPE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_NULLABLE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_REMARKS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_COLUMN_DEF = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_SQL_DATA_TYPE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_ORDINAL_POSITION = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C_IS_NULLABLE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btn_structurecopy = New System.Windows.Forms.Button()
        Me.structure_str = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.btn_sqlcreatecopy = New System.Windows.Forms.Button()
        Me.SQLCREATE = New System.Windows.Forms.TextBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.btn_sqlinsertcopy = New System.Windows.Forms.Button()
        Me.SQLINSERT = New System.Windows.Forms.TextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.btn_sqlupdatecopy = New System.Windows.Forms.Button()
        Me.SQLUPDATE = New System.Windows.Forms.TextBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.btn_sqlselectcopy = New System.Windows.Forms.Button()
        Me.SQLSELECT = New System.Windows.Forms.TextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.SQLWHERE_lab = New System.Windows.Forms.Label()
        Me.FilePath = New System.Windows.Forms.TextBox()
        Me.btn_CSV入力 = New System.Windows.Forms.Button()
        Me.btn_CSV出力 = New System.Windows.Forms.Button()
        Me.btn_削除 = New System.Windows.Forms.Button()
        Me.btn_検索 = New System.Windows.Forms.Button()
        Me.SQLWHERE = New System.Windows.Forms.TextBox()
        Me.rbtn_selectall = New System.Windows.Forms.RadioButton()
        Me.rbtn_top100 = New System.Windows.Forms.RadioButton()
        Me.data_list = New System.Windows.Forms.ListView()
        Me.message_pan = New System.Windows.Forms.Panel()
        Me.mainmsg_lab = New System.Windows.Forms.Label()
        Me.btn_終了 = New System.Windows.Forms.Button()
        Me.prgtitle_pan.SuspendLayout()
        Me.main_tab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.mainback_Pan.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.message_pan.SuspendLayout()
        Me.SuspendLayout()
        '
        'prgtitle_pan
        '
        Me.prgtitle_pan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.prgtitle_pan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.prgtitle_pan.Controls.Add(Me.btn_manual)
        Me.prgtitle_pan.Controls.Add(Me.prgtitle_lab)
        Me.prgtitle_pan.Dock = System.Windows.Forms.DockStyle.Top
        Me.prgtitle_pan.Location = New System.Drawing.Point(0, 0)
        Me.prgtitle_pan.Name = "prgtitle_pan"
        Me.prgtitle_pan.Size = New System.Drawing.Size(957, 30)
        Me.prgtitle_pan.TabIndex = 0
        '
        'btn_manual
        '
        Me.btn_manual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_manual.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_manual.Location = New System.Drawing.Point(893, 4)
        Me.btn_manual.Name = "btn_manual"
        Me.btn_manual.Size = New System.Drawing.Size(54, 20)
        Me.btn_manual.TabIndex = 2
        Me.btn_manual.Text = "manual"
        Me.btn_manual.UseVisualStyleBackColor = False
        '
        'prgtitle_lab
        '
        Me.prgtitle_lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgtitle_lab.BackColor = System.Drawing.Color.Transparent
        Me.prgtitle_lab.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.prgtitle_lab.ForeColor = System.Drawing.Color.White
        Me.prgtitle_lab.Location = New System.Drawing.Point(-1, 4)
        Me.prgtitle_lab.Name = "prgtitle_lab"
        Me.prgtitle_lab.Size = New System.Drawing.Size(953, 20)
        Me.prgtitle_lab.TabIndex = 1
        Me.prgtitle_lab.Text = "データ構造参照 for Visual Basic"
        Me.prgtitle_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'main_tab
        '
        Me.main_tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.main_tab.Controls.Add(Me.TabPage1)
        Me.main_tab.Controls.Add(Me.TabPage2)
        Me.main_tab.Controls.Add(Me.TabPage3)
        Me.main_tab.Controls.Add(Me.TabPage4)
        Me.main_tab.Controls.Add(Me.TabPage5)
        Me.main_tab.Controls.Add(Me.TabPage6)
        Me.main_tab.Controls.Add(Me.TabPage7)
        Me.main_tab.Controls.Add(Me.TabPage8)
        Me.main_tab.Controls.Add(Me.TabPage9)
        Me.main_tab.Controls.Add(Me.TabPage10)
        Me.main_tab.ItemSize = New System.Drawing.Size(92, 21)
        Me.main_tab.Location = New System.Drawing.Point(8, 36)
        Me.main_tab.Name = "main_tab"
        Me.main_tab.Padding = New System.Drawing.Point(2, 3)
        Me.main_tab.SelectedIndex = 0
        Me.main_tab.Size = New System.Drawing.Size(940, 554)
        Me.main_tab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.main_tab.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.mainback_Pan)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(932, 525)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DataBase"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'mainback_Pan
        '
        Me.mainback_Pan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainback_Pan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mainback_Pan.Controls.Add(Me.DBbox)
        Me.mainback_Pan.Controls.Add(Me.connectstring_lab)
        Me.mainback_Pan.Controls.Add(Me.password_lab)
        Me.mainback_Pan.Controls.Add(Me.userID_lab)
        Me.mainback_Pan.Controls.Add(Me.database_name_lab)
        Me.mainback_Pan.Controls.Add(Me.server_name_lab)
        Me.mainback_Pan.Controls.Add(Me.DBsource_lab)
        Me.mainback_Pan.Controls.Add(Me.odbc_driver_lab)
        Me.mainback_Pan.Controls.Add(Me.database_lab)
        Me.mainback_Pan.Controls.Add(Me.chb_edit)
        Me.mainback_Pan.Controls.Add(Me.connectstr)
        Me.mainback_Pan.Controls.Add(Me.btn_connect)
        Me.mainback_Pan.Controls.Add(Me.btn_clear)
        Me.mainback_Pan.Controls.Add(Me.password)
        Me.mainback_Pan.Controls.Add(Me.userID)
        Me.mainback_Pan.Controls.Add(Me.database_name)
        Me.mainback_Pan.Controls.Add(Me.server_name)
        Me.mainback_Pan.Controls.Add(Me.DBsource)
        Me.mainback_Pan.Controls.Add(Me.odbc_driver)
        Me.mainback_Pan.Controls.Add(Me.database_sub_lab)
        Me.mainback_Pan.Controls.Add(Me.database)
        Me.mainback_Pan.Location = New System.Drawing.Point(2, 5)
        Me.mainback_Pan.Name = "mainback_Pan"
        Me.mainback_Pan.Size = New System.Drawing.Size(926, 516)
        Me.mainback_Pan.TabIndex = 0
        '
        'DBbox
        '
        Me.DBbox.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DBbox.FormattingEnabled = True
        Me.DBbox.Location = New System.Drawing.Point(163, 11)
        Me.DBbox.Name = "DBbox"
        Me.DBbox.Size = New System.Drawing.Size(110, 23)
        Me.DBbox.TabIndex = 1
        Me.DBbox.TabStop = False
        '
        'connectstring_lab
        '
        Me.connectstring_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.connectstring_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.connectstring_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connectstring_lab.Location = New System.Drawing.Point(9, 271)
        Me.connectstring_lab.Name = "connectstring_lab"
        Me.connectstring_lab.Size = New System.Drawing.Size(122, 22)
        Me.connectstring_lab.TabIndex = 28
        Me.connectstring_lab.Text = "接続文字列"
        Me.connectstring_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'password_lab
        '
        Me.password_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.password_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.password_lab.Location = New System.Drawing.Point(9, 209)
        Me.password_lab.Name = "password_lab"
        Me.password_lab.Size = New System.Drawing.Size(122, 22)
        Me.password_lab.TabIndex = 27
        Me.password_lab.Text = "パスワード"
        Me.password_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'userID_lab
        '
        Me.userID_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.userID_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.userID_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.userID_lab.Location = New System.Drawing.Point(9, 175)
        Me.userID_lab.Name = "userID_lab"
        Me.userID_lab.Size = New System.Drawing.Size(122, 22)
        Me.userID_lab.TabIndex = 26
        Me.userID_lab.Text = "ユーザID"
        Me.userID_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'database_name_lab
        '
        Me.database_name_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.database_name_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_name_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.database_name_lab.Location = New System.Drawing.Point(9, 142)
        Me.database_name_lab.Name = "database_name_lab"
        Me.database_name_lab.Size = New System.Drawing.Size(122, 22)
        Me.database_name_lab.TabIndex = 25
        Me.database_name_lab.Text = "データベース名"
        Me.database_name_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'server_name_lab
        '
        Me.server_name_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.server_name_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.server_name_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.server_name_lab.Location = New System.Drawing.Point(9, 109)
        Me.server_name_lab.Name = "server_name_lab"
        Me.server_name_lab.Size = New System.Drawing.Size(122, 22)
        Me.server_name_lab.TabIndex = 24
        Me.server_name_lab.Text = "サーバー名"
        Me.server_name_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DBsource_lab
        '
        Me.DBsource_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DBsource_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DBsource_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DBsource_lab.Location = New System.Drawing.Point(9, 76)
        Me.DBsource_lab.Name = "DBsource_lab"
        Me.DBsource_lab.Size = New System.Drawing.Size(122, 22)
        Me.DBsource_lab.TabIndex = 23
        Me.DBsource_lab.Text = "データソース"
        Me.DBsource_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'odbc_driver_lab
        '
        Me.odbc_driver_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.odbc_driver_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.odbc_driver_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.odbc_driver_lab.Location = New System.Drawing.Point(9, 43)
        Me.odbc_driver_lab.Name = "odbc_driver_lab"
        Me.odbc_driver_lab.Size = New System.Drawing.Size(122, 22)
        Me.odbc_driver_lab.TabIndex = 22
        Me.odbc_driver_lab.Text = "ODBC ドライバー名"
        Me.odbc_driver_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'database_lab
        '
        Me.database_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.database_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.database_lab.Location = New System.Drawing.Point(9, 11)
        Me.database_lab.Name = "database_lab"
        Me.database_lab.Size = New System.Drawing.Size(122, 22)
        Me.database_lab.TabIndex = 21
        Me.database_lab.Text = "使用Database"
        Me.database_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chb_edit
        '
        Me.chb_edit.AutoSize = True
        Me.chb_edit.Location = New System.Drawing.Point(79, 301)
        Me.chb_edit.Name = "chb_edit"
        Me.chb_edit.Size = New System.Drawing.Size(48, 16)
        Me.chb_edit.TabIndex = 8
        Me.chb_edit.TabStop = False
        Me.chb_edit.Text = "編集"
        Me.chb_edit.UseVisualStyleBackColor = True
        '
        'connectstr
        '
        Me.connectstr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.connectstr.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connectstr.Location = New System.Drawing.Point(136, 271)
        Me.connectstr.Multiline = True
        Me.connectstr.Name = "connectstr"
        Me.connectstr.Size = New System.Drawing.Size(565, 153)
        Me.connectstr.TabIndex = 9
        '
        'btn_connect
        '
        Me.btn_connect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_connect.Location = New System.Drawing.Point(646, 430)
        Me.btn_connect.Name = "btn_connect"
        Me.btn_connect.Size = New System.Drawing.Size(55, 24)
        Me.btn_connect.TabIndex = 10
        Me.btn_connect.Text = "接続"
        Me.btn_connect.UseVisualStyleBackColor = False
        '
        'btn_clear
        '
        Me.btn_clear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_clear.Location = New System.Drawing.Point(646, 16)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(55, 24)
        Me.btn_clear.TabIndex = 11
        Me.btn_clear.Text = "クリア"
        Me.btn_clear.UseVisualStyleBackColor = False
        '
        'password
        '
        Me.password.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.password.Location = New System.Drawing.Point(136, 209)
        Me.password.Name = "password"
        Me.password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password.Size = New System.Drawing.Size(565, 22)
        Me.password.TabIndex = 7
        '
        'userID
        '
        Me.userID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.userID.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.userID.Location = New System.Drawing.Point(136, 175)
        Me.userID.Name = "userID"
        Me.userID.Size = New System.Drawing.Size(565, 22)
        Me.userID.TabIndex = 6
        '
        'database_name
        '
        Me.database_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_name.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.database_name.Location = New System.Drawing.Point(136, 142)
        Me.database_name.Name = "database_name"
        Me.database_name.Size = New System.Drawing.Size(565, 22)
        Me.database_name.TabIndex = 5
        '
        'server_name
        '
        Me.server_name.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.server_name.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.server_name.Location = New System.Drawing.Point(136, 109)
        Me.server_name.Name = "server_name"
        Me.server_name.Size = New System.Drawing.Size(565, 22)
        Me.server_name.TabIndex = 4
        '
        'DBsource
        '
        Me.DBsource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DBsource.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DBsource.Location = New System.Drawing.Point(136, 76)
        Me.DBsource.Name = "DBsource"
        Me.DBsource.Size = New System.Drawing.Size(565, 22)
        Me.DBsource.TabIndex = 3
        '
        'odbc_driver
        '
        Me.odbc_driver.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.odbc_driver.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.odbc_driver.Location = New System.Drawing.Point(136, 43)
        Me.odbc_driver.Name = "odbc_driver"
        Me.odbc_driver.Size = New System.Drawing.Size(565, 22)
        Me.odbc_driver.TabIndex = 2
        '
        'database_sub_lab
        '
        Me.database_sub_lab.AutoSize = True
        Me.database_sub_lab.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.database_sub_lab.Location = New System.Drawing.Point(279, 16)
        Me.database_sub_lab.Name = "database_sub_lab"
        Me.database_sub_lab.Size = New System.Drawing.Size(174, 15)
        Me.database_sub_lab.TabIndex = 2
        Me.database_sub_lab.Text = "A=Access, S=SQL-Server"
        '
        'database
        '
        Me.database.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.database.Location = New System.Drawing.Point(136, 11)
        Me.database.Name = "database"
        Me.database.Size = New System.Drawing.Size(21, 22)
        Me.database.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btn_テーブル削除)
        Me.TabPage2.Controls.Add(Me.btn_NULL項目初期化)
        Me.TabPage2.Controls.Add(Me.btn_データ削除)
        Me.TabPage2.Controls.Add(Me.btn_選択クリア)
        Me.TabPage2.Controls.Add(Me.table_list)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(932, 525)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tables"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btn_テーブル削除
        '
        Me.btn_テーブル削除.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_テーブル削除.Location = New System.Drawing.Point(288, 495)
        Me.btn_テーブル削除.Name = "btn_テーブル削除"
        Me.btn_テーブル削除.Size = New System.Drawing.Size(81, 24)
        Me.btn_テーブル削除.TabIndex = 14
        Me.btn_テーブル削除.Text = "テーブル削除"
        Me.btn_テーブル削除.UseVisualStyleBackColor = False
        '
        'btn_NULL項目初期化
        '
        Me.btn_NULL項目初期化.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_NULL項目初期化.Location = New System.Drawing.Point(176, 495)
        Me.btn_NULL項目初期化.Name = "btn_NULL項目初期化"
        Me.btn_NULL項目初期化.Size = New System.Drawing.Size(105, 24)
        Me.btn_NULL項目初期化.TabIndex = 13
        Me.btn_NULL項目初期化.Text = "NULL項目初期化"
        Me.btn_NULL項目初期化.UseVisualStyleBackColor = False
        '
        'btn_データ削除
        '
        Me.btn_データ削除.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_データ削除.Location = New System.Drawing.Point(99, 495)
        Me.btn_データ削除.Name = "btn_データ削除"
        Me.btn_データ削除.Size = New System.Drawing.Size(71, 24)
        Me.btn_データ削除.TabIndex = 12
        Me.btn_データ削除.Text = "データ削除"
        Me.btn_データ削除.UseVisualStyleBackColor = False
        '
        'btn_選択クリア
        '
        Me.btn_選択クリア.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_選択クリア.Location = New System.Drawing.Point(6, 495)
        Me.btn_選択クリア.Name = "btn_選択クリア"
        Me.btn_選択クリア.Size = New System.Drawing.Size(71, 24)
        Me.btn_選択クリア.TabIndex = 11
        Me.btn_選択クリア.Text = "選択クリア"
        Me.btn_選択クリア.UseVisualStyleBackColor = False
        '
        'table_list
        '
        Me.table_list.AllowColumnReorder = True
        Me.table_list.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.table_list.CheckBoxes = True
        Me.table_list.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.T_NO, Me.T_TABLE_CAT, Me.T_TABLE_CHEM, Me.T_TABLE_NAME, Me.T_TABLE_TYPE, Me.T_REMARKS, Me.T_Counts})
        Me.table_list.FullRowSelect = True
        Me.table_list.GridLines = True
        Me.table_list.HideSelection = False
        Me.table_list.Location = New System.Drawing.Point(6, 6)
        Me.table_list.MultiSelect = False
        Me.table_list.Name = "table_list"
        Me.table_list.Size = New System.Drawing.Size(920, 487)
        Me.table_list.TabIndex = 0
        Me.table_list.UseCompatibleStateImageBehavior = False
        Me.table_list.View = System.Windows.Forms.View.Details
        '
        'T_NO
        '
        Me.T_NO.Text = "No."
        Me.T_NO.Width = 65
        '
        'T_TABLE_CAT
        '
        Me.T_TABLE_CAT.Text = "TABLE_CAT"
        Me.T_TABLE_CAT.Width = 160
        '
        'T_TABLE_CHEM
        '
        Me.T_TABLE_CHEM.Text = "TABLE_CHEM"
        Me.T_TABLE_CHEM.Width = 100
        '
        'T_TABLE_NAME
        '
        Me.T_TABLE_NAME.Text = "TABLE_NAME"
        Me.T_TABLE_NAME.Width = 240
        '
        'T_TABLE_TYPE
        '
        Me.T_TABLE_TYPE.Text = "TABLE_TYPE"
        Me.T_TABLE_TYPE.Width = 80
        '
        'T_REMARKS
        '
        Me.T_REMARKS.Text = "REMARKS"
        Me.T_REMARKS.Width = 170
        '
        'T_Counts
        '
        Me.T_Counts.Text = "Counts"
        Me.T_Counts.Width = 80
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.index_list)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(932, 525)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Indexs"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'index_list
        '
        Me.index_list.AllowColumnReorder = True
        Me.index_list.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.index_list.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.I_NO, Me.I_ONE_UNIQIUE, Me.I_INDEX_NAME, Me.I_INDEX_TYPE, Me.I_ORDINAL_POSITION, Me.I_COLUMN_NAME, Me.I_ASC_OR_DEC})
        Me.index_list.FullRowSelect = True
        Me.index_list.GridLines = True
        Me.index_list.HideSelection = False
        Me.index_list.Location = New System.Drawing.Point(6, 5)
        Me.index_list.MultiSelect = False
        Me.index_list.Name = "index_list"
        Me.index_list.Size = New System.Drawing.Size(920, 514)
        Me.index_list.TabIndex = 1
        Me.index_list.UseCompatibleStateImageBehavior = False
        Me.index_list.View = System.Windows.Forms.View.Details
        '
        'I_NO
        '
        Me.I_NO.Text = "No."
        Me.I_NO.Width = 40
        '
        'I_ONE_UNIQIUE
        '
        Me.I_ONE_UNIQIUE.Text = "ONE_UNIQIUE"
        Me.I_ONE_UNIQIUE.Width = 100
        '
        'I_INDEX_NAME
        '
        Me.I_INDEX_NAME.Text = "INDEX_NAME"
        Me.I_INDEX_NAME.Width = 180
        '
        'I_INDEX_TYPE
        '
        Me.I_INDEX_TYPE.Text = "INDEX_TYPE"
        Me.I_INDEX_TYPE.Width = 80
        '
        'I_ORDINAL_POSITION
        '
        Me.I_ORDINAL_POSITION.Text = "ORDINAL_POSITION"
        Me.I_ORDINAL_POSITION.Width = 140
        '
        'I_COLUMN_NAME
        '
        Me.I_COLUMN_NAME.Text = "COLUMN_NAME"
        Me.I_COLUMN_NAME.Width = 240
        '
        'I_ASC_OR_DEC
        '
        Me.I_ASC_OR_DEC.Text = "ASC_OR_DEC"
        Me.I_ASC_OR_DEC.Width = 120
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.column_list)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(932, 525)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Colums"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'column_list
        '
        Me.column_list.AllowColumnReorder = True
        Me.column_list.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.column_list.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.C_NO, Me.C_COLUMN_NAME, Me.C_DATA_TYPE, Me.C_TYPE_NAME, Me.C_COLUMN_SIZE, Me.C_BUFFER_LENGTH, Me.C_DECIMAL_DEGITS, Me.C_NUM_PREC_RADIX, Me.C_FRAMWORK_TYPE, Me.C_NULLABLE, Me.C_REMARKS, Me.C_COLUMN_DEF, Me.C_SQL_DATA_TYPE, Me.C_ORDINAL_POSITION, Me.C_IS_NULLABLE})
        Me.column_list.FullRowSelect = True
        Me.column_list.GridLines = True
        Me.column_list.HideSelection = False
        Me.column_list.Location = New System.Drawing.Point(6, 5)
        Me.column_list.MultiSelect = False
        Me.column_list.Name = "column_list"
        Me.column_list.Size = New System.Drawing.Size(920, 514)
        Me.column_list.TabIndex = 1
        Me.column_list.UseCompatibleStateImageBehavior = False
        Me.column_list.View = System.Windows.Forms.View.Details
        '
        'C_NO
        '
        Me.C_NO.Text = "No."
        Me.C_NO.Width = 40
        '
        'C_COLUMN_NAME
        '
        Me.C_COLUMN_NAME.Text = "COLUMN_NAME"
        Me.C_COLUMN_NAME.Width = 180
        '
        'C_DATA_TYPE
        '
        Me.C_DATA_TYPE.Text = "TYPE"
        Me.C_DATA_TYPE.Width = 40
        '
        'C_TYPE_NAME
        '
        Me.C_TYPE_NAME.Text = "TYPE_NAME"
        Me.C_TYPE_NAME.Width = 100
        '
        'C_COLUMN_SIZE
        '
        Me.C_COLUMN_SIZE.Text = "SIZE"
        Me.C_COLUMN_SIZE.Width = 40
        '
        'C_BUFFER_LENGTH
        '
        Me.C_BUFFER_LENGTH.Text = "Buffer_length"
        Me.C_BUFFER_LENGTH.Width = 40
        '
        'C_DECIMAL_DEGITS
        '
        Me.C_DECIMAL_DEGITS.Text = "DECIMAL_DEGITS"
        Me.C_DECIMAL_DEGITS.Width = 40
        '
        'C_NUM_PREC_RADIX
        '
        Me.C_NUM_PREC_RADIX.Text = "NUM_PREC_RADIX"
        Me.C_NUM_PREC_RADIX.Width = 40
        '
        'C_FRAMWORK_TYPE
        '
        Me.C_FRAMWORK_TYPE.Text = ".NET Data Type"
        Me.C_FRAMWORK_TYPE.Width = 120
        '
        'C_NULLABLE
        '
        Me.C_NULLABLE.Text = "NULLABLE"
        Me.C_NULLABLE.Width = 40
        '
        'C_REMARKS
        '
        Me.C_REMARKS.Text = "REMARKS"
        '
        'C_COLUMN_DEF
        '
        Me.C_COLUMN_DEF.Text = "COLUMN_DEF"
        Me.C_COLUMN_DEF.Width = 40
        '
        'C_SQL_DATA_TYPE
        '
        Me.C_SQL_DATA_TYPE.Text = "SQL_DATA_TYPE"
        Me.C_SQL_DATA_TYPE.Width = 40
        '
        'C_ORDINAL_POSITION
        '
        Me.C_ORDINAL_POSITION.Text = "ORDINAL_POSITION"
        Me.C_ORDINAL_POSITION.Width = 40
        '
        'C_IS_NULLABLE
        '
        Me.C_IS_NULLABLE.Text = "IS_NULLABLE"
        Me.C_IS_NULLABLE.Width = 40
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btn_structurecopy)
        Me.TabPage5.Controls.Add(Me.structure_str)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(932, 525)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Structure"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btn_structurecopy
        '
        Me.btn_structurecopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_structurecopy.Location = New System.Drawing.Point(5, 500)
        Me.btn_structurecopy.Name = "btn_structurecopy"
        Me.btn_structurecopy.Size = New System.Drawing.Size(115, 22)
        Me.btn_structurecopy.TabIndex = 1
        Me.btn_structurecopy.Text = "copy to Clipbord"
        Me.btn_structurecopy.UseVisualStyleBackColor = True
        '
        'structure_str
        '
        Me.structure_str.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.structure_str.Location = New System.Drawing.Point(5, 6)
        Me.structure_str.Multiline = True
        Me.structure_str.Name = "structure_str"
        Me.structure_str.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.structure_str.Size = New System.Drawing.Size(922, 488)
        Me.structure_str.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.btn_sqlcreatecopy)
        Me.TabPage6.Controls.Add(Me.SQLCREATE)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(932, 525)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "SQL-CREATE"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'btn_sqlcreatecopy
        '
        Me.btn_sqlcreatecopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_sqlcreatecopy.Location = New System.Drawing.Point(5, 500)
        Me.btn_sqlcreatecopy.Name = "btn_sqlcreatecopy"
        Me.btn_sqlcreatecopy.Size = New System.Drawing.Size(115, 22)
        Me.btn_sqlcreatecopy.TabIndex = 2
        Me.btn_sqlcreatecopy.Text = "copy to Clipbord"
        Me.btn_sqlcreatecopy.UseVisualStyleBackColor = True
        '
        'SQLCREATE
        '
        Me.SQLCREATE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SQLCREATE.Location = New System.Drawing.Point(5, 6)
        Me.SQLCREATE.Multiline = True
        Me.SQLCREATE.Name = "SQLCREATE"
        Me.SQLCREATE.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLCREATE.Size = New System.Drawing.Size(922, 488)
        Me.SQLCREATE.TabIndex = 1
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.btn_sqlinsertcopy)
        Me.TabPage7.Controls.Add(Me.SQLINSERT)
        Me.TabPage7.Location = New System.Drawing.Point(4, 25)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(932, 525)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "SQL-INSERT"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'btn_sqlinsertcopy
        '
        Me.btn_sqlinsertcopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_sqlinsertcopy.Location = New System.Drawing.Point(5, 500)
        Me.btn_sqlinsertcopy.Name = "btn_sqlinsertcopy"
        Me.btn_sqlinsertcopy.Size = New System.Drawing.Size(115, 22)
        Me.btn_sqlinsertcopy.TabIndex = 3
        Me.btn_sqlinsertcopy.Text = "copy to Clipbord"
        Me.btn_sqlinsertcopy.UseVisualStyleBackColor = True
        '
        'SQLINSERT
        '
        Me.SQLINSERT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SQLINSERT.Location = New System.Drawing.Point(5, 6)
        Me.SQLINSERT.Multiline = True
        Me.SQLINSERT.Name = "SQLINSERT"
        Me.SQLINSERT.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLINSERT.Size = New System.Drawing.Size(922, 488)
        Me.SQLINSERT.TabIndex = 1
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.btn_sqlupdatecopy)
        Me.TabPage8.Controls.Add(Me.SQLUPDATE)
        Me.TabPage8.Location = New System.Drawing.Point(4, 25)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(932, 525)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "SQL_UPDATE"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'btn_sqlupdatecopy
        '
        Me.btn_sqlupdatecopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_sqlupdatecopy.Location = New System.Drawing.Point(5, 500)
        Me.btn_sqlupdatecopy.Name = "btn_sqlupdatecopy"
        Me.btn_sqlupdatecopy.Size = New System.Drawing.Size(115, 22)
        Me.btn_sqlupdatecopy.TabIndex = 2
        Me.btn_sqlupdatecopy.Text = "copy to Clipbord"
        Me.btn_sqlupdatecopy.UseVisualStyleBackColor = True
        '
        'SQLUPDATE
        '
        Me.SQLUPDATE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SQLUPDATE.Location = New System.Drawing.Point(5, 6)
        Me.SQLUPDATE.Multiline = True
        Me.SQLUPDATE.Name = "SQLUPDATE"
        Me.SQLUPDATE.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLUPDATE.Size = New System.Drawing.Size(922, 488)
        Me.SQLUPDATE.TabIndex = 1
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.btn_sqlselectcopy)
        Me.TabPage9.Controls.Add(Me.SQLSELECT)
        Me.TabPage9.Location = New System.Drawing.Point(4, 25)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(932, 525)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "SQL-SELECT"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'btn_sqlselectcopy
        '
        Me.btn_sqlselectcopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_sqlselectcopy.Location = New System.Drawing.Point(4, 500)
        Me.btn_sqlselectcopy.Name = "btn_sqlselectcopy"
        Me.btn_sqlselectcopy.Size = New System.Drawing.Size(115, 22)
        Me.btn_sqlselectcopy.TabIndex = 2
        Me.btn_sqlselectcopy.Text = "copy to Clipbord"
        Me.btn_sqlselectcopy.UseVisualStyleBackColor = True
        '
        'SQLSELECT
        '
        Me.SQLSELECT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SQLSELECT.Location = New System.Drawing.Point(4, 6)
        Me.SQLSELECT.Multiline = True
        Me.SQLSELECT.Name = "SQLSELECT"
        Me.SQLSELECT.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLSELECT.Size = New System.Drawing.Size(922, 488)
        Me.SQLSELECT.TabIndex = 1
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.SQLWHERE_lab)
        Me.TabPage10.Controls.Add(Me.FilePath)
        Me.TabPage10.Controls.Add(Me.btn_CSV入力)
        Me.TabPage10.Controls.Add(Me.btn_CSV出力)
        Me.TabPage10.Controls.Add(Me.btn_削除)
        Me.TabPage10.Controls.Add(Me.btn_検索)
        Me.TabPage10.Controls.Add(Me.SQLWHERE)
        Me.TabPage10.Controls.Add(Me.rbtn_selectall)
        Me.TabPage10.Controls.Add(Me.rbtn_top100)
        Me.TabPage10.Controls.Add(Me.data_list)
        Me.TabPage10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage10.Location = New System.Drawing.Point(4, 25)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage10.Size = New System.Drawing.Size(932, 525)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "*****Data*****"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'SQLWHERE_lab
        '
        Me.SQLWHERE_lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SQLWHERE_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SQLWHERE_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SQLWHERE_lab.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SQLWHERE_lab.Location = New System.Drawing.Point(167, 471)
        Me.SQLWHERE_lab.Name = "SQLWHERE_lab"
        Me.SQLWHERE_lab.Size = New System.Drawing.Size(68, 22)
        Me.SQLWHERE_lab.TabIndex = 17
        Me.SQLWHERE_lab.Text = "WHERE句"
        Me.SQLWHERE_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilePath
        '
        Me.FilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilePath.AllowDrop = True
        Me.FilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilePath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FilePath.Location = New System.Drawing.Point(238, 498)
        Me.FilePath.Name = "FilePath"
        Me.FilePath.Size = New System.Drawing.Size(578, 22)
        Me.FilePath.TabIndex = 7
        '
        'btn_CSV入力
        '
        Me.btn_CSV入力.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_CSV入力.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_CSV入力.ForeColor = System.Drawing.Color.Green
        Me.btn_CSV入力.Location = New System.Drawing.Point(822, 498)
        Me.btn_CSV入力.Name = "btn_CSV入力"
        Me.btn_CSV入力.Size = New System.Drawing.Size(95, 24)
        Me.btn_CSV入力.TabIndex = 8
        Me.btn_CSV入力.Text = "CSVファイル入力"
        Me.btn_CSV入力.UseVisualStyleBackColor = False
        '
        'btn_CSV出力
        '
        Me.btn_CSV出力.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_CSV出力.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_CSV出力.ForeColor = System.Drawing.Color.Green
        Me.btn_CSV出力.Location = New System.Drawing.Point(140, 498)
        Me.btn_CSV出力.Name = "btn_CSV出力"
        Me.btn_CSV出力.Size = New System.Drawing.Size(95, 24)
        Me.btn_CSV出力.TabIndex = 6
        Me.btn_CSV出力.Text = "CSVファイル出力"
        Me.btn_CSV出力.UseVisualStyleBackColor = False
        '
        'btn_削除
        '
        Me.btn_削除.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_削除.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_削除.ForeColor = System.Drawing.Color.Red
        Me.btn_削除.Location = New System.Drawing.Point(879, 469)
        Me.btn_削除.Name = "btn_削除"
        Me.btn_削除.Size = New System.Drawing.Size(45, 24)
        Me.btn_削除.TabIndex = 9
        Me.btn_削除.Text = "削除"
        Me.btn_削除.UseVisualStyleBackColor = False
        '
        'btn_検索
        '
        Me.btn_検索.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_検索.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_検索.ForeColor = System.Drawing.Color.Green
        Me.btn_検索.Location = New System.Drawing.Point(822, 469)
        Me.btn_検索.Name = "btn_検索"
        Me.btn_検索.Size = New System.Drawing.Size(45, 24)
        Me.btn_検索.TabIndex = 5
        Me.btn_検索.Text = "検索"
        Me.btn_検索.UseVisualStyleBackColor = False
        '
        'SQLWHERE
        '
        Me.SQLWHERE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SQLWHERE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SQLWHERE.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SQLWHERE.Location = New System.Drawing.Point(239, 471)
        Me.SQLWHERE.Name = "SQLWHERE"
        Me.SQLWHERE.Size = New System.Drawing.Size(578, 22)
        Me.SQLWHERE.TabIndex = 4
        '
        'rbtn_selectall
        '
        Me.rbtn_selectall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtn_selectall.AutoSize = True
        Me.rbtn_selectall.Location = New System.Drawing.Point(92, 474)
        Me.rbtn_selectall.Name = "rbtn_selectall"
        Me.rbtn_selectall.Size = New System.Drawing.Size(71, 16)
        Me.rbtn_selectall.TabIndex = 3
        Me.rbtn_selectall.TabStop = True
        Me.rbtn_selectall.Text = "全件表示"
        Me.rbtn_selectall.UseVisualStyleBackColor = True
        '
        'rbtn_top100
        '
        Me.rbtn_top100.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rbtn_top100.AutoSize = True
        Me.rbtn_top100.Location = New System.Drawing.Point(9, 474)
        Me.rbtn_top100.Name = "rbtn_top100"
        Me.rbtn_top100.Size = New System.Drawing.Size(77, 16)
        Me.rbtn_top100.TabIndex = 2
        Me.rbtn_top100.TabStop = True
        Me.rbtn_top100.Text = "100件表示"
        Me.rbtn_top100.UseVisualStyleBackColor = True
        '
        'data_list
        '
        Me.data_list.AllowColumnReorder = True
        Me.data_list.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.data_list.FullRowSelect = True
        Me.data_list.GridLines = True
        Me.data_list.HideSelection = False
        Me.data_list.Location = New System.Drawing.Point(6, 5)
        Me.data_list.Name = "data_list"
        Me.data_list.Size = New System.Drawing.Size(920, 460)
        Me.data_list.TabIndex = 1
        Me.data_list.UseCompatibleStateImageBehavior = False
        Me.data_list.View = System.Windows.Forms.View.Details
        '
        'message_pan
        '
        Me.message_pan.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.message_pan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.message_pan.Controls.Add(Me.mainmsg_lab)
        Me.message_pan.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.message_pan.Location = New System.Drawing.Point(0, 625)
        Me.message_pan.Name = "message_pan"
        Me.message_pan.Size = New System.Drawing.Size(957, 26)
        Me.message_pan.TabIndex = 2
        '
        'mainmsg_lab
        '
        Me.mainmsg_lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainmsg_lab.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mainmsg_lab.Location = New System.Drawing.Point(6, 4)
        Me.mainmsg_lab.Name = "mainmsg_lab"
        Me.mainmsg_lab.Size = New System.Drawing.Size(942, 15)
        Me.mainmsg_lab.TabIndex = 0
        Me.mainmsg_lab.Text = "お知らせ"
        '
        'btn_終了
        '
        Me.btn_終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_終了.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_終了.Location = New System.Drawing.Point(893, 596)
        Me.btn_終了.Name = "btn_終了"
        Me.btn_終了.Size = New System.Drawing.Size(55, 24)
        Me.btn_終了.TabIndex = 3
        Me.btn_終了.Text = "終了"
        Me.btn_終了.UseVisualStyleBackColor = False
        '
        'Frmデータ構造参照
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(957, 651)
        Me.Controls.Add(Me.btn_終了)
        Me.Controls.Add(Me.message_pan)
        Me.Controls.Add(Me.main_tab)
        Me.Controls.Add(Me.prgtitle_pan)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Frmデータ構造参照"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "データ構造参照"
        Me.prgtitle_pan.ResumeLayout(False)
        Me.main_tab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.mainback_Pan.ResumeLayout(False)
        Me.mainback_Pan.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.message_pan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents prgtitle_pan As Panel
    Friend WithEvents main_tab As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents message_pan As Panel
    Friend WithEvents btn_終了 As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents TabPage10 As TabPage
    Friend WithEvents mainback_Pan As Panel
    Friend WithEvents prgtitle_lab As Label
    Friend WithEvents database_sub_lab As Label
    Friend WithEvents database As TextBox
    Friend WithEvents mainmsg_lab As Label
    Friend WithEvents btn_manual As Button
    Friend WithEvents odbc_driver As TextBox
    Friend WithEvents btn_connect As Button
    Friend WithEvents btn_clear As Button
    Friend WithEvents password As TextBox
    Friend WithEvents userID As TextBox
    Friend WithEvents database_name As TextBox
    Friend WithEvents server_name As TextBox
    Friend WithEvents DBsource As TextBox
    Friend WithEvents table_list As ListView
    Friend WithEvents index_list As ListView
    Friend WithEvents column_list As ListView
    Friend WithEvents structure_str As TextBox
    Friend WithEvents data_list As ListView
    Friend WithEvents SQLCREATE As TextBox
    Friend WithEvents SQLINSERT As TextBox
    Friend WithEvents SQLUPDATE As TextBox
    Friend WithEvents SQLSELECT As TextBox
    Friend WithEvents connectstr As TextBox
    Friend WithEvents chb_edit As CheckBox
    Friend WithEvents btn_CSV入力 As Button
    Friend WithEvents btn_CSV出力 As Button
    Friend WithEvents btn_削除 As Button
    Friend WithEvents btn_検索 As Button
    Friend WithEvents SQLWHERE As TextBox
    Friend WithEvents rbtn_selectall As RadioButton
    Friend WithEvents rbtn_top100 As RadioButton
    Friend WithEvents T_NO As ColumnHeader
    Friend WithEvents T_TABLE_CAT As ColumnHeader
    Friend WithEvents T_TABLE_CHEM As ColumnHeader
    Friend WithEvents T_TABLE_NAME As ColumnHeader
    Friend WithEvents T_TABLE_TYPE As ColumnHeader
    Friend WithEvents T_REMARKS As ColumnHeader
    Friend WithEvents T_Counts As ColumnHeader
    Friend WithEvents I_NO As ColumnHeader
    Friend WithEvents I_ONE_UNIQIUE As ColumnHeader
    Friend WithEvents I_INDEX_NAME As ColumnHeader
    Friend WithEvents I_INDEX_TYPE As ColumnHeader
    Friend WithEvents I_ORDINAL_POSITION As ColumnHeader
    Friend WithEvents I_COLUMN_NAME As ColumnHeader
    Friend WithEvents I_ASC_OR_DEC As ColumnHeader
    Friend WithEvents C_NO As ColumnHeader
    Friend WithEvents C_COLUMN_NAME As ColumnHeader
    Friend WithEvents C_DATA_TYPE As ColumnHeader
    Friend WithEvents C_TYPE_NAME As ColumnHeader
    Friend WithEvents C_COLUMN_SIZE As ColumnHeader
    Friend WithEvents C_BUFFER_LENGTH As ColumnHeader
    Friend WithEvents FilePath As TextBox
    Friend WithEvents connectstring_lab As Label
    Friend WithEvents password_lab As Label
    Friend WithEvents userID_lab As Label
    Friend WithEvents database_name_lab As Label
    Friend WithEvents server_name_lab As Label
    Friend WithEvents DBsource_lab As Label
    Friend WithEvents odbc_driver_lab As Label
    Friend WithEvents database_lab As Label
    Friend WithEvents SQLWHERE_lab As Label
    Friend WithEvents btn_structurecopy As Button
    Friend WithEvents btn_sqlcreatecopy As Button
    Friend WithEvents btn_sqlinsertcopy As Button
    Friend WithEvents btn_sqlupdatecopy As Button
    Friend WithEvents btn_sqlselectcopy As Button
    Friend WithEvents C_DECIMAL_DEGITS As ColumnHeader
    Friend WithEvents C_NUM_PREC_RADIX As ColumnHeader
    Friend WithEvents C_FRAMWORK_TYPE As ColumnHeader
    Friend WithEvents C_NULLABLE As ColumnHeader
    Friend WithEvents C_REMARKS As ColumnHeader
    Friend WithEvents C_COLUMN_DEF As ColumnHeader
    Friend WithEvents C_SQL_DATA_TYPE As ColumnHeader
    Friend WithEvents C_ORDINAL_POSITION As ColumnHeader
    Friend WithEvents C_IS_NULLABLE As ColumnHeader
    Friend WithEvents DBbox As System.Windows.Forms.ComboBox
    Friend WithEvents btn_テーブル削除 As Button
    Friend WithEvents btn_NULL項目初期化 As Button
    Friend WithEvents btn_データ削除 As Button
    Friend WithEvents btn_選択クリア As Button
End Class
