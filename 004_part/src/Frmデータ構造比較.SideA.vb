' Handles the A side of a form that compares two database structures, plus the first few B-side
' connection fields. Connection inputs are mirrored into the settings objects m_DB_A and m_DB_B, a
' connect button loads A's table list, and picking a table fills the index, column, SQL and data
' views. Each field's Validating handler writes changed text into the settings object, rebuilds
' the connection string with Set_connectstr unless manual editing is on, and calls Disp_DBdef_A or
' Disp_DBdef_B to redraw the fields. GotFocus and LostFocus handlers record the current and
' previous control in m_Scrn_status. Handlers share the table, index and column lists,
' m_tablename_A and the SQL text, and the comparison routines run before the B views and the A SQL
' are redrawn.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports gplib
Imports gplib.gpbase
Imports gplib.msgbox
Imports gplib.vbfunc
Imports dblib.dbbase
Partial Public Class Frmデータ構造比較
    Inherits Form
#Region "DBdefaultをdispする関数"
    ''' <summary>
    ''' Copies every field of m_DB_A onto its control and then enables only the inputs that apply to
    ''' the stored database code. Handlers call it after each change so the screen always matches
    ''' the model.
    ''' </summary>
    Private Sub Disp_DBdef_A()
        database_A.Text = m_DB_A.database
        odbc_driver_A.Text = m_DB_A.odbc_driver
        DBsource_A.Text = m_DB_A.DBsource
        server_name_A.Text = m_DB_A.server_name
        database_name_A.Text = m_DB_A.database_name
        userID_A.Text = m_DB_A.userID
        password_A.Text = m_DB_A.password
        connectstr_A.Text = m_DB_A.connectstr
        chb_edit_A.Checked = m_DB_A.chb_edit
        rbtn_top100_A.Checked = m_DB_A.rbtn_top100
        rbtn_selectall_A.Checked = m_DB_A.rbtn_selectall
        ' Each code maps to one DBbox_A position and one set of enabled inputs. For example, "S"
        ' selects position 1 and disables the driver and source fields but enables server and
        ' database name. Setting SelectedIndex to a different value raises
        ' DBbox_A_SelectedIndexChanged, which calls back here. On that second pass the index
        ' already matches, so the chain stops.
        If database_A.Text = "A" Then
            DBbox_A.SelectedIndex = 0
            odbc_driver_A.Enabled = False
            DBsource_A.Enabled = True
            ' Only code "A" turns AllowDrop on, matching the code check in DBsource_A_DragEnter.
            DBsource_A.AllowDrop = True
            server_name_A.Enabled = False
            database_name_A.Enabled = False
        ElseIf database_A.Text = "S" Then
            DBbox_A.SelectedIndex = 1
            odbc_driver_A.Enabled = False
            DBsource_A.Enabled = False
            server_name_A.Enabled = True
            database_name_A.Enabled = True
        ElseIf database_A.Text = "O" Then
            DBbox_A.SelectedIndex = 2
            odbc_driver_A.Enabled = True
            DBsource_A.Enabled = True
            DBsource_A.AllowDrop = False
            server_name_A.Enabled = False
            database_name_A.Enabled = False
        ElseIf database_A.Text = "M" Then
            DBbox_A.SelectedIndex = 3
            odbc_driver_A.Enabled = True
            DBsource_A.Enabled = False
            server_name_A.Enabled = True
            database_name_A.Enabled = True
        ElseIf database_A.Text = "P" Then
            DBbox_A.SelectedIndex = 4
            odbc_driver_A.Enabled = True
            DBsource_A.Enabled = False
            server_name_A.Enabled = True
            database_name_A.Enabled = True
        Else
            ' Blank or unrecognised codes clear the list and enable every input. If the list had a
            ' selection, the change event's -1 branch then writes an empty code into m_DB_A.
            DBbox_A.SelectedIndex = -1
            odbc_driver_A.Enabled = True
            DBsource_A.Enabled = True
            DBsource_A.AllowDrop = False
            server_name_A.Enabled = True
            database_name_A.Enabled = True
        End If
        ' The connection string can only be typed by hand while the edit flag is on. Otherwise it
        ' comes from Set_connectstr.
        If chb_edit_A.Checked Then
            connectstr_A.Enabled = True
        Else
            connectstr_A.Enabled = False
        End If
        mainmsg_lab.Text = gr_message
    End Sub
    ''' <summary>
    ''' Same field copy and code-to-position mapping as Disp_DBdef_A, applied to m_DB_B and the B
    ''' controls. The two must be changed together to stay consistent.
    ''' </summary>
    Private Sub Disp_DBdef_B()
        database_B.Text = m_DB_B.database
        odbc_driver_B.Text = m_DB_B.odbc_driver
        DBsource_B.Text = m_DB_B.DBsource
        server_name_B.Text = m_DB_B.server_name
        database_name_B.Text = m_DB_B.database_name
        userID_B.Text = m_DB_B.userID
        password_B.Text = m_DB_B.password
        connectstr_B.Text = m_DB_B.connectstr
        chb_edit_B.Checked = m_DB_B.chb_edit
        rbtn_top100_B.Checked = m_DB_B.rbtn_top100
        rbtn_selectall_B.Checked = m_DB_B.rbtn_selectall
        If database_B.Text = "A" Then
            DBbox_B.SelectedIndex = 0
            odbc_driver_B.Enabled = False
            DBsource_B.Enabled = True
            DBsource_B.AllowDrop = True
            server_name_B.Enabled = False
            database_name_B.Enabled = False
        ElseIf database_B.Text = "S" Then
            DBbox_B.SelectedIndex = 1
            odbc_driver_B.Enabled = False
            DBsource_B.Enabled = False
            server_name_B.Enabled = True
            database_name_B.Enabled = True
        ElseIf database_B.Text = "O" Then
            DBbox_B.SelectedIndex = 2
            odbc_driver_B.Enabled = True
            DBsource_B.Enabled = True
            DBsource_B.AllowDrop = False
            server_name_B.Enabled = False
            database_name_B.Enabled = False
        ElseIf database_B.Text = "M" Then
            DBbox_B.SelectedIndex = 3
            odbc_driver_B.Enabled = True
            DBsource_B.Enabled = False
            server_name_B.Enabled = True
            database_name_B.Enabled = True
        ElseIf database_B.Text = "P" Then
            DBbox_B.SelectedIndex = 4
            odbc_driver_B.Enabled = True
            DBsource_B.Enabled = False
            server_name_B.Enabled = True
            database_name_B.Enabled = True
        Else
            DBbox_B.SelectedIndex = -1
            odbc_driver_B.Enabled = True
            DBsource_B.Enabled = True
            DBsource_B.AllowDrop = False
            server_name_B.Enabled = True
            database_name_B.Enabled = True
        End If
        If chb_edit_B.Checked Then
            connectstr_B.Enabled = True
        Else
            connectstr_B.Enabled = False
        End If
        mainmsg_lab.Text = gr_message
    End Sub
#End Region
#Region "メインタブのイベント処理"
    Private Sub btn_manual_Click(sender As Object, e As EventArgs) Handles btn_manual.Click
        '  ヘルプマニュアル
        Dim filename As String
        ' Builds man_path\prog_name.odt and passes the document path itself to Process.Start, not
        ' a program to open it with.
        filename = man_path & "\" & prog_name & ".odt"
        System.Diagnostics.Process.Start(filename)
    End Sub
    Private Sub main_tab_Selected(ByVal sender As Object, ByVal e As TabControlEventArgs) _
                              Handles main_tab.Selected
        ' Tabs 0 to 4 each move focus to their main control. Any other tab index, including the
        ' Data tab, leaves focus where it is.
        If main_tab.SelectedIndex = 0 Then
            database_A.Focus()       'データ構造A.データタブ
        ElseIf main_tab.SelectedIndex = 1 Then
            table_list_A.Focus()     'データ構造A.テーブルタブ
        ElseIf main_tab.SelectedIndex = 2 Then
            index_list_A.Focus()     'データ構造A.Indexタブ
        ElseIf main_tab.SelectedIndex = 3 Then
            column_list_A.Focus()    'データ構造A.Columnタブ
        ElseIf main_tab.SelectedIndex = 4 Then
            SQLALTER_A.Focus()       'データ構造A.SQL-ALTER更新
        End If
    End Sub
#End Region
#Region "データ構造A.データタブのイベント処理"
    Private Sub database_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles database_A.GotFocus
        ' Each A-side input follows this pattern: GotFocus stores it as m_Scrn_status.curitem and
        ' LostFocus stores it as preitem.
        m_Scrn_status.curitem = database_A
    End Sub
    Private Sub database_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles database_A.Validating
        ' The empty branch makes unchanged text a no-op, so leaving a field without editing it
        ' neither rebuilds the connection string nor redraws.
        If database_A.Text = m_DB_A.database Then
        Else
            m_DB_A.database = database_A.Text
            ' With manual editing on, Set_connectstr is skipped so a hand-typed connection string
            ' is not overwritten.
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub database_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles database_A.LostFocus
        m_Scrn_status.preitem = database_A
    End Sub
    Private Sub DBbox_A_SelectedIndexChanged(sender As Object, e As EventArgs) _
                             Handles DBbox_A.SelectedIndexChanged
        ' A SelectedIndex of -1 (no kind chosen) blanks database_A.Text.
        If DBbox_A.SelectedIndex = 0 Then
            database_A.Text = "A"
        ElseIf DBbox_A.SelectedIndex = 1 Then
            database_A.Text = "S"
        ElseIf DBbox_A.SelectedIndex = 2 Then
            database_A.Text = "O"
        ElseIf DBbox_A.SelectedIndex = 3 Then
            database_A.Text = "M"
        ElseIf DBbox_A.SelectedIndex = 4 Then
            database_A.Text = "P"
        ElseIf DBbox_A.SelectedIndex = -1 Then
            database_A.Text = ""
        End If
        ' Choosing from the list does not pass through database_A_Validating, so the model is
        ' updated here directly.
        m_DB_A.database = database_A.Text
        If chb_edit_A.Checked = False Then
            m_DB_A.Set_connectstr()
        End If
        Disp_DBdef_A()
    End Sub
    Private Sub odbc_driver_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles odbc_driver_A.GotFocus
        m_Scrn_status.curitem = odbc_driver_A
    End Sub
    ''' <summary>
    ''' Same write-back rule as database_A_Validating, applied to the driver field.
    ''' </summary>
    Private Sub odbc_driver_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles odbc_driver_A.Validating
        If odbc_driver_A.Text = m_DB_A.odbc_driver Then
        Else
            m_DB_A.odbc_driver = odbc_driver_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub odbc_driver_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles odbc_driver_A.LostFocus
        m_Scrn_status.preitem = odbc_driver_A
    End Sub

    Private Sub DBsource_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles DBsource_A.GotFocus
        m_Scrn_status.curitem = DBsource_A
    End Sub
    Private Sub DBsource_A_DragEnter(ByVal sender As Object, _
                                     ByVal e As DragEventArgs) Handles DBsource_A.DragEnter
        ' Drops are offered only for code "A". For other codes the effect is not set here.
        If database_A.Text = "A" Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                '引き込み操作をコピーにする
                e.Effect = DragDropEffects.Copy
            Else
                'ファイル以外なら受け入れない
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    Private Sub DBsource_A_DragDrop(ByVal sender As Object, _
                                    ByVal e As DragEventArgs) Handles DBsource_A.DragDrop
        'ドロップされたすべてのファイル名を取得する
        'dragDropEventArgumnt.Data.GetData メソッドで
        'ドロップされたデータを取得する
        DBsource_A.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString()
        If DBsource_A.Text = m_DB_A.DBsource Then
        Else
            m_DB_A.DBsource = DBsource_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub DBsource_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles DBsource_A.Validating
        ' Typed edits to the source path follow the same compare, rebuild and redraw steps as a
        ' drop.
        If DBsource_A.Text = m_DB_A.DBsource Then
        Else
            m_DB_A.DBsource = DBsource_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub DBsource_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles DBsource_A.LostFocus
        m_Scrn_status.preitem = DBsource_A
    End Sub

    Private Sub server_name_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles server_name_A.GotFocus
        m_Scrn_status.curitem = server_name_A
    End Sub
    Private Sub server_name_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles server_name_A.Validating
        ' Server, database name, user and password fields below all share this compare,
        ' rebuild-unless-edit and redraw sequence.
        If server_name_A.Text = m_DB_A.server_name Then
        Else
            m_DB_A.server_name = server_name_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub server_name_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles server_name_A.LostFocus
        m_Scrn_status.preitem = server_name_A
    End Sub
    Private Sub database_name_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles database_name_A.GotFocus
        m_Scrn_status.curitem = database_name_A
    End Sub
    Private Sub database_name_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles database_name_A.Validating
        If database_name_A.Text = m_DB_A.database_name Then
        Else
            m_DB_A.database_name = database_name_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub database_name_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles database_name_A.LostFocus
        m_Scrn_status.preitem = database_name_A
    End Sub

    Private Sub userID_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles userID_A.GotFocus
        m_Scrn_status.curitem = userID_A
    End Sub
    Private Sub userID_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles userID_A.Validating
        If userID_A.Text = m_DB_A.userID Then
        Else
            m_DB_A.userID = userID_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub userID_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles userID_A.LostFocus
        m_Scrn_status.preitem = userID_A
    End Sub

    Private Sub password_A_GotFocus(sender As Object, e As EventArgs) _
                             Handles password_A.GotFocus
        m_Scrn_status.curitem = password_A
    End Sub
    Private Sub password_A_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles password_A.Validating
        If password_A.Text = m_DB_A.password Then
        Else
            m_DB_A.password = password_A.Text
            If chb_edit_A.Checked = False Then
                m_DB_A.Set_connectstr()
            End If
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub password_A_LostFocus(sender As Object, e As EventArgs) _
                             Handles password_A.LostFocus
        m_Scrn_status.preitem = password_A
    End Sub

    Private Sub chb_edit_A_CheckedChanged(sender As Object, e As EventArgs) _
                                        Handles chb_edit_A.CheckedChanged
        ' Disp_DBdef_A sets chb_edit_A.Checked from the model, which raises this event again. The
        ' equality test ends that loop. Toggling the flag does not call Set_connectstr, so the
        ' string keeps its current text until another field changes.
        If chb_edit_A.Checked = m_DB_A.chb_edit Then
        Else
            m_DB_A.chb_edit = chb_edit_A.Checked
            Disp_DBdef_A()
        End If
    End Sub
    Private Sub connectstr_A_Validating(sender As Object, e As CancelEventArgs) _
                                        Handles connectstr_A.Validating
        ' With 編集 on, the hand-typed connection string is what 接続 uses.
        If connectstr_A.Text <> m_DB_A.connectstr Then
            m_DB_A.connectstr = connectstr_A.Text
        End If
    End Sub
