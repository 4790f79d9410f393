Partial Class Frmデータ構造比較
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmデータ構造比較))
        Me.prgtitle_pan = New System.Windows.Forms.Panel()
        Me.btn_manual = New System.Windows.Forms.Button()
        Me.prgtitle_lab = New System.Windows.Forms.Label()
        Me.btn_終了 = New System.Windows.Forms.Button()
        Me.message_pan = New System.Windows.Forms.Panel()
        Me.mainmsg_lab = New System.Windows.Forms.Label()
        Me.main_tab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.mainback_Pan_A = New System.Windows.Forms.Panel()
        Me.DBbox_A = New System.Windows.Forms.ComboBox()
        Me.connectstring_lab_A = New System.Windows.Forms.Label()
        Me.password_lab_A = New System.Windows.Forms.Label()
        Me.userID_lab_A = New System.Windows.Forms.Label()
        Me.database_name_lab_A = New System.Windows.Forms.Label()
        Me.server_name_lab_A = New System.Windows.Forms.Label()
        Me.DBsource_lab_A = New System.Windows.Forms.Label()
        Me.odbc_driver_lab_A = New System.Windows.Forms.Label()
        Me.database_lab_A = New System.Windows.Forms.Label()
        Me.chb_edit_A = New System.Windows.Forms.CheckBox()
        Me.connectstr_A = New System.Windows.Forms.TextBox()
        Me.btn_connect_A = New System.Windows.Forms.Button()
        Me.btn_clear_A = New System.Windows.Forms.Button()
        Me.password_A = New System.Windows.Forms.TextBox()
        Me.userID_A = New System.Windows.Forms.TextBox()
        Me.database_name_A = New System.Windows.Forms.TextBox()
        Me.server_name_A = New System.Windows.Forms.TextBox()
        Me.DBsource_A = New System.Windows.Forms.TextBox()
        Me.odbc_driver_A = New System.Windows.Forms.TextBox()
        Me.database_sub_lab_A = New System.Windows.Forms.Label()
        Me.database_A = New System.Windows.Forms.TextBox()
        Me.mainback_Pan_B = New System.Windows.Forms.Panel()
        Me.DBbox_B = New System.Windows.Forms.ComboBox()
        Me.connectstring_lab_B = New System.Windows.Forms.Label()
        Me.password_lab_B = New System.Windows.Forms.Label()
        Me.userID_lab_B = New System.Windows.Forms.Label()
        Me.database_name_lab_B = New System.Windows.Forms.Label()
        Me.server_name_lab_B = New System.Windows.Forms.Label()
        Me.DBsource_lab_B = New System.Windows.Forms.Label()
        Me.odbc_driver_lab_B = New System.Windows.Forms.Label()
        Me.database_lab_B = New System.Windows.Forms.Label()
        Me.chb_edit_B = New System.Windows.Forms.CheckBox()
        Me.connectstr_B = New System.Windows.Forms.TextBox()
        Me.btn_connect_B = New System.Windows.Forms.Button()
        Me.btn_clear_B = New System.Windows.Forms.Button()
        Me.password_B = New System.Windows.Forms.TextBox()
        Me.userID_B = New System.Windows.Forms.TextBox()
        Me.database_name_B = New System.Windows.Forms.TextBox()
        Me.server_name_B = New System.Windows.Forms.TextBox()
        Me.DBsource_B = New System.Windows.Forms.TextBox()
        Me.odbc_driver_B = New System.Windows.Forms.TextBox()
        Me.database_sub_lab_B = New System.Windows.Forms.Label()
        Me.database_B = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.table_list_A = New System.Windows.Forms.ListView()
        Me.T_NO = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_CAT = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_CHEM = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_NAME = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.T_TABLE_TYPE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.T_REMARKS = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.T_Counts = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.table_list_B = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.index_list_A = New System.Windows.Forms.ListView()
        Me.I_NO = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.I_ONE_UNIQIUE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.I_INDEX_NAME = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.I_INDEX_TYPE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.I_ORDINAL_POITION = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.I_COLUMN_NAME = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.I_ASC_OR_DEC = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.index_list_B = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.column_list_A = New System.Windows.Forms.ListView()
        Me.C_NO = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_COLUMN_NAME = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_DATA_TYPE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_TYPE_NAME = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_COLUMN_SIZE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_BUFFER_LENGTH = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_DECIMAL_DEGITS = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_NUM_PREC_RADIX = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_FRAMWORK_TYPE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_NULLABLE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_REMARKS = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_COLUMN_DEF = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_SQL_DATA_TYPE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_ORDINAL_POSITION = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.C_IS_NULLABLE = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.column_list_B = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.btn_sqlcopy_A = New System.Windows.Forms.Button()
        Me.SQLALTER_A = New System.Windows.Forms.TextBox()
        Me.btn_sqlcopy_B = New System.Windows.Forms.Button()
        Me.SQLALTER_B = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.rbtn_selectall_A = New System.Windows.Forms.RadioButton()
        Me.rbtn_top100_A = New System.Windows.Forms.RadioButton()
        Me.data_list_A = New System.Windows.Forms.ListView()
        Me.rbtn_selectall_B = New System.Windows.Forms.RadioButton()
        Me.rbtn_top100_B = New System.Windows.Forms.RadioButton()
        Me.data_list_B = New System.Windows.Forms.ListView()
        Me.prgtitle_pan.SuspendLayout
        Me.message_pan.SuspendLayout
        Me.main_tab.SuspendLayout
        Me.TabPage1.SuspendLayout
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        Me.mainback_Pan_A.SuspendLayout
        Me.mainback_Pan_B.SuspendLayout
        Me.TabPage2.SuspendLayout
        CType(Me.SplitContainer2,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer2.Panel1.SuspendLayout
        Me.SplitContainer2.Panel2.SuspendLayout
        Me.SplitContainer2.SuspendLayout
        Me.TabPage3.SuspendLayout
        CType(Me.SplitContainer3,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer3.Panel1.SuspendLayout
        Me.SplitContainer3.Panel2.SuspendLayout
        Me.SplitContainer3.SuspendLayout
        Me.TabPage4.SuspendLayout
        CType(Me.SplitContainer4,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer4.Panel1.SuspendLayout
        Me.SplitContainer4.Panel2.SuspendLayout
        Me.SplitContainer4.SuspendLayout
        Me.TabPage5.SuspendLayout
        CType(Me.SplitContainer6,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer6.Panel1.SuspendLayout
        Me.SplitContainer6.Panel2.SuspendLayout
        Me.SplitContainer6.SuspendLayout
        Me.TabPage6.SuspendLayout
        CType(Me.SplitContainer5,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer5.Panel1.SuspendLayout
        Me.SplitContainer5.Panel2.SuspendLayout
        Me.SplitContainer5.SuspendLayout
        Me.SuspendLayout
        '
        'prgtitle_pan
        '
        Me.prgtitle_pan.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(100,Byte),Integer), CType(CType(100,Byte),Integer))
        Me.prgtitle_pan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.prgtitle_pan.Controls.Add(Me.btn_manual)
        Me.prgtitle_pan.Controls.Add(Me.prgtitle_lab)
        Me.prgtitle_pan.Dock = System.Windows.Forms.DockStyle.Top
        Me.prgtitle_pan.Location = New System.Drawing.Point(0, 0)
        Me.prgtitle_pan.Name = "prgtitle_pan"
        Me.prgtitle_pan.Size = New System.Drawing.Size(1139, 30)
        Me.prgtitle_pan.TabIndex = 1
        '
        'btn_manual
        '
        Me.btn_manual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_manual.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_manual.Location = New System.Drawing.Point(1075, 4)
        Me.btn_manual.Name = "btn_manual"
        Me.btn_manual.Size = New System.Drawing.Size(54, 20)
        Me.btn_manual.TabIndex = 2
        Me.btn_manual.Text = "manual"
        Me.btn_manual.UseVisualStyleBackColor = false
        '
        'prgtitle_lab
        '
        Me.prgtitle_lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.prgtitle_lab.BackColor = System.Drawing.Color.Transparent
        Me.prgtitle_lab.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.prgtitle_lab.ForeColor = System.Drawing.Color.White
        Me.prgtitle_lab.Location = New System.Drawing.Point(-1, 4)
        Me.prgtitle_lab.Name = "prgtitle_lab"
        Me.prgtitle_lab.Size = New System.Drawing.Size(1135, 20)
        Me.prgtitle_lab.TabIndex = 1
        Me.prgtitle_lab.Text = "データ構造比較 for Visual Basic"
        Me.prgtitle_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_終了
        '
        Me.btn_終了.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_終了.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_終了.Location = New System.Drawing.Point(1072, 600)
        Me.btn_終了.Name = "btn_終了"
        Me.btn_終了.Size = New System.Drawing.Size(55, 24)
        Me.btn_終了.TabIndex = 5
        Me.btn_終了.Text = "終了"
        Me.btn_終了.UseVisualStyleBackColor = false
        '
        'message_pan
        '
        Me.message_pan.BackColor = System.Drawing.Color.FromArgb(CType(CType(244,Byte),Integer), CType(CType(244,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.message_pan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.message_pan.Controls.Add(Me.mainmsg_lab)
        Me.message_pan.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.message_pan.Location = New System.Drawing.Point(0, 628)
        Me.message_pan.Name = "message_pan"
        Me.message_pan.Size = New System.Drawing.Size(1139, 26)
        Me.message_pan.TabIndex = 4
        '
        'mainmsg_lab
        '
        Me.mainmsg_lab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.mainmsg_lab.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.mainmsg_lab.Location = New System.Drawing.Point(6, 4)
        Me.mainmsg_lab.Name = "mainmsg_lab"
        Me.mainmsg_lab.Size = New System.Drawing.Size(1124, 15)
        Me.mainmsg_lab.TabIndex = 0
        Me.mainmsg_lab.Text = "お知らせ"
        '
        'main_tab
        '
        Me.main_tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.main_tab.Controls.Add(Me.TabPage1)
        Me.main_tab.Controls.Add(Me.TabPage2)
        Me.main_tab.Controls.Add(Me.TabPage3)
        Me.main_tab.Controls.Add(Me.TabPage4)
        Me.main_tab.Controls.Add(Me.TabPage5)
        Me.main_tab.Controls.Add(Me.TabPage6)
        Me.main_tab.ItemSize = New System.Drawing.Size(182, 21)
        Me.main_tab.Location = New System.Drawing.Point(12, 36)
        Me.main_tab.Name = "main_tab"
        Me.main_tab.Padding = New System.Drawing.Point(2, 3)
        Me.main_tab.SelectedIndex = 0
        Me.main_tab.Size = New System.Drawing.Size(1114, 561)
        Me.main_tab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.main_tab.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage1.Size = New System.Drawing.Size(1106, 532)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "DataBase"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.mainback_Pan_A)
        Me.SplitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.mainback_Pan_B)
        Me.SplitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Size = New System.Drawing.Size(1100, 526)
        Me.SplitContainer1.SplitterDistance = 548
        Me.SplitContainer1.TabIndex = 0
        '
        'mainback_Pan_A
        '
        Me.mainback_Pan_A.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.mainback_Pan_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.mainback_Pan_A.Controls.Add(Me.DBbox_A)
        Me.mainback_Pan_A.Controls.Add(Me.connectstring_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.password_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.userID_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.database_name_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.server_name_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.DBsource_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.odbc_driver_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.database_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.chb_edit_A)
        Me.mainback_Pan_A.Controls.Add(Me.connectstr_A)
        Me.mainback_Pan_A.Controls.Add(Me.btn_connect_A)
        Me.mainback_Pan_A.Controls.Add(Me.btn_clear_A)
        Me.mainback_Pan_A.Controls.Add(Me.password_A)
        Me.mainback_Pan_A.Controls.Add(Me.userID_A)
        Me.mainback_Pan_A.Controls.Add(Me.database_name_A)
        Me.mainback_Pan_A.Controls.Add(Me.server_name_A)
        Me.mainback_Pan_A.Controls.Add(Me.DBsource_A)
        Me.mainback_Pan_A.Controls.Add(Me.odbc_driver_A)
        Me.mainback_Pan_A.Controls.Add(Me.database_sub_lab_A)
        Me.mainback_Pan_A.Controls.Add(Me.database_A)
        Me.mainback_Pan_A.Location = New System.Drawing.Point(3, 6)
        Me.mainback_Pan_A.Name = "mainback_Pan_A"
        Me.mainback_Pan_A.Size = New System.Drawing.Size(541, 520)
        Me.mainback_Pan_A.TabIndex = 2
        '
        'DBbox_A
        '
        Me.DBbox_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.DBbox_A.FormattingEnabled = true
        Me.DBbox_A.Location = New System.Drawing.Point(162, 41)
        Me.DBbox_A.Name = "DBbox_A"
        Me.DBbox_A.Size = New System.Drawing.Size(110, 23)
        Me.DBbox_A.TabIndex = 1
        Me.DBbox_A.TabStop = false
        '
        'connectstring_lab_A
        '
        Me.connectstring_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.connectstring_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.connectstring_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.connectstring_lab_A.Location = New System.Drawing.Point(9, 271)
        Me.connectstring_lab_A.Name = "connectstring_lab_A"
        Me.connectstring_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.connectstring_lab_A.TabIndex = 28
        Me.connectstring_lab_A.Text = "接続文字列"
        Me.connectstring_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'password_lab_A
        '
        Me.password_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.password_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.password_lab_A.Location = New System.Drawing.Point(9, 239)
        Me.password_lab_A.Name = "password_lab_A"
        Me.password_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.password_lab_A.TabIndex = 27
        Me.password_lab_A.Text = "パスワード"
        Me.password_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'userID_lab_A
        '
        Me.userID_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.userID_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.userID_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.userID_lab_A.Location = New System.Drawing.Point(9, 205)
        Me.userID_lab_A.Name = "userID_lab_A"
        Me.userID_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.userID_lab_A.TabIndex = 26
        Me.userID_lab_A.Text = "ユーザID"
        Me.userID_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'database_name_lab_A
        '
        Me.database_name_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.database_name_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_name_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_name_lab_A.Location = New System.Drawing.Point(9, 172)
        Me.database_name_lab_A.Name = "database_name_lab_A"
        Me.database_name_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.database_name_lab_A.TabIndex = 25
        Me.database_name_lab_A.Text = "データベース名"
        Me.database_name_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'server_name_lab_A
        '
        Me.server_name_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.server_name_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.server_name_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.server_name_lab_A.Location = New System.Drawing.Point(9, 139)
        Me.server_name_lab_A.Name = "server_name_lab_A"
        Me.server_name_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.server_name_lab_A.TabIndex = 24
        Me.server_name_lab_A.Text = "サーバー名"
        Me.server_name_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DBsource_lab_A
        '
        Me.DBsource_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.DBsource_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DBsource_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.DBsource_lab_A.Location = New System.Drawing.Point(9, 106)
        Me.DBsource_lab_A.Name = "DBsource_lab_A"
        Me.DBsource_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.DBsource_lab_A.TabIndex = 23
        Me.DBsource_lab_A.Text = "データソース"
        Me.DBsource_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'odbc_driver_lab_A
        '
        Me.odbc_driver_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.odbc_driver_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.odbc_driver_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.odbc_driver_lab_A.Location = New System.Drawing.Point(9, 73)
        Me.odbc_driver_lab_A.Name = "odbc_driver_lab_A"
        Me.odbc_driver_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.odbc_driver_lab_A.TabIndex = 22
        Me.odbc_driver_lab_A.Text = "ODBC ドライバー名"
        Me.odbc_driver_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'database_lab_A
        '
        Me.database_lab_A.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.database_lab_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_lab_A.Location = New System.Drawing.Point(9, 41)
        Me.database_lab_A.Name = "database_lab_A"
        Me.database_lab_A.Size = New System.Drawing.Size(122, 22)
        Me.database_lab_A.TabIndex = 21
        Me.database_lab_A.Text = "使用Database"
        Me.database_lab_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chb_edit_A
        '
        Me.chb_edit_A.AutoSize = true
        Me.chb_edit_A.Location = New System.Drawing.Point(79, 301)
        Me.chb_edit_A.Name = "chb_edit_A"
        Me.chb_edit_A.Size = New System.Drawing.Size(48, 16)
        Me.chb_edit_A.TabIndex = 8
        Me.chb_edit_A.TabStop = false
        Me.chb_edit_A.Text = "編集"
        Me.chb_edit_A.UseVisualStyleBackColor = true
        '
        'connectstr_A
        '
        Me.connectstr_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.connectstr_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.connectstr_A.Location = New System.Drawing.Point(136, 271)
        Me.connectstr_A.Multiline = true
        Me.connectstr_A.Name = "connectstr_A"
        Me.connectstr_A.Size = New System.Drawing.Size(386, 153)
        Me.connectstr_A.TabIndex = 9
        '
        'btn_connect_A
        '
        Me.btn_connect_A.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_connect_A.Location = New System.Drawing.Point(467, 430)
        Me.btn_connect_A.Name = "btn_connect_A"
        Me.btn_connect_A.Size = New System.Drawing.Size(55, 24)
        Me.btn_connect_A.TabIndex = 10
        Me.btn_connect_A.Text = "接続"
        Me.btn_connect_A.UseVisualStyleBackColor = false
        '
        'btn_clear_A
        '
        Me.btn_clear_A.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_clear_A.Location = New System.Drawing.Point(467, 41)
        Me.btn_clear_A.Name = "btn_clear_A"
        Me.btn_clear_A.Size = New System.Drawing.Size(55, 24)
        Me.btn_clear_A.TabIndex = 11
        Me.btn_clear_A.Text = "クリア"
        Me.btn_clear_A.UseVisualStyleBackColor = false
        '
        'password_A
        '
        Me.password_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.password_A.Location = New System.Drawing.Point(136, 239)
        Me.password_A.Name = "password_A"
        Me.password_A.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password_A.Size = New System.Drawing.Size(386, 22)
        Me.password_A.TabIndex = 7
        '
        'userID_A
        '
        Me.userID_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.userID_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.userID_A.Location = New System.Drawing.Point(136, 205)
        Me.userID_A.Name = "userID_A"
        Me.userID_A.Size = New System.Drawing.Size(386, 22)
        Me.userID_A.TabIndex = 6
        '
        'database_name_A
        '
        Me.database_name_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_name_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_name_A.Location = New System.Drawing.Point(136, 172)
        Me.database_name_A.Name = "database_name_A"
        Me.database_name_A.Size = New System.Drawing.Size(386, 22)
        Me.database_name_A.TabIndex = 5
        '
        'server_name_A
        '
        Me.server_name_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.server_name_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.server_name_A.Location = New System.Drawing.Point(136, 139)
        Me.server_name_A.Name = "server_name_A"
        Me.server_name_A.Size = New System.Drawing.Size(386, 22)
        Me.server_name_A.TabIndex = 4
        '
        'DBsource_A
        '
        Me.DBsource_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DBsource_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.DBsource_A.Location = New System.Drawing.Point(136, 106)
        Me.DBsource_A.Name = "DBsource_A"
        Me.DBsource_A.Size = New System.Drawing.Size(386, 22)
        Me.DBsource_A.TabIndex = 3
        '
        'odbc_driver_A
        '
        Me.odbc_driver_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.odbc_driver_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.odbc_driver_A.Location = New System.Drawing.Point(136, 73)
        Me.odbc_driver_A.Name = "odbc_driver_A"
        Me.odbc_driver_A.Size = New System.Drawing.Size(386, 22)
        Me.odbc_driver_A.TabIndex = 2
        '
        'database_sub_lab_A
        '
        Me.database_sub_lab_A.AutoSize = true
        Me.database_sub_lab_A.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_sub_lab_A.Location = New System.Drawing.Point(280, 48)
        Me.database_sub_lab_A.Name = "database_sub_lab_A"
        Me.database_sub_lab_A.Size = New System.Drawing.Size(136, 12)
        Me.database_sub_lab_A.TabIndex = 2
        Me.database_sub_lab_A.Text = "A=Access, S=SQL-Server"
        '
        'database_A
        '
        Me.database_A.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_A.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_A.Location = New System.Drawing.Point(136, 41)
        Me.database_A.Name = "database_A"
        Me.database_A.Size = New System.Drawing.Size(22, 22)
        Me.database_A.TabIndex = 0
        '
        'mainback_Pan_B
        '
        Me.mainback_Pan_B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.mainback_Pan_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.mainback_Pan_B.Controls.Add(Me.DBbox_B)
        Me.mainback_Pan_B.Controls.Add(Me.connectstring_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.password_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.userID_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.database_name_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.server_name_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.DBsource_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.odbc_driver_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.database_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.chb_edit_B)
        Me.mainback_Pan_B.Controls.Add(Me.connectstr_B)
        Me.mainback_Pan_B.Controls.Add(Me.btn_connect_B)
        Me.mainback_Pan_B.Controls.Add(Me.btn_clear_B)
        Me.mainback_Pan_B.Controls.Add(Me.password_B)
        Me.mainback_Pan_B.Controls.Add(Me.userID_B)
        Me.mainback_Pan_B.Controls.Add(Me.database_name_B)
        Me.mainback_Pan_B.Controls.Add(Me.server_name_B)
        Me.mainback_Pan_B.Controls.Add(Me.DBsource_B)
        Me.mainback_Pan_B.Controls.Add(Me.odbc_driver_B)
        Me.mainback_Pan_B.Controls.Add(Me.database_sub_lab_B)
        Me.mainback_Pan_B.Controls.Add(Me.database_B)
        Me.mainback_Pan_B.Location = New System.Drawing.Point(3, 6)
        Me.mainback_Pan_B.Name = "mainback_Pan_B"
        Me.mainback_Pan_B.Size = New System.Drawing.Size(540, 518)
        Me.mainback_Pan_B.TabIndex = 3
        '
        'DBbox_B
        '
        Me.DBbox_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.DBbox_B.FormattingEnabled = true
        Me.DBbox_B.Location = New System.Drawing.Point(162, 40)
        Me.DBbox_B.Name = "DBbox_B"
        Me.DBbox_B.Size = New System.Drawing.Size(110, 23)
        Me.DBbox_B.TabIndex = 1
        Me.DBbox_B.TabStop = false
        '
        'connectstring_lab_B
        '
        Me.connectstring_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.connectstring_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.connectstring_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.connectstring_lab_B.Location = New System.Drawing.Point(9, 271)
        Me.connectstring_lab_B.Name = "connectstring_lab_B"
        Me.connectstring_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.connectstring_lab_B.TabIndex = 28
        Me.connectstring_lab_B.Text = "接続文字列"
        Me.connectstring_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'password_lab_B
        '
        Me.password_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.password_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.password_lab_B.Location = New System.Drawing.Point(9, 238)
        Me.password_lab_B.Name = "password_lab_B"
        Me.password_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.password_lab_B.TabIndex = 27
        Me.password_lab_B.Text = "パスワード"
        Me.password_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'userID_lab_B
        '
        Me.userID_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.userID_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.userID_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.userID_lab_B.Location = New System.Drawing.Point(9, 204)
        Me.userID_lab_B.Name = "userID_lab_B"
        Me.userID_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.userID_lab_B.TabIndex = 26
        Me.userID_lab_B.Text = "ユーザID"
        Me.userID_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'database_name_lab_B
        '
        Me.database_name_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.database_name_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_name_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_name_lab_B.Location = New System.Drawing.Point(9, 171)
        Me.database_name_lab_B.Name = "database_name_lab_B"
        Me.database_name_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.database_name_lab_B.TabIndex = 25
        Me.database_name_lab_B.Text = "データベース名"
        Me.database_name_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'server_name_lab_B
        '
        Me.server_name_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.server_name_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.server_name_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.server_name_lab_B.Location = New System.Drawing.Point(9, 138)
        Me.server_name_lab_B.Name = "server_name_lab_B"
        Me.server_name_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.server_name_lab_B.TabIndex = 24
        Me.server_name_lab_B.Text = "サーバー名"
        Me.server_name_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DBsource_lab_B
        '
        Me.DBsource_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.DBsource_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DBsource_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.DBsource_lab_B.Location = New System.Drawing.Point(9, 105)
        Me.DBsource_lab_B.Name = "DBsource_lab_B"
        Me.DBsource_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.DBsource_lab_B.TabIndex = 23
        Me.DBsource_lab_B.Text = "データソース"
        Me.DBsource_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'odbc_driver_lab_B
        '
        Me.odbc_driver_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.odbc_driver_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.odbc_driver_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.odbc_driver_lab_B.Location = New System.Drawing.Point(9, 72)
        Me.odbc_driver_lab_B.Name = "odbc_driver_lab_B"
        Me.odbc_driver_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.odbc_driver_lab_B.TabIndex = 22
        Me.odbc_driver_lab_B.Text = "ODBC ドライバー名"
        Me.odbc_driver_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'database_lab_B
        '
        Me.database_lab_B.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
        Me.database_lab_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_lab_B.Location = New System.Drawing.Point(9, 40)
        Me.database_lab_B.Name = "database_lab_B"
        Me.database_lab_B.Size = New System.Drawing.Size(122, 22)
        Me.database_lab_B.TabIndex = 21
        Me.database_lab_B.Text = "使用Database"
        Me.database_lab_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chb_edit_B
        '
        Me.chb_edit_B.AutoSize = true
        Me.chb_edit_B.Location = New System.Drawing.Point(79, 301)
        Me.chb_edit_B.Name = "chb_edit_B"
        Me.chb_edit_B.Size = New System.Drawing.Size(48, 16)
        Me.chb_edit_B.TabIndex = 8
        Me.chb_edit_B.TabStop = false
        Me.chb_edit_B.Text = "編集"
        Me.chb_edit_B.UseVisualStyleBackColor = true
        '
        'connectstr_B
        '
        Me.connectstr_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.connectstr_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.connectstr_B.Location = New System.Drawing.Point(136, 271)
        Me.connectstr_B.Multiline = true
        Me.connectstr_B.Name = "connectstr_B"
        Me.connectstr_B.Size = New System.Drawing.Size(384, 153)
        Me.connectstr_B.TabIndex = 9
        '
        'btn_connect_B
        '
        Me.btn_connect_B.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_connect_B.Location = New System.Drawing.Point(465, 430)
        Me.btn_connect_B.Name = "btn_connect_B"
        Me.btn_connect_B.Size = New System.Drawing.Size(55, 24)
        Me.btn_connect_B.TabIndex = 10
        Me.btn_connect_B.Text = "接続"
        Me.btn_connect_B.UseVisualStyleBackColor = false
        '
        'btn_clear_B
        '
        Me.btn_clear_B.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_clear_B.Location = New System.Drawing.Point(465, 41)
        Me.btn_clear_B.Name = "btn_clear_B"
        Me.btn_clear_B.Size = New System.Drawing.Size(55, 24)
        Me.btn_clear_B.TabIndex = 11
        Me.btn_clear_B.Text = "クリア"
        Me.btn_clear_B.UseVisualStyleBackColor = false
        '
        'password_B
        '
        Me.password_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.password_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.password_B.Location = New System.Drawing.Point(136, 238)
        Me.password_B.Name = "password_B"
        Me.password_B.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password_B.Size = New System.Drawing.Size(384, 22)
        Me.password_B.TabIndex = 7
        '
        'userID_B
        '
        Me.userID_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.userID_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.userID_B.Location = New System.Drawing.Point(136, 204)
        Me.userID_B.Name = "userID_B"
        Me.userID_B.Size = New System.Drawing.Size(384, 22)
        Me.userID_B.TabIndex = 6
        '
        'database_name_B
        '
        Me.database_name_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_name_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_name_B.Location = New System.Drawing.Point(136, 171)
        Me.database_name_B.Name = "database_name_B"
        Me.database_name_B.Size = New System.Drawing.Size(384, 22)
        Me.database_name_B.TabIndex = 5
        '
        'server_name_B
        '
        Me.server_name_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.server_name_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.server_name_B.Location = New System.Drawing.Point(136, 138)
        Me.server_name_B.Name = "server_name_B"
        Me.server_name_B.Size = New System.Drawing.Size(384, 22)
        Me.server_name_B.TabIndex = 4
        '
        'DBsource_B
        '
        Me.DBsource_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DBsource_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.DBsource_B.Location = New System.Drawing.Point(136, 105)
        Me.DBsource_B.Name = "DBsource_B"
        Me.DBsource_B.Size = New System.Drawing.Size(384, 22)
        Me.DBsource_B.TabIndex = 3
        '
        'odbc_driver_B
        '
        Me.odbc_driver_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.odbc_driver_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.odbc_driver_B.Location = New System.Drawing.Point(136, 72)
        Me.odbc_driver_B.Name = "odbc_driver_B"
        Me.odbc_driver_B.Size = New System.Drawing.Size(384, 22)
        Me.odbc_driver_B.TabIndex = 2
        '
        'database_sub_lab_B
        '
        Me.database_sub_lab_B.AutoSize = true
        Me.database_sub_lab_B.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_sub_lab_B.Location = New System.Drawing.Point(280, 48)
        Me.database_sub_lab_B.Name = "database_sub_lab_B"
        Me.database_sub_lab_B.Size = New System.Drawing.Size(136, 12)
        Me.database_sub_lab_B.TabIndex = 2
        Me.database_sub_lab_B.Text = "A=Access, S=SQL-Server"
        '
        'database_B
        '
        Me.database_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.database_B.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.database_B.Location = New System.Drawing.Point(136, 40)
        Me.database_B.Name = "database_B"
        Me.database_B.Size = New System.Drawing.Size(22, 22)
        Me.database_B.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1106, 532)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tables"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.table_list_A)
        Me.SplitContainer2.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.table_list_B)
        Me.SplitContainer2.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer2.Size = New System.Drawing.Size(1100, 526)
        Me.SplitContainer2.SplitterDistance = 548
        Me.SplitContainer2.TabIndex = 1
        '
        'table_list_A
        '
        Me.table_list_A.AllowColumnReorder = true
        Me.table_list_A.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.table_list_A.CheckBoxes = true
        Me.table_list_A.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.T_NO, Me.T_TABLE_CAT, Me.T_TABLE_CHEM, Me.T_TABLE_NAME, Me.T_TABLE_TYPE, Me.T_REMARKS, Me.T_Counts})
        Me.table_list_A.FullRowSelect = true
        Me.table_list_A.GridLines = true
        Me.table_list_A.HideSelection = false
        Me.table_list_A.Location = New System.Drawing.Point(0, 1)
        Me.table_list_A.MultiSelect = false
        Me.table_list_A.Name = "table_list_A"
        Me.table_list_A.Size = New System.Drawing.Size(545, 525)
        Me.table_list_A.TabIndex = 1
        Me.table_list_A.UseCompatibleStateImageBehavior = false
        Me.table_list_A.View = System.Windows.Forms.View.Details
        '
        'T_NO
        '
        Me.T_NO.Text = "No."
        Me.T_NO.Width = 50
        '
        'T_TABLE_CAT
        '
        Me.T_TABLE_CAT.Text = "CAT"
        Me.T_TABLE_CAT.Width = 110
        '
        'T_TABLE_CHEM
        '
        Me.T_TABLE_CHEM.Text = "CHEM"
        Me.T_TABLE_CHEM.Width = 40
        '
        'T_TABLE_NAME
        '
        Me.T_TABLE_NAME.Text = "Table Name"
        Me.T_TABLE_NAME.Width = 160
        '
        'T_TABLE_TYPE
        '
        Me.T_TABLE_TYPE.Text = "Type"
        Me.T_TABLE_TYPE.Width = 50
        '
        'T_REMARKS
        '
        Me.T_REMARKS.Text = "Remarks"
        Me.T_REMARKS.Width = 30
        '
        'T_Counts
        '
        Me.T_Counts.Text = "Counts"
        Me.T_Counts.Width = 80
        '
        'table_list_B
        '
        Me.table_list_B.AllowColumnReorder = true
        Me.table_list_B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.table_list_B.CheckBoxes = true
        Me.table_list_B.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.table_list_B.FullRowSelect = true
        Me.table_list_B.GridLines = true
        Me.table_list_B.HideSelection = false
        Me.table_list_B.Location = New System.Drawing.Point(3, 0)
        Me.table_list_B.MultiSelect = false
        Me.table_list_B.Name = "table_list_B"
        Me.table_list_B.Size = New System.Drawing.Size(543, 525)
        Me.table_list_B.TabIndex = 1
        Me.table_list_B.UseCompatibleStateImageBehavior = false
        Me.table_list_B.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "No."
        Me.ColumnHeader1.Width = 50
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "CAT"
        Me.ColumnHeader2.Width = 110
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "CHEM"
        Me.ColumnHeader3.Width = 40
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Table Name"
        Me.ColumnHeader4.Width = 160
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Type"
        Me.ColumnHeader5.Width = 50
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Remarks"
        Me.ColumnHeader6.Width = 30
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Counts"
        Me.ColumnHeader7.Width = 80
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SplitContainer3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage3.Size = New System.Drawing.Size(1106, 532)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Indexs"
        Me.TabPage3.UseVisualStyleBackColor = true
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.index_list_A)
        Me.SplitContainer3.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.index_list_B)
        Me.SplitContainer3.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer3.Size = New System.Drawing.Size(1106, 532)
        Me.SplitContainer3.SplitterDistance = 550
        Me.SplitContainer3.TabIndex = 1
        '
        'index_list_A
        '
        Me.index_list_A.AllowColumnReorder = true
        Me.index_list_A.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.index_list_A.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.I_NO, Me.I_ONE_UNIQIUE, Me.I_INDEX_NAME, Me.I_INDEX_TYPE, Me.I_ORDINAL_POITION, Me.I_COLUMN_NAME, Me.I_ASC_OR_DEC})
        Me.index_list_A.FullRowSelect = true
        Me.index_list_A.GridLines = true
        Me.index_list_A.HideSelection = false
        Me.index_list_A.Location = New System.Drawing.Point(3, 0)
        Me.index_list_A.MultiSelect = false
        Me.index_list_A.Name = "index_list_A"
        Me.index_list_A.Size = New System.Drawing.Size(545, 528)
        Me.index_list_A.TabIndex = 2
        Me.index_list_A.UseCompatibleStateImageBehavior = false
        Me.index_list_A.View = System.Windows.Forms.View.Details
        '
        'I_NO
        '
        Me.I_NO.Text = "No."
        Me.I_NO.Width = 40
        '
        'I_ONE_UNIQIUE
        '
        Me.I_ONE_UNIQIUE.Text = "Uniqiue"
        '
        'I_INDEX_NAME
        '
        Me.I_INDEX_NAME.Text = "Name"
        Me.I_INDEX_NAME.Width = 80
        '
        'I_INDEX_TYPE
        '
        Me.I_INDEX_TYPE.Text = "Type"
        Me.I_INDEX_TYPE.Width = 40
        '
        'I_ORDINAL_POITION
        '
        Me.I_ORDINAL_POITION.Text = "Position"
        '
        'I_COLUMN_NAME
        '
        Me.I_COLUMN_NAME.Text = "Colum Name"
        Me.I_COLUMN_NAME.Width = 180
        '
        'I_ASC_OR_DEC
        '
        Me.I_ASC_OR_DEC.Text = "ASC/DEC"
        '
        'index_list_B
        '
        Me.index_list_B.AllowColumnReorder = true
        Me.index_list_B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.index_list_B.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.index_list_B.FullRowSelect = true
        Me.index_list_B.GridLines = true
        Me.index_list_B.HideSelection = false
        Me.index_list_B.Location = New System.Drawing.Point(0, 2)
        Me.index_list_B.MultiSelect = false
        Me.index_list_B.Name = "index_list_B"
        Me.index_list_B.Size = New System.Drawing.Size(548, 525)
        Me.index_list_B.TabIndex = 2
        Me.index_list_B.UseCompatibleStateImageBehavior = false
        Me.index_list_B.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "No."
        Me.ColumnHeader8.Width = 40
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Uniqiue"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Type"
        Me.ColumnHeader11.Width = 40
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Position"
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Column Name"
        Me.ColumnHeader13.Width = 180
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "ASC/DEC"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.SplitContainer4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage4.Size = New System.Drawing.Size(1106, 532)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Columns"
        Me.TabPage4.UseVisualStyleBackColor = true
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.column_list_A)
        Me.SplitContainer4.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.column_list_B)
        Me.SplitContainer4.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer4.Size = New System.Drawing.Size(1106, 532)
        Me.SplitContainer4.SplitterDistance = 550
        Me.SplitContainer4.TabIndex = 1
        '
        'column_list_A
        '
        Me.column_list_A.AllowColumnReorder = true
        Me.column_list_A.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.column_list_A.CheckBoxes = true
        Me.column_list_A.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.C_NO, Me.C_COLUMN_NAME, Me.C_DATA_TYPE, Me.C_TYPE_NAME, Me.C_COLUMN_SIZE, Me.C_BUFFER_LENGTH, Me.C_DECIMAL_DEGITS, Me.C_NUM_PREC_RADIX, Me.C_FRAMWORK_TYPE, Me.C_NULLABLE, Me.C_REMARKS, Me.C_COLUMN_DEF, Me.C_SQL_DATA_TYPE, Me.C_ORDINAL_POSITION, Me.C_IS_NULLABLE})
        Me.column_list_A.FullRowSelect = true
        Me.column_list_A.GridLines = true
        Me.column_list_A.HideSelection = false
        Me.column_list_A.Location = New System.Drawing.Point(3, 0)
        Me.column_list_A.MultiSelect = false
        Me.column_list_A.Name = "column_list_A"
        Me.column_list_A.Size = New System.Drawing.Size(545, 527)
        Me.column_list_A.TabIndex = 2
        Me.column_list_A.UseCompatibleStateImageBehavior = false
        Me.column_list_A.View = System.Windows.Forms.View.Details
        '
        'C_NO
        '
        Me.C_NO.Text = "No."
        '
        'C_COLUMN_NAME
        '
        Me.C_COLUMN_NAME.Text = "Column Nmae"
        Me.C_COLUMN_NAME.Width = 160
        '
        'C_DATA_TYPE
        '
        Me.C_DATA_TYPE.Text = "Type"
        Me.C_DATA_TYPE.Width = 40
        '
        'C_TYPE_NAME
        '
        Me.C_TYPE_NAME.Text = "Type Nmae"
        Me.C_TYPE_NAME.Width = 80
        '
        'C_COLUMN_SIZE
        '
        Me.C_COLUMN_SIZE.Text = "Size"
        Me.C_COLUMN_SIZE.Width = 40
        '
        'C_BUFFER_LENGTH
        '
        Me.C_BUFFER_LENGTH.Text = "Buffer length"
        Me.C_BUFFER_LENGTH.Width = 40
        '
        'C_DECIMAL_DEGITS
        '
        Me.C_DECIMAL_DEGITS.Text = "Decimal Degits"
        Me.C_DECIMAL_DEGITS.Width = 40
        '
        'C_NUM_PREC_RADIX
        '
        Me.C_NUM_PREC_RADIX.Text = "Num prec radix"
        Me.C_NUM_PREC_RADIX.Width = 40
        '
        'C_FRAMWORK_TYPE
        '
        Me.C_FRAMWORK_TYPE.Text = ".NET Type"
        Me.C_FRAMWORK_TYPE.Width = 120
        '
        'C_NULLABLE
        '
        Me.C_NULLABLE.Text = "NullAble"
        Me.C_NULLABLE.Width = 40
        '
        'C_REMARKS
        '
        Me.C_REMARKS.Text = "remarks"
        Me.C_REMARKS.Width = 40
        '
        'C_COLUMN_DEF
        '
        Me.C_COLUMN_DEF.Text = "Column Def"
        Me.C_COLUMN_DEF.Width = 40
        '
        'C_SQL_DATA_TYPE
        '
        Me.C_SQL_DATA_TYPE.Text = "SQL data type"
        Me.C_SQL_DATA_TYPE.Width = 40
        '
        'C_ORDINAL_POSITION
        '
        Me.C_ORDINAL_POSITION.Text = "Position"
        Me.C_ORDINAL_POSITION.Width = 40
        '
        'C_IS_NULLABLE
        '
        Me.C_IS_NULLABLE.Text = "is nullable"
        Me.C_IS_NULLABLE.Width = 40
        '
        'column_list_B
        '
        Me.column_list_B.AllowColumnReorder = true
        Me.column_list_B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.column_list_B.CheckBoxes = true
        Me.column_list_B.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader29})
        Me.column_list_B.FullRowSelect = true
        Me.column_list_B.GridLines = true
        Me.column_list_B.HideSelection = false
        Me.column_list_B.Location = New System.Drawing.Point(3, 0)
        Me.column_list_B.MultiSelect = false
        Me.column_list_B.Name = "column_list_B"
        Me.column_list_B.Size = New System.Drawing.Size(546, 528)
        Me.column_list_B.TabIndex = 2
        Me.column_list_B.UseCompatibleStateImageBehavior = false
        Me.column_list_B.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "No."
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Column Name"
        Me.ColumnHeader16.Width = 160
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Type"
        Me.ColumnHeader17.Width = 40
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Type name"
        Me.ColumnHeader18.Width = 80
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Size"
        Me.ColumnHeader19.Width = 40
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Buffer length"
        Me.ColumnHeader20.Width = 40
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Decimal Degits"
        Me.ColumnHeader21.Width = 40
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "num prec radix"
        Me.ColumnHeader22.Width = 40
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = ".NET Type"
        Me.ColumnHeader23.Width = 120
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Nullable"
        Me.ColumnHeader24.Width = 40
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Remarks"
        Me.ColumnHeader25.Width = 40
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Column DEF"
        Me.ColumnHeader26.Width = 40
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "SQL Data Type"
        Me.ColumnHeader27.Width = 40
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Posistion"
        Me.ColumnHeader28.Width = 40
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "is Nullable"
        Me.ColumnHeader29.Width = 40
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.SplitContainer6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1106, 532)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "SQL-ALTER"
        Me.TabPage5.UseVisualStyleBackColor = true
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 4)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.btn_sqlcopy_A)
        Me.SplitContainer6.Panel1.Controls.Add(Me.SQLALTER_A)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.btn_sqlcopy_B)
        Me.SplitContainer6.Panel2.Controls.Add(Me.SQLALTER_B)
        Me.SplitContainer6.Size = New System.Drawing.Size(1106, 530)
        Me.SplitContainer6.SplitterDistance = 552
        Me.SplitContainer6.TabIndex = 0
        '
        'btn_sqlcopy_A
        '
        Me.btn_sqlcopy_A.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btn_sqlcopy_A.Location = New System.Drawing.Point(3, 503)
        Me.btn_sqlcopy_A.Name = "btn_sqlcopy_A"
        Me.btn_sqlcopy_A.Size = New System.Drawing.Size(115, 22)
        Me.btn_sqlcopy_A.TabIndex = 3
        Me.btn_sqlcopy_A.Text = "copy to Clipbord"
        Me.btn_sqlcopy_A.UseVisualStyleBackColor = true
        '
        'SQLALTER_A
        '
        Me.SQLALTER_A.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SQLALTER_A.Location = New System.Drawing.Point(3, 3)
        Me.SQLALTER_A.Multiline = true
        Me.SQLALTER_A.Name = "SQLALTER_A"
        Me.SQLALTER_A.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLALTER_A.Size = New System.Drawing.Size(546, 495)
        Me.SQLALTER_A.TabIndex = 2
        '
        'btn_sqlcopy_B
        '
        Me.btn_sqlcopy_B.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.btn_sqlcopy_B.Location = New System.Drawing.Point(3, 503)
        Me.btn_sqlcopy_B.Name = "btn_sqlcopy_B"
        Me.btn_sqlcopy_B.Size = New System.Drawing.Size(115, 22)
        Me.btn_sqlcopy_B.TabIndex = 3
        Me.btn_sqlcopy_B.Text = "copy to Clipbord"
        Me.btn_sqlcopy_B.UseVisualStyleBackColor = true
        '
        'SQLALTER_B
        '
        Me.SQLALTER_B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SQLALTER_B.Location = New System.Drawing.Point(0, 3)
        Me.SQLALTER_B.Multiline = true
        Me.SQLALTER_B.Name = "SQLALTER_B"
        Me.SQLALTER_B.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLALTER_B.Size = New System.Drawing.Size(546, 494)
        Me.SQLALTER_B.TabIndex = 2
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.SplitContainer5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(1106, 532)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "DATA"
        Me.TabPage6.UseVisualStyleBackColor = true
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.rbtn_selectall_A)
        Me.SplitContainer5.Panel1.Controls.Add(Me.rbtn_top100_A)
        Me.SplitContainer5.Panel1.Controls.Add(Me.data_list_A)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.rbtn_selectall_B)
        Me.SplitContainer5.Panel2.Controls.Add(Me.rbtn_top100_B)
        Me.SplitContainer5.Panel2.Controls.Add(Me.data_list_B)
        Me.SplitContainer5.Size = New System.Drawing.Size(1106, 532)
        Me.SplitContainer5.SplitterDistance = 552
        Me.SplitContainer5.TabIndex = 2
        '
        'rbtn_selectall_A
        '
        Me.rbtn_selectall_A.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.rbtn_selectall_A.AutoSize = true
        Me.rbtn_selectall_A.Location = New System.Drawing.Point(90, 506)
        Me.rbtn_selectall_A.Name = "rbtn_selectall_A"
        Me.rbtn_selectall_A.Size = New System.Drawing.Size(71, 16)
        Me.rbtn_selectall_A.TabIndex = 5
        Me.rbtn_selectall_A.TabStop = true
        Me.rbtn_selectall_A.Text = "全件表示"
        Me.rbtn_selectall_A.UseVisualStyleBackColor = true
        '
        'rbtn_top100_A
        '
        Me.rbtn_top100_A.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.rbtn_top100_A.AutoSize = true
        Me.rbtn_top100_A.Location = New System.Drawing.Point(7, 506)
        Me.rbtn_top100_A.Name = "rbtn_top100_A"
        Me.rbtn_top100_A.Size = New System.Drawing.Size(77, 16)
        Me.rbtn_top100_A.TabIndex = 4
        Me.rbtn_top100_A.TabStop = true
        Me.rbtn_top100_A.Text = "100件表示"
        Me.rbtn_top100_A.UseVisualStyleBackColor = true
        '
        'data_list_A
        '
        Me.data_list_A.AllowColumnReorder = true
        Me.data_list_A.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.data_list_A.FullRowSelect = true
        Me.data_list_A.GridLines = true
        Me.data_list_A.HideSelection = false
        Me.data_list_A.Location = New System.Drawing.Point(3, 2)
        Me.data_list_A.Name = "data_list_A"
        Me.data_list_A.Size = New System.Drawing.Size(548, 495)
        Me.data_list_A.TabIndex = 2
        Me.data_list_A.UseCompatibleStateImageBehavior = false
        Me.data_list_A.View = System.Windows.Forms.View.Details
        '
        'rbtn_selectall_B
        '
        Me.rbtn_selectall_B.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.rbtn_selectall_B.AutoSize = true
        Me.rbtn_selectall_B.Location = New System.Drawing.Point(89, 506)
        Me.rbtn_selectall_B.Name = "rbtn_selectall_B"
        Me.rbtn_selectall_B.Size = New System.Drawing.Size(71, 16)
        Me.rbtn_selectall_B.TabIndex = 5
        Me.rbtn_selectall_B.TabStop = true
        Me.rbtn_selectall_B.Text = "全件表示"
        Me.rbtn_selectall_B.UseVisualStyleBackColor = true
        '
        'rbtn_top100_B
        '
        Me.rbtn_top100_B.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.rbtn_top100_B.AutoSize = true
        Me.rbtn_top100_B.Location = New System.Drawing.Point(6, 506)
        Me.rbtn_top100_B.Name = "rbtn_top100_B"
        Me.rbtn_top100_B.Size = New System.Drawing.Size(77, 16)
        Me.rbtn_top100_B.TabIndex = 4
        Me.rbtn_top100_B.TabStop = true
        Me.rbtn_top100_B.Text = "100件表示"
        Me.rbtn_top100_B.UseVisualStyleBackColor = true
        '
        'data_list_B
        '
        Me.data_list_B.AllowColumnReorder = true
        Me.data_list_B.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.data_list_B.FullRowSelect = true
        Me.data_list_B.GridLines = true
        Me.data_list_B.HideSelection = false
        Me.data_list_B.Location = New System.Drawing.Point(1, 2)
        Me.data_list_B.Name = "data_list_B"
        Me.data_list_B.Size = New System.Drawing.Size(545, 496)
        Me.data_list_B.TabIndex = 2
        Me.data_list_B.UseCompatibleStateImageBehavior = false
        Me.data_list_B.View = System.Windows.Forms.View.Details
        '
        'Frmデータ構造比較
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(1139, 654)
        Me.Controls.Add(Me.main_tab)
        Me.Controls.Add(Me.btn_終了)
        Me.Controls.Add(Me.message_pan)
        Me.Controls.Add(Me.prgtitle_pan)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "Frmデータ構造比較"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Frmデータ構造比較"
        Me.prgtitle_pan.ResumeLayout(false)
        Me.message_pan.ResumeLayout(false)
        Me.main_tab.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.SplitContainer1.Panel1.ResumeLayout(false)
        Me.SplitContainer1.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        Me.mainback_Pan_A.ResumeLayout(false)
        Me.mainback_Pan_A.PerformLayout
        Me.mainback_Pan_B.ResumeLayout(false)
        Me.mainback_Pan_B.PerformLayout
        Me.TabPage2.ResumeLayout(false)
        Me.SplitContainer2.Panel1.ResumeLayout(false)
        Me.SplitContainer2.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer2,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer2.ResumeLayout(false)
        Me.TabPage3.ResumeLayout(false)
        Me.SplitContainer3.Panel1.ResumeLayout(false)
        Me.SplitContainer3.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer3,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer3.ResumeLayout(false)
        Me.TabPage4.ResumeLayout(false)
        Me.SplitContainer4.Panel1.ResumeLayout(false)
        Me.SplitContainer4.Panel2.ResumeLayout(false)
        CType(Me.SplitContainer4,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer4.ResumeLayout(false)
        Me.TabPage5.ResumeLayout(false)
        Me.SplitContainer6.Panel1.ResumeLayout(false)
        Me.SplitContainer6.Panel1.PerformLayout
        Me.SplitContainer6.Panel2.ResumeLayout(false)
        Me.SplitContainer6.Panel2.PerformLayout
        CType(Me.SplitContainer6,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer6.ResumeLayout(false)
        Me.TabPage6.ResumeLayout(false)
        Me.SplitContainer5.Panel1.ResumeLayout(false)
        Me.SplitContainer5.Panel1.PerformLayout
        Me.SplitContainer5.Panel2.ResumeLayout(false)
        Me.SplitContainer5.Panel2.PerformLayout
        CType(Me.SplitContainer5,System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer5.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
