' Runs a Windows form that shows two database sides, A and B, in matching split-pane layouts. On
' load, frm_init fills both database-type combo boxes with the same five entries and gives each
' side's table, index, column and data lists its own ListViewItemComparer (first column numeric,
' the rest text). set_scrnitem then calls Disp_DBdef_A and Disp_DBdef_B. frm_init stores the first
' focus target in m_Scrn_status.firstitem, and the Shown handler reads it back, so Load must run
' before Shown. Enter moves focus to the next field, and resizing keeps every split container
' halved and the six tabs equally wide.
Imports gplib.ファイル操作
Imports gplib.openfile
Imports gplib.文字列操作
Imports gplib.dateset
Imports gplib.csv
Imports gplib.dataaccesscsv_old
Imports gplib.dynamiccall
Imports gplib.AccessDBcontrol
Imports gplib.ListViewItemComparer

Partial Public Class Frmデータ構造比較
    Inherits System.Windows.Forms.Form

    '''''''''''''''''''''''
    '***初期処理（start）***
    '''''''''''''''''''''''
    'フォームロード処理(起動時)
    Private Sub Frmデータ構造比較_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must run before Shown, because Shown focuses m_Scrn_status.firstitem, which is
        ' assigned here. WinForms always raises Load before Shown.
        frm_init()
        ' This runs after frm_init, so both combo boxes are filled and all eight lists have their
        ' sorters before Disp_DBdef_A and Disp_DBdef_B are called.
        set_scrnitem()
    End Sub
    'フォームロード処理後
    Private Sub Frmデータ構造比較_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'プロパティの設定でできない場合の設定
        'キープレビュー設定（false(default)だとキー操作が渡らない)
        Me.KeyPreview = True
        'フォーカス制御
        Me.ActiveControl = m_Scrn_status.firstitem
    End Sub
    'キー押下処理（Enterで次のコントロールへ移動）
    Private Sub Frmデータ構造比較_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Defaults to no move. Only Enter on a control that doesn't use Enter itself sets it True.
        ' This handler gets no keys until Shown turns KeyPreview on.
        Dim move_flg As Boolean = False
        ' The fields sit inside split containers; the innermost ActiveControl is the focused field.
        Dim active As Control = Me.ActiveControl
        ' Me.ActiveControl returns the outermost focused container, such as a SplitContainer.
        ' Walking down through each nested ContainerControl's ActiveControl reaches the control
        ' that actually has focus. That control is then used both for the type checks and as the
        ' starting point for SelectNextControl.
        Do While TypeOf active Is ContainerControl
            active = DirectCast(active, ContainerControl).ActiveControl
        Loop
        ' Keys.Return and Keys.Enter are the same value, so this catches the main Enter key. Every
        ' other key is left to the focused control.
        If e.KeyCode = Keys.Return Then
            If TypeOf active Is TextBox Then
                ' A multiline TextBox needs Enter to insert a line break, so focus must stay put.
                If CType(active, TextBox).Multiline Then
                    move_flg = False
                Else
                    ' A single-line TextBox has no use for Enter, so it acts like Tab.
                    move_flg = True
                End If
            ElseIf TypeOf active Is RichTextBox Then
                ' A RichTextBox always keeps Enter for line breaks, whatever its Multiline
                ' setting.
                move_flg = False
            Else
                ' All other controls, such as the combo boxes and list views, pass focus on when
                ' Enter is pressed.
                move_flg = True
            End If
        Else
            ' Keys other than Enter never move focus here.
            move_flg = False
        End If
        If move_flg Then
            ' Arguments are forward=True, tabStopOnly=True, nested=True, wrap=False. Focus follows
            ' tab order down into nested containers and stops at the last tab stop instead of
            ' wrapping back to the first.
            Me.SelectNextControl(active, True, True, True, False)
        End If
    End Sub
    'リサイズ処理
    Private Sub Frmデータ構造比較_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'スプリットコンテナー
        SplitContainer1.SplitterDistance = CInt((SplitContainer1.Width() - SplitContainer1.SplitterWidth()) / 2)
        ' Each splitter sits at half the width left after the splitter bar, so both panes stay
        ' equal. For example, width 801 and splitter 4 give 797 / 2 = 398.5. The / operator yields
        ' a Double, and CInt uses banker's rounding, so the result is 398.
        SplitContainer2.SplitterDistance = CInt((SplitContainer2.Width() - SplitContainer2.SplitterWidth()) / 2)
        SplitContainer3.SplitterDistance = CInt((SplitContainer3.Width() - SplitContainer3.SplitterWidth()) / 2)
        SplitContainer4.SplitterDistance = CInt((SplitContainer4.Width() - SplitContainer4.SplitterWidth()) / 2)
        SplitContainer5.SplitterDistance = CInt((SplitContainer5.Width() - SplitContainer5.SplitterWidth()) / 2)
        SplitContainer6.SplitterDistance = CInt((SplitContainer6.Width() - SplitContainer6.SplitterWidth()) / 2)

        'タブのサイズを変更
        Dim tab_size As Size
        ' Size is a structure, so main_tab.ItemSize.Width cannot be set in place. A local copy is
        ' built and assigned back as a whole.
        tab_size = New Size
        ' The tab strip width, less 20, is shared by six tabs. For example, a width of 620 gives
        ' (620 - 20) / 6 = 100 per tab.
        tab_size.Width = CInt((main_tab.Width - 20) / 6)
        ' The tab height stays fixed at 21 whatever the form's height.
        tab_size.Height = 21
        ' Assigning the new Size is the only step that changes the tabs. The fields set above have
        ' no effect until this line runs.
        main_tab.ItemSize = tab_size

    End Sub

    '初期処理
    Private Sub frm_init()
        '初期フォーカス位置設定
        m_Scrn_status.firstitem = database_A
        'コンボボックスへの値設定
        set_comboxes()
        'メンバーの初期化とリストのソート設定（レイアウトは設計時に設定）
        table_list_A_sortpreset()
        ' Each sortpreset first replaces its field with a new comparer and then attaches it to one
        ' list. The eight calls are independent, so their order doesn't matter. Each ColumnModes
        ' array needs one entry per list column. Column 0 compares as a number and every later
        ' column as a string. The table and index lists share one array length, and the column
        ' list has a longer one.
        index_list_A_sortpreset()
        ' The column list has more ColumnModes entries than the table and index lists because it
        ' shows more columns. Adding a column to this list means adding a mode entry here too.
        column_list_A_sortpreset()
        ' The data list's mode array is the longest. Its trailing comment sets 100 columns as the
        ' minimum it must cover.
        data_list_A_sortpreset()
        ' The B-side presets mirror A with identical mode arrays. Each side still gets its own
        ' comparer instance, so sorting one list never changes another list's sort state.
        table_list_B_sortpreset()
        ' Same layout as index_list_A_sortpreset, but wired to index_list_B and its own field.
        index_list_B_sortpreset()
        ' Same layout as column_list_A_sortpreset, wired to column_list_B.
        column_list_B_sortpreset()
        ' Same layout as data_list_A_sortpreset, wired to data_list_B.
        data_list_B_sortpreset()
    End Sub

    'コンボボックスへの値設定
    Private Sub set_comboxes()
        ' Both boxes receive the same entries in the same order. Any given index therefore names
        ' the same database type on side A and side B.
        init_DBbox_A()
        ' Fills the B-side box with the same five entries as A.
        init_DBbox_B()
    End Sub
    'コンボボックスへの値設定(DB_A)
    Private Sub init_DBbox_A()
        ' Add appends in order, so this sequence fixes each entry's index: Access is 0 and Postgre
        ' is 4. Items are only ever added, so calling this twice would duplicate every entry.
        DBbox_A.Items.Add("Access")
        DBbox_A.Items.Add("SQL Server")
        DBbox_A.Items.Add("Oracle")
        DBbox_A.Items.Add("MySQL")
        ' This is the last entry, so the box holds five items, indexes 0 to 4.
        DBbox_A.Items.Add("Postgre")
    End Sub
    'コンボボックスへの値設定(DB_B)
    Private Sub init_DBbox_B()
        ' This list must stay entry-for-entry the same as the A-side list so that both combo boxes
        ' share one index order.
        DBbox_B.Items.Add("Access")
        DBbox_B.Items.Add("SQL Server")
        DBbox_B.Items.Add("Oracle")
        DBbox_B.Items.Add("MySQL")
        ' Ends the B list with the same five entries as A.
        DBbox_B.Items.Add("Postgre")
    End Sub
    'テーブル一覧のソート設定初期化（テーブル）
    Private Sub table_list_A_sortpreset()
        '初期化
        table_A_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        table_A_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        table_A_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        'コントロールのListViewItemSorterプロパティに設定
        table_list_A.ListViewItemSorter = table_A_listViewItemSorter
    End Sub
    'インデックス一覧のソート設定初期化（テーブル）
    Private Sub index_list_A_sortpreset()
        '初期化
        index_A_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        index_A_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        index_A_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        'コントロールのListViewItemSorterプロパティに設定
        index_list_A.ListViewItemSorter = index_A_listViewItemSorter
    End Sub
    'カラム一覧のソート設定初期化（テーブル）
    Private Sub column_list_A_sortpreset()
        '初期化
        column_A_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        column_A_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        column_A_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        'コントロールのListViewItemSorterプロパティに設定
        column_list_A.ListViewItemSorter = column_A_listViewItemSorter
    End Sub
    'データ一覧のソート設定初期化（テーブル）
    Private Sub data_list_A_sortpreset()
        '初期化
        data_A_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        data_A_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        data_A_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String} '列数下限：100
        'コントロールのListViewItemSorterプロパティに設定
        data_list_A.ListViewItemSorter = data_A_listViewItemSorter
    End Sub
    'テーブル一覧のソート設定初期化（テーブル）
    Private Sub table_list_B_sortpreset()
        '初期化
        table_B_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        table_B_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        table_B_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        'コントロールのListViewItemSorterプロパティに設定
        table_list_B.ListViewItemSorter = table_B_listViewItemSorter
    End Sub
    'インデックス一覧のソート設定初期化（テーブル）
    Private Sub index_list_B_sortpreset()
        '初期化
        index_B_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        index_B_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        index_B_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        'コントロールのListViewItemSorterプロパティに設定
        index_list_B.ListViewItemSorter = index_B_listViewItemSorter
    End Sub
    'カラム一覧のソート設定初期化（テーブル）
    Private Sub column_list_B_sortpreset()
        '初期化
        column_B_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        column_B_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        column_B_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String}
        'コントロールのListViewItemSorterプロパティに設定
        column_list_B.ListViewItemSorter = column_B_listViewItemSorter
    End Sub
    'データ一覧のソート設定初期化（テーブル）
    Private Sub data_list_B_sortpreset()
        '初期化
        data_B_listViewItemSorter = Nothing
        '新しくコンパレータを作成する
        data_B_listViewItemSorter = New gplib.ListViewItemComparer
        'ソート設定（列数分作成）
        '0…文字列として比較,1…数値として比較
        '以下列数分作成すること
        data_B_listViewItemSorter.ColumnModes = New gplib.ListViewItemComparer.ComparerMode() {ComparerMode.Num, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String} '列数下限：100
        'コントロールのListViewItemSorterプロパティに設定
        data_list_B.ListViewItemSorter = data_B_listViewItemSorter
    End Sub

    'スクリーンアイテムの初期設定
    Private Sub set_scrnitem()
        'DB定義の画面表示（A_5_タブ定義内）
        Disp_DBdef_A()
        'DB定義の画面表示（B_5_タブ定義内）
        Disp_DBdef_B()
    End Sub

    '''''''''''''''''''''
    '***初期処理（end）***
    '''''''''''''''''''''

End Class