#End Region
#Region "A,B,Cボタンのイベント処理"
    Private Sub btn_clear_A_Click(sender As Object, e As EventArgs) _
                             Handles btn_clear_A.Click
        ' Resets A's settings and table state, then redraws every A view from the emptied data.
        ' The shared tab captions go back to their defaults and focus returns to
        ' m_Scrn_status.firstitem.
        Call Init_database_A()
        Call Init_table_A()
        Call Disp_DBdef_A()
        Call Disp_tables_A()
        Call Disp_indexes_A()
        Call Disp_columns_A()
        Call Disp_SQLstr_A()
        Call Disp_data_A()
        main_tab.TabPages(2).Text = "Index"
        main_tab.TabPages(3).Text = "Column"
        main_tab.TabPages(4).Text = "SQL-ALTER"
        main_tab.TabPages(5).Text = "Data"
        Me.ActiveControl = m_Scrn_status.firstitem
    End Sub
    Private Sub btn_connect_A_Click(sender As Object, e As EventArgs) _
                              Handles btn_connect_A.Click
        '  データベースＡの更新
        Dim msgbox1 As msgwaiting = New msgwaiting
        ' The waiting box is shown and DoEvents lets it paint before the form is disabled for the
        ' connection work.
        msgbox1.lab_processing.Text = prog_name & " 接続確認中！"
        msgbox1.Show()
        Application.DoEvents()

        Me.Enabled = False
        ' Both sides go back to the 100-row limit, so data loaded after connecting is capped on A
        ' and B.
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True
        ' On success the tab captions are reset and the A views are redrawn with no table
        ' selected. On failure m_mainmsg is shown and the connection tab is selected.
        If (DB_connect_A()) Then
            main_tab.TabPages(2).Text = "Index"
            main_tab.TabPages(3).Text = "Column"
            main_tab.TabPages(4).Text = "SQL-ALTER"
            main_tab.TabPages(5).Text = "Data"
            Call Disp_tables_A()
            Call Init_table_A()
            Call Disp_indexes_A()
            Call Disp_columns_A()
            Call Disp_SQLstr_A()
            Call Disp_data_A()
            ' When B is already loaded, B is compared against the new A list, redrawn with its
            ' marks, and its detail views are reset before the A-to-B comparison runs.
            If (m_tablelist_B.Count > 0) Then
                Call compare_tablelist_B2A()
                Call Disp_tables_B()
                Call Init_table_B()
                Call Disp_indexes_B()
                Call Disp_columns_B()
                Call Disp_SQLstr_B()
                Call Disp_data_B()
                Call compare_tablelist_A2B()
            End If
            ' The table tab is selected only when both sides have tables to compare.
            If (m_tablelist_A.Count > 0 And m_tablelist_B.Count > 0) Then
                main_tab.SelectedIndex = 1
            End If
        Else
            mainmsg_lab.Text = m_mainmsg
            main_tab.SelectedIndex = 0
        End If
        ' Re-enabled on both paths before the waiting box closes.
        Me.Enabled = True
        msgbox1.Close()
    End Sub
