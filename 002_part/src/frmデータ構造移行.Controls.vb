<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmデータ構造移行
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field here is declared Friend WithEvents. Any procedure in the class whose
    ''' Handles clause names a field is attached to whatever control that field holds, and assigning
    ''' a new control to the field moves those handlers with it. Renaming a field therefore means
    ''' renaming it in every Handles clause too.
    ''' </summary>
    Friend WithEvents prgtitle_pan As Panel
    Friend WithEvents btn_manual As Button
    Friend WithEvents prgtitle_lab As Label
    Friend WithEvents btn_終了 As Button
    Friend WithEvents message_pan As Panel
    Friend WithEvents mainmsg_lab As Label
    ''' <summary>
    ''' Each of the five TabPage fields pairs with the SplitContainer field of the same number. Each
    ''' numbered group below declares an _A member and a matching _B member, so a change to one side
    ''' normally needs the same change on the other.
    ''' </summary>
    Friend WithEvents main_tab As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents SplitContainer1 As SplitContainer
    ''' <summary>
    ''' The _A connection fields run from here to database_A and are repeated one for one with the
    ''' _B suffix from mainback_Pan_B onward. They are a combo box, a label per input, an edit check
    ''' box, a connection string box, two buttons, and text boxes for password, user ID, database
    ''' name, server name, data source, ODBC driver and database.
    ''' </summary>
    Friend WithEvents mainback_Pan_A As Panel
    Friend WithEvents DBbox_A As ComboBox
    Friend WithEvents connectstring_lab_A As Label
    Friend WithEvents password_lab_A As Label
    Friend WithEvents userID_lab_A As Label
    Friend WithEvents database_name_lab_A As Label
    Friend WithEvents server_name_lab_A As Label
    Friend WithEvents DBsource_lab_A As Label
    Friend WithEvents odbc_driver_lab_A As Label
    Friend WithEvents database_lab_A As Label
    Friend WithEvents chb_edit_A As CheckBox
    Friend WithEvents connectstr_A As TextBox
    Friend WithEvents btn_connect_A As Button
    Friend WithEvents btn_clear_A As Button
    Friend WithEvents password_A As TextBox
    Friend WithEvents userID_A As TextBox
    Friend WithEvents database_name_A As TextBox
    Friend WithEvents server_name_A As TextBox
    Friend WithEvents DBsource_A As TextBox
    Friend WithEvents odbc_driver_A As TextBox
    Friend WithEvents database_sub_lab_A As Label
    Friend WithEvents database_A As TextBox
    ''' <summary>
    ''' Keep this _B block in the same order and count as the _A block; each _B field has an _A twin
    ''' whose name differs only in the suffix.
    ''' </summary>
    Friend WithEvents mainback_Pan_B As Panel
    Friend WithEvents DBbox_B As ComboBox
    Friend WithEvents connectstring_lab_B As Label
    Friend WithEvents password_lab_B As Label
    Friend WithEvents userID_lab_B As Label
    Friend WithEvents database_name_lab_B As Label
    Friend WithEvents server_name_lab_B As Label
    Friend WithEvents DBsource_lab_B As Label
    Friend WithEvents odbc_driver_lab_B As Label
    Friend WithEvents database_lab_B As Label
    Friend WithEvents chb_edit_B As CheckBox
    Friend WithEvents connectstr_B As TextBox
    Friend WithEvents btn_connect_B As Button
    Friend WithEvents btn_clear_B As Button
    Friend WithEvents password_B As TextBox
    Friend WithEvents userID_B As TextBox
    Friend WithEvents database_name_B As TextBox
    Friend WithEvents server_name_B As TextBox
    Friend WithEvents DBsource_B As TextBox
    Friend WithEvents odbc_driver_B As TextBox
    Friend WithEvents database_sub_lab_B As Label
    Friend WithEvents database_B As TextBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents SplitContainer2 As SplitContainer
    ''' <summary>
    ''' Seven T_ headers are declared with this list, and the seven generic headers ColumnHeader1 to
    ''' ColumnHeader7 after table_list_B equal them in count.
    ''' </summary>
    Friend WithEvents table_list_A As ListView
    Friend WithEvents T_NO As ColumnHeader
    Friend WithEvents T_TABLE_CAT As ColumnHeader
    Friend WithEvents T_TABLE_CHEM As ColumnHeader
    Friend WithEvents T_TABLE_NAME As ColumnHeader
    Friend WithEvents T_TABLE_TYPE As ColumnHeader
    Friend WithEvents T_REMARKS As ColumnHeader
    Friend WithEvents T_Counts As ColumnHeader
    Friend WithEvents table_list_B As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents SplitContainer3 As SplitContainer
    ''' <summary>
    ''' The seven I_ headers here and ColumnHeader8 to ColumnHeader14 after index_list_B are equal
    ''' in count. Names such as I_ONE_UNIQIUE and I_ORDINAL_POITION are identifiers, so respelling
    ''' one means updating every reference to it.
    ''' </summary>
    Friend WithEvents index_list_A As ListView
    Friend WithEvents I_NO As ColumnHeader
    Friend WithEvents I_ONE_UNIQIUE As ColumnHeader
    Friend WithEvents I_INDEX_NAME As ColumnHeader
    Friend WithEvents I_INDEX_TYPE As ColumnHeader
    Friend WithEvents I_ORDINAL_POITION As ColumnHeader
    Friend WithEvents I_COLUMN_NAME As ColumnHeader
    Friend WithEvents I_ASC_OR_DEC As ColumnHeader
    Friend WithEvents index_list_B As ListView
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents ColumnHeader10 As ColumnHeader
    Friend WithEvents ColumnHeader11 As ColumnHeader
    Friend WithEvents ColumnHeader12 As ColumnHeader
    Friend WithEvents ColumnHeader13 As ColumnHeader
    Friend WithEvents ColumnHeader14 As ColumnHeader
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents SplitContainer4 As SplitContainer
    ''' <summary>
    ''' Fifteen C_ headers are declared with this list, and ColumnHeader15 to ColumnHeader29 after
    ''' column_list_B are likewise fifteen, continuing the numbering from the index headers.
    ''' </summary>
    Friend WithEvents column_list_A As ListView
    Friend WithEvents C_NO As ColumnHeader
    Friend WithEvents C_COLUMN_NAME As ColumnHeader
    Friend WithEvents C_DATA_TYPE As ColumnHeader
    Friend WithEvents C_TYPE_NAME As ColumnHeader
    Friend WithEvents C_COLUMN_SIZE As ColumnHeader
    Friend WithEvents C_BUFFER_LENGTH As ColumnHeader
    Friend WithEvents C_DECIMAL_DEGITS As ColumnHeader
    Friend WithEvents C_NUM_PREC_RADIX As ColumnHeader
    Friend WithEvents C_FRAMWORK_TYPE As ColumnHeader
    Friend WithEvents C_NULLABLE As ColumnHeader
    Friend WithEvents C_REMARKS As ColumnHeader
    Friend WithEvents C_COLUMN_DEF As ColumnHeader
    Friend WithEvents C_SQL_DATA_TYPE As ColumnHeader
    Friend WithEvents C_ORDINAL_POSITION As ColumnHeader
    Friend WithEvents C_IS_NULLABLE As ColumnHeader
    Friend WithEvents column_list_B As ListView
    Friend WithEvents ColumnHeader15 As ColumnHeader
    Friend WithEvents ColumnHeader16 As ColumnHeader
    Friend WithEvents ColumnHeader17 As ColumnHeader
    Friend WithEvents ColumnHeader18 As ColumnHeader
    Friend WithEvents ColumnHeader19 As ColumnHeader
    Friend WithEvents ColumnHeader20 As ColumnHeader
    Friend WithEvents ColumnHeader21 As ColumnHeader
    Friend WithEvents ColumnHeader22 As ColumnHeader
    Friend WithEvents ColumnHeader23 As ColumnHeader
    Friend WithEvents ColumnHeader24 As ColumnHeader
    Friend WithEvents ColumnHeader25 As ColumnHeader
    Friend WithEvents ColumnHeader26 As ColumnHeader
    Friend WithEvents ColumnHeader27 As ColumnHeader
    Friend WithEvents ColumnHeader28 As ColumnHeader
    Friend WithEvents ColumnHeader29 As ColumnHeader
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents SplitContainer5 As SplitContainer
    ''' <summary>
    ''' Each data list has its own pair of radio buttons declared just before it; only the _A or _B
    ''' suffix tells the two pairs apart.
    ''' </summary>
    Friend WithEvents rbtn_selectall_A As RadioButton
    Friend WithEvents rbtn_top100_A As RadioButton
    Friend WithEvents data_list_A As ListView
    Friend WithEvents rbtn_selectall_B As RadioButton
    Friend WithEvents rbtn_top100_B As RadioButton
    Friend WithEvents data_list_B As ListView
    ''' <summary>
    ''' The controls from here to Label2 carry no _A or _B suffix, so each is a single control for
    ''' the whole form rather than one of a pair.
    ''' </summary>
    Friend WithEvents lab_移行元 As Label
    Friend WithEvents lab_移行先 As Label
    Friend WithEvents rbtn_データ As RadioButton
    Friend WithEvents rbtn_構造 As RadioButton
    Friend WithEvents btn_選択クリア As Button
    Friend WithEvents btn_実行 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label

    ''' <summary>
    ''' Eight comparer fields, one for each of the eight ListView fields above (table, index, column
    ''' and data lists on both sides). They are Private and not WithEvents, and none is given a
    ''' value here, so each stays Nothing until other code of the class assigns it and must be
    ''' assigned before use.
    ''' </summary>
    Private table_A_listViewItemSorter As gplib.ListViewItemComparer
    Private index_A_listViewItemSorter As gplib.ListViewItemComparer
    Private column_A_listViewItemSorter As gplib.ListViewItemComparer
    Private data_A_listViewItemSorter As gplib.ListViewItemComparer
    Private table_B_listViewItemSorter As gplib.ListViewItemComparer
    Private index_B_listViewItemSorter As gplib.ListViewItemComparer
    Private column_B_listViewItemSorter As gplib.ListViewItemComparer
    Private data_B_listViewItemSorter As gplib.ListViewItemComparer
End Class