#End Region
#Region "データタブテーブルリストのイベント処理"
    Private Sub table_list_A_ColumnClick(sender As Object, e As ColumnClickEventArgs) _
                                             Handles table_list_A.ColumnClick
        ' Points the sorter at the clicked column and re-sorts. The other list headers below work
        ' the same way with their own sorter.
        table_A_listViewItemSorter.Column = e.Column
        table_list_A.Sort()
    End Sub
    Private Sub table_list_A_SelectedIndexChanged(sender As Object, e As EventArgs) _
                                             Handles table_list_A.SelectedIndexChanged
        ' Also runs when the selection is cleared. In that case m_tablename_A keeps the previous
        ' name, so the B and A views are rebuilt for that table and the tab does not switch.
        Dim msgbox1 As msgwaiting = New msgwaiting
        msgbox1.lab_processing.Text = prog_name
        msgbox1.Show()
        Application.DoEvents()
        Me.Enabled = False
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True
        If (table_list_A.SelectedItems.Count > 0) Then
            Dim TLvi As ListViewItem
            TLvi = table_list_A.SelectedItems(0) 'リストビュー内における選択項目を取得
            ' Cell 3 holds T_TABLE_NAME, following the cell order written in Disp_tables_A.
            m_tablename_A = TLvi.SubItems(3).Text
            '  データ構造Aのタブのみカスタムする
            main_tab.TabPages(2).Text = m_tablename_A & "-Index"
            main_tab.TabPages(3).Text = m_tablename_A & "-Columns"
            main_tab.TabPages(4).Text = m_tablename_A & "-SQL"
            main_tab.TabPages(5).Text = m_tablename_A
            Call set_table_def_A()
        End If
        ' If B has a table of the same name, the two are compared and an ALTER script is built for
        ' B. Otherwise B's table state is reset and a CREATE script is built. The A views are
        ' redrawn only after this, so set_SQLALTER_A runs after the comparison.
        If (table_exist_chk(m_tablelist_B, m_tablename_A) = True) Then
            Call compare_table(m_tablename_A)
            Call Disp_indexes_B()
            Call Disp_columns_B()
            Call set_SQLALTER_B()
            Call Disp_SQLstr_B()
            Call Disp_data_B()
        Else
            Call Init_table_B()
            Call set_SQLCREATE_B()
            Call Disp_indexes_B()
            Call Disp_columns_B()
            Call Disp_SQLstr_B()
            Call Disp_data_B()
        End If
        Call Disp_indexes_A()
        Call Disp_columns_A()
        Call set_SQLALTER_A()
        Call Disp_SQLstr_A()
        Call Disp_data_A()
        mainmsg_lab.Text = gr_message
        If (table_list_A.SelectedItems.Count > 0) Then
            ' Moves to the Columns tab only when a table is selected.
            main_tab.SelectedIndex = 3
        End If
        Me.Enabled = True
        msgbox1.Close()
    End Sub
    Private Sub table_list_A_ItemChecked(sender As Object, e As ItemCheckedEventArgs) _
                                             Handles table_list_A.ItemChecked
        Dim i As Integer
        ' Only ticks are checked against the model. A tick on a row whose T_checked is False is
        ' undone, which raises this event again with Checked False and ends there. Unticking a row
        ' is left alone.
        If (e.Item.Checked = True) Then
            Dim TLvi As ListViewItem
            Dim table_name As String
            TLvi = table_list_A.Items(e.Item.Index) 'リストビュー内における選択項目を取得
            table_name = TLvi.SubItems(3).Text      'テーブル名の取得
            i = get_table_index(m_tablelist_A, table_name)
            If (TLvi.Checked <> m_tablelist_A(i).T_checked) Then
                TLvi.Checked = m_tablelist_A(i).T_checked
            End If
        End If
    End Sub

#End Region
#Region "データタブインデックスリストのイベント処理"
    Private Sub index_list_A_ColumnClick(sender As Object, e As ColumnClickEventArgs) _
                                             Handles index_list_A.ColumnClick
        index_A_listViewItemSorter.Column = e.Column
        index_list_A.Sort()
    End Sub
#End Region
#Region "データタブカラムリストのイベント処理"
    Private Sub column_list_A_ItemChecked(sender As Object, e As ItemCheckedEventArgs) _
                                             Handles column_list_A.ItemChecked
        Dim i As Integer
        If (e.Item.Checked = True) Then
            Dim TLvi As ListViewItem
            Dim column_name As String
            TLvi = column_list_A.Items(e.Item.Index) 'リストビュー内における選択項目を取得
            ' Cell 1 holds C_COLUMN_NAME as written by Disp_columns_A. Ticks are reconciled with
            ' C_checked the same way as in the table list.
            column_name = TLvi.SubItems(1).Text     'カラム名の取得
            i = get_column_index(m_columnlist_A, column_name)
            If (TLvi.Checked <> m_columnlist_A(i).C_checked) Then
                TLvi.Checked = m_columnlist_A(i).C_checked
            End If
        End If
    End Sub
    Private Sub column_list_A_ColumnClick(sender As Object, e As ColumnClickEventArgs) _
                                             Handles column_list_A.ColumnClick
        column_A_listViewItemSorter.Column = e.Column
        column_list_A.Sort()
    End Sub
#End Region
#Region "データタブデータリストのイベント処理"
    Private Sub data_list_A_ColumnClick(sender As Object, e As ColumnClickEventArgs) _
                                             Handles data_list_A.ColumnClick
        data_A_listViewItemSorter.Column = e.Column
        data_list_A.Sort()
    End Sub
#End Region
#Region "データタブテーブルリストの表示"
    Private Sub Disp_tables_A()
        Dim table As DB_table
        Dim i As Integer
        ' Each item is added once all its cells are written, so a sorted list places it by its
        ' whole row.
        table_list_A.Items.Clear()
        If (m_tablelist_A.Count > 0) Then
            For i = 0 To m_tablelist_A.Count - 1
                table = m_tablelist_A(i)
                ' Numbers are zero-padded so their text orders the same way as their values. For
                ' example, T_NO 7 becomes "007" and a line count of 1234 becomes "0000001234".
                Dim newitem As New ListViewItem(table.T_NO.ToString("D3"))
                newitem.SubItems.Add(table.T_TABLE_CAT)
                newitem.SubItems.Add(table.T_TABLE_SCHEM)
                newitem.SubItems.Add(table.T_TABLE_NAME)
                newitem.SubItems.Add(table.T_TABLE_TYPE)
                newitem.SubItems.Add(table.T_REMARKS)
                newitem.SubItems.Add(table.T_linecounts.ToString("0000000000"))
                ' The item is added complete, with Checked set, because checking an item runs
                ' table_list_A_ItemChecked, which reads SubItems(3).
                newitem.Checked = table.T_checked
                table_list_A.Items.Add(newitem)
            Next
        End If
    End Sub
#End Region
#Region "データタブインデックスリストの表示"
    Private Sub Disp_indexes_A()
        Dim index As DB_index
        Dim i As Integer
        index_list_A.Items.Clear()
        If (m_indexlist_A.Count > 0) Then
            For i = 0 To m_indexlist_A.Count - 1
                index = m_indexlist_A(i)
                ' Writes one row per entry of m_indexlist_A, numbered with five digits, for
                ' example 12 as "00012".
                Dim newitem As New ListViewItem(index.I_NO.ToString("D5"))
                newitem.SubItems.Add(index.I_NON_UNIQUE.ToString())
                newitem.SubItems.Add(index.I_INDEX_NAME)
                newitem.SubItems.Add(index.I_TYPE.ToString())
                newitem.SubItems.Add(index.I_ORDINAL_POSITION.ToString())
                newitem.SubItems.Add(index.I_COLUMN_NAME)
                newitem.SubItems.Add(index.I_ASC_OR_DESC)
                index_list_A.Items.Add(newitem)
            Next
        End If
    End Sub
#End Region
#Region "データタブカラムリストの表示"
    Private Sub Disp_columns_A()
        Dim column As DB_column
        Dim i As Integer
        column_list_A.Items.Clear()
        If (m_columnlist_A.Count > 0) Then
            For i = 0 To m_columnlist_A.Count - 1
                column = m_columnlist_A(i)
                ' Cell order here fixes the SubItems(1) index that column_list_A_ItemChecked
                ' reads.
                Dim newitem As New ListViewItem(column.C_NO.ToString("D5"))
                newitem.SubItems.Add(column.C_COLUMN_NAME)
                newitem.SubItems.Add(column.C_DATA_TYPE.ToString())
                newitem.SubItems.Add(column.C_TYPE_NAME)
                newitem.SubItems.Add(column.C_COLUMN_SIZE.ToString())
                newitem.SubItems.Add(column.C_BUFFER_LENGTH.ToString())
                newitem.SubItems.Add(column.C_DECIMAL_DIGITS.ToString())
                newitem.SubItems.Add(column.C_NUM_PREC_RADIX.ToString())
                newitem.SubItems.Add(column.C_FRAMEWORK_TYPE)
                newitem.SubItems.Add(column.C_NULLABLE.ToString())
                newitem.SubItems.Add(column.C_REMARKS)
                newitem.SubItems.Add(column.C_COLUMN_DEF)
                newitem.SubItems.Add(column.C_SQL_DATA_TYPE.ToString())
                newitem.SubItems.Add(column.C_ORDINAL_POSITION.ToString())
                newitem.SubItems.Add(column.C_IS_NULLABLE)
                ' The item is added complete, with Checked set, because checking an item runs
                ' column_list_A_ItemChecked, which reads SubItems(1).
                newitem.Checked = column.C_checked
                column_list_A.Items.Add(newitem)
            Next
        End If
    End Sub
#End Region
#Region "データタブSQLの表示"
    Private Sub Disp_SQLstr_A()
        ' Shows the script last built by set_SQLALTER_A, or whatever Init_table_A left after a
        ' clear.
        SQLALTER_A.Text = m_SQLALTER_A
    End Sub
#End Region
#Region "データタブデータの表示"
    ''' <summary>
    ''' Rebuilds the data view from a live query each time. It opens m_dbcn_A, reads the rows and
    ''' closes the connection again. With no table selected the view is left empty and no connection
    ''' is made.
    ''' </summary>
    Private Sub Disp_data_A()
        Dim mycolumn As DB_column
        Dim mydbd_type As DBd_type
        Dim sqlstr As String
        Dim i, j As Integer             ' カウンター
        Dim myreader As OdbcDataReader  ' データリーダーオブジェクト
        Dim dt_str As String            ' データ内容（文字表現）
        Dim errorstr As String = ""
        data_list_A.Columns.Clear()
        data_list_A.Items.Clear()
        If (m_tablename_A = "") Then
            Exit Sub
        End If
        ' A failed open shows the error text and leaves the view empty.
        If (DBopen(m_dbcn_A, m_DB_A.connectstr, False, errorstr) = False) Then
            MessageBox.Show(errorstr, "メッセージ")
            Exit Sub
        End If
        '　テーブルをOPENする
        If (rbtn_top100_A.Checked = True) Then
            sqlstr = "SELECT TOP 100 * FROM [" & Replace(m_tablename_A, "]", "]]") & "]"
            sqlstr &= set_orderby_A(m_tablename_A)
        Else
            sqlstr = "SELECT * FROM [" & Replace(m_tablename_A, "]", "]]") & "]"
            sqlstr &= set_orderby_A(m_tablename_A)
        End If
        myreader = DBread(m_dbcn_A, sqlstr, False)  ' OdbcDataReader オブジェクトを取得
        ' If no reader comes back, the connection is closed and the view stays without columns or
        ' rows.
        If (myreader Is Nothing = True) Then
            m_dbcn_A.Close()
            Exit Sub
        End If
        With data_list_A.Columns
            ' The first column holds a running row number. Each result field then gets a column
            ' headed by its field name.
            .Add("NO.", 60, HorizontalAlignment.Left)
            If myreader.FieldCount > 0 Then
                For i = 0 To myreader.FieldCount - 1
                    .Add(myreader.GetName(i), 80, HorizontalAlignment.Left)
                Next
            End If
        End With
        i = 0
        While myreader.Read()
            ' Rows are numbered from 1 in eight digits, for example the third row as "00000003".
            Dim newitem As New ListViewItem((i + 1).ToString("D8"))
            For j = 0 To myreader.FieldCount - 1
                ' The field's type name from A's column list, together with A's database code,
                ' picks a type class.
                mycolumn = get_column_A(myreader.GetName(j))
                mydbd_type = get_DB_データ型(m_DB_A.database, mycolumn.C_TYPE_NAME)
                ' The null check comes first, so a null in a class-5 column still shows "Null".
                If IsDBNull(myreader.GetValue(j)) Then
                    dt_str = "Null"
                Else
                    Select Case mydbd_type.type_class
                        Case 5 ' バイナリ
                            dt_str = "表示不可"
                        Case Else
                            dt_str = myreader.GetValue(j).ToString
                    End Select
                End If
                newitem.SubItems.Add(dt_str)
            Next
            data_list_A.Items.Add(newitem)
            i += 1
        End While
        myreader.Close()
        myreader = Nothing
        m_dbcn_A.Close()
        ' Stores how many rows were actually shown, which is at most 100 when the TOP 100 option
        ' is on.
        m_DB_A.data_counter = data_list_A.Items.Count
    End Sub
    ''' <summary>
    ''' Builds the ORDER BY clause from m_indexlist_A, the current table's index entries. Only
    ''' entries approved by first_unique_column are used, in list order. For example, two such
    ''' columns c1 and c2 give " ORDER BY [c1],[c2]". With none, an empty string is returned and the
    ''' query has no ORDER BY.
    ''' </summary>
    Private Function set_orderby_A(ByVal tablename As String) As String
        Dim myindex As DB_index
        Dim retstr As String = ""
        Dim i, j As Integer
        Dim s_chk As Boolean = False
        If m_indexlist_A.Count > 0 Then
            j = 0
            For i = 0 To m_indexlist_A.Count - 1
                myindex = m_indexlist_A(i)
                ' A column of several unique entries is written once, at its first entry.
                If first_unique_column(m_indexlist_A, i) Then
                    If s_chk = False Then
                        retstr &= " ORDER BY "
                    End If
                    ' j counts the columns already written so that commas go only between them,
                    ' and s_chk makes sure the prefix is written once.
                    If j > 0 Then
                        retstr &= ","
                    End If
                    retstr &= "[" & Replace(myindex.I_COLUMN_NAME, "]", "]]") & "]"
                    j += 1
                    s_chk = True
                End If
            Next
        End If
        Return retstr
    End Function
#End Region
#Region "データタブのボタン処理"
    Private Sub btn_sqlcopy_A_Click(sender As Object, e As EventArgs) _
                         Handles btn_sqlcopy_A.Click
        'SQLをクリップボードにコピーする
        If SQLALTER_A.Text <> "" Then
            Clipboard.Clear()
            Clipboard.SetText(SQLALTER_A.Text)
        End If
    End Sub

#End Region
#Region "データタブのイベント処理"
    Private Sub database_B_GotFocus(sender As Object, e As EventArgs) _
                         Handles database_B.GotFocus
        ' The B-side handlers from here on follow the A pattern, using m_DB_B, chb_edit_B and
        ' Disp_DBdef_B.
        m_Scrn_status.curitem = database_B
    End Sub
    Private Sub database_B_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles database_B.Validating
        ' Unchanged text is a no-op. Otherwise the code is stored, the string is rebuilt unless
        ' manual editing is on, and the B fields are redrawn.
        If database_B.Text = m_DB_B.database Then
        Else
            m_DB_B.database = database_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub
    Private Sub database_B_LostFocus(sender As Object, e As EventArgs) _
                         Handles database_B.LostFocus
        m_Scrn_status.preitem = database_B
    End Sub

    ''' <summary>
    ''' Same mapping as DBbox_A. A SelectedIndex of -1 blanks database_B.Text.
    ''' </summary>
    Private Sub DBbox_B_SelectedIndexChanged(sender As Object, e As EventArgs) _
                         Handles DBbox_B.SelectedIndexChanged
        If DBbox_B.SelectedIndex = 0 Then
            database_B.Text = "A"
        ElseIf DBbox_B.SelectedIndex = 1 Then
            database_B.Text = "S"
        ElseIf DBbox_B.SelectedIndex = 2 Then
            database_B.Text = "O"
        ElseIf DBbox_B.SelectedIndex = 3 Then
            database_B.Text = "M"
        ElseIf DBbox_B.SelectedIndex = 4 Then
            database_B.Text = "P"
        ElseIf DBbox_B.SelectedIndex = -1 Then
            database_B.Text = ""
        End If
        ' As with A, the list choice goes straight into m_DB_B because it does not pass through
        ' database_B_Validating.
        m_DB_B.database = database_B.Text
        If chb_edit_B.Checked = False Then
            m_DB_B.Set_connectstr()
        End If
        Disp_DBdef_B()
    End Sub
    Private Sub odbc_driver_B_GotFocus(sender As Object, e As EventArgs) _
                     Handles odbc_driver_B.GotFocus
        m_Scrn_status.curitem = odbc_driver_B
    End Sub
    Private Sub odbc_driver_B_Validating(sender As Object, e As CancelEventArgs) _
                                     Handles odbc_driver_B.Validating
        ' Same write-back rule as database_B_Validating, applied to the driver field.
        If odbc_driver_B.Text = m_DB_B.odbc_driver Then
        Else
            m_DB_B.odbc_driver = odbc_driver_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub
    Private Sub odbc_driver_B_LostFocus(sender As Object, e As EventArgs) _
                             Handles odbc_driver_B.LostFocus
        m_Scrn_status.preitem = odbc_driver_B
    End Sub

    Private Sub DBsource_B_GotFocus(sender As Object, e As EventArgs) _
                             Handles DBsource_B.GotFocus
        ' Records the B source field as the current control, as the other GotFocus handlers do.
        m_Scrn_status.curitem = DBsource_B
    End Sub

#End Region

End Class
