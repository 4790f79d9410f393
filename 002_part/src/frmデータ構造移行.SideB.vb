' Holds the B-side connection editing and display handlers of a form that compares two ODBC
' databases, A and B, plus the shared mode switches and run button that drive structure or data
' migration between them. Edits to the B connection fields update m_DB_B, rebuild its connection
' string unless manual editing is on, and redisplay it. Connecting or picking a table reloads the
' table, index, column and data lists, and re-compares the A side against B when A has tables. The
' Disp_* routines raise m_Scrn_status.displaying while they rebuild a list, and the mode radio
' handlers return early while it is raised. set_btn runs after each state change so the run button
' reflects the current connections and checked A tables.
Option Explicit On

Imports dblib.dbbase
Imports gplib
Imports gplib.gpbase

Partial Public Class frmデータ構造移行
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds column_list_A from m_columnlist_A in list order, one row per column and one subitem
    ''' per metadata field; with an empty list it only clears the view.
    ''' </summary>
    Private Sub Disp_columns_A()
        m_Scrn_status.displaying = True
        column_list_A.Items.Clear()

        Dim R As DB_column
        If m_columnlist_A.Count > 0 Then
            For c As Integer = 0 To m_columnlist_A.Count - 1
                R = m_columnlist_A.Item(c)
                ' Zero padding to five digits keeps a text sort of this column in numeric order,
                ' for example 7 becomes 00007.
                Dim newitem As New ListViewItem(R.C_NO.ToString("D5"))
                newitem.SubItems.Add(R.C_COLUMN_NAME)
                newitem.SubItems.Add(R.C_DATA_TYPE.ToString)
                newitem.SubItems.Add(R.C_TYPE_NAME)
                newitem.SubItems.Add(R.C_COLUMN_SIZE.ToString)
                newitem.SubItems.Add(R.C_BUFFER_LENGTH.ToString)
                newitem.SubItems.Add(R.C_DECIMAL_DIGITS.ToString)
                newitem.SubItems.Add(R.C_NUM_PREC_RADIX.ToString)
                newitem.SubItems.Add(R.C_FRAMEWORK_TYPE)
                newitem.SubItems.Add(R.C_NULLABLE.ToString)
                newitem.SubItems.Add(R.C_REMARKS)
                newitem.SubItems.Add(R.C_COLUMN_DEF)
                newitem.SubItems.Add(R.C_SQL_DATA_TYPE.ToString)
                newitem.SubItems.Add(R.C_ORDINAL_POSITION.ToString)
                newitem.SubItems.Add(R.C_IS_NULLABLE)
                ' The check mark comes from the stored C_checked flag, so the list always shows
                ' the state kept in m_columnlist_A rather than any earlier check in the view.
                newitem.Checked = R.C_checked
                column_list_A.Items.Add(newitem)
            Next
        End If

        m_Scrn_status.displaying = False
    End Sub

    ''' <summary>
    ''' Reloads the data grid for the table in m_tablename_A: it clears columns and rows, opens the
    ''' A connection, runs the query and fills one row per record. With no table name it only clears
    ''' the grid, and data_counter keeps its previous value.
    ''' </summary>
    Private Sub Disp_data_A()
        m_Scrn_status.displaying = True
        data_list_A.Columns.Clear()
        data_list_A.Items.Clear()

        Dim sql As String
        ' An empty table name skips the query, the connection close and the row count update.
        If m_tablename_A <> "" Then
            If DBopen(m_dbcn_A, m_DB_A.connectstr, False, "") Then
                If rbtn_top100_A.Checked Then
                    ' Doubling any ']' in the name keeps it inside the bracket quotes, so a table
                    ' named a]b becomes [a]]b]; the ORDER BY text from set_orderby_A is appended
                    ' after the closing bracket.
                    sql = "SELECT TOP 100 * FROM [" & m_tablename_A.Replace("]", "]]") & "]" & set_orderby_A(m_tablename_A)
                Else
                    ' Without TOP 100 every row is read, which is why the select-all handler shows
                    ' a wait dialog first.
                    sql = "SELECT * FROM [" & m_tablename_A.Replace("]", "]]") & "]" & set_orderby_A(m_tablename_A)
                End If
                Dim dr As System.Data.Odbc.OdbcDataReader = DBread(m_dbcn_A, sql, False)
                If dr IsNot Nothing Then
                    Dim R As dblib.dbbase.DB_column
                    Dim D As DBd_type
                    Dim buf As String

                    ' The first grid column holds the running row number, so each result field
                    ' lands one grid column to the right of its reader index.
                    data_list_A.Columns.Add("NO.", 60, HorizontalAlignment.Left)
                    ' Field名をListボックスに設定
                    If dr.FieldCount > 0 Then
                        For C As Integer = 0 To dr.FieldCount - 1
                            data_list_A.Columns.Add(dr.GetName(C), 80, HorizontalAlignment.Left)
                        Next
                    End If
                    ' データをListボックスに設定
                    Dim count As Integer = 0
                    Do While dr.Read
                        ' Row numbers start at 1 and are padded to eight digits, so the first row
                        ' shows 00000001 and sorts correctly as text.
                        Dim newitem As New ListViewItem((count + 1).ToString("D8"))
                        For C As Integer = 0 To dr.FieldCount - 1
                            ' The column definition and its type class are looked up by field name
                            ' for every cell of every row, so this cost grows with rows times
                            ' fields.
                            R = get_column_A(dr.GetName(C))
                            D = get_DB_データ型(m_DB_A.database, R.C_TYPE_NAME)
                            ' A database null is shown as the word Null, while a binary value is
                            ' not converted and shows a fixed cannot-display label instead.
                            If IsDBNull(dr.GetValue(C)) Then
                                buf = "Null"
                            Else
                                If D.type_class = typetype.バイナリデータ Then
                                    buf = "表示不可"
                                Else
                                    buf = dr.GetValue(C).ToString
                                End If
                            End If
                            ' Field C goes into subitem C+1 because subitem 0 is the row number.
                            ' The row is added to the list once complete, since a sorted list
                            ' places a row as it is added.
                            newitem.SubItems.Add(buf)
                        Next
                        data_list_A.Items.Add(newitem)
                        count += 1
                    Loop
                    dr.Close()
                    dr = Nothing
                End If
            End If
            ' The connection is closed here whether or not the open succeeded.
            m_dbcn_A.Close()
            ' data_counter records how many rows were actually loaded, which is at most 100 in
            ' top-100 mode.
            m_DB_A.data_counter = data_list_A.Items.Count
        End If
        m_Scrn_status.displaying = False
    End Sub

    ''' <summary>
    ''' curitem and preitem record which B field holds focus and which one last lost it.
    ''' </summary>
    Private Sub database_B_GotFocus(sender As Object, e As EventArgs) Handles database_B.GotFocus
        m_Scrn_status.curitem = database_B
    End Sub

    Private Sub database_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles database_B.Validating
        ' The stored value changes only when the text really differs, so tabbing through an
        ' unchanged field does not rebuild the connection string.
        If database_B.Text <> m_DB_B.database Then
            m_DB_B.database = database_B.Text
            ' While chb_edit_B is checked the connection string is being edited by hand, so field
            ' changes are stored without overwriting it.
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub


    Private Sub database_B_LostFocus(sender As Object, e As EventArgs) Handles database_B.LostFocus
        m_Scrn_status.preitem = database_B
    End Sub

    ''' <summary>
    ''' Maps the chosen database kind to a one-letter code in database_B and stores it; an index
    ''' above 4 leaves the current text in place but still stores it and redisplays.
    ''' </summary>
    Private Sub DBbox_B_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DBbox_B.SelectedIndexChanged
        ' A SelectedIndex of -1 (no kind chosen) blanks database_B.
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
        ' Unlike the Validating handlers, this stores and redisplays on every selection change,
        ' even when the code is unchanged.
        m_DB_B.database = database_B.Text
        If chb_edit_B.Checked = False Then
            m_DB_B.Set_connectstr()
        End If
        Disp_DBdef_B()
    End Sub

    Private Sub odbc_driver_B_GotFocus(sender As Object, e As EventArgs) Handles odbc_driver_B.GotFocus
        m_Scrn_status.curitem = odbc_driver_B
    End Sub

    ''' <summary>
    ''' Follows the same store, rebuild-unless-manual, redisplay sequence as the other B connection
    ''' fields.
    ''' </summary>
    Private Sub odbc_driver_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles odbc_driver_B.Validating
        If odbc_driver_B.Text <> m_DB_B.odbc_driver Then
            m_DB_B.odbc_driver = odbc_driver_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub

    Private Sub odbc_driver_B_LostFocus(sender As Object, e As EventArgs) Handles odbc_driver_B.LostFocus
        m_Scrn_status.preitem = odbc_driver_B
    End Sub

    Private Sub DBsource_B_GotFocus(sender As Object, e As EventArgs) Handles DBsource_B.GotFocus
        m_Scrn_status.curitem = DBsource_B
    End Sub

    ''' <summary>
    ''' File dropping is offered only while the database code is A; for any other code the drag
    ''' effect is left as it was.
    ''' </summary>
    Private Sub DBsource_B_DragEnter(sender As Object, e As DragEventArgs) Handles DBsource_B.DragEnter
        If database_B.Text = "A" Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    Private Sub DBsource_B_DragDrop(sender As Object, e As DragEventArgs) Handles DBsource_B.DragDrop
        ' Only the first dropped file path is used when several files are dropped.
        DBsource_B.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString
        ' A drop does not pass through Validating, so this repeats the change check and connection
        ' string rebuild itself.
        If DBsource_B.Text <> m_DB_B.DBsource Then
            m_DB_B.DBsource = DBsource_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub
    ''' <summary>
    ''' Typed changes to the data source path take the same route as a dropped file.
    ''' </summary>
    Private Sub DBsource_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles DBsource_B.Validating
        If DBsource_B.Text <> m_DB_B.DBsource Then
            m_DB_B.DBsource = DBsource_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub

    Private Sub DBsource_B_LostFocus(sender As Object, e As EventArgs) Handles DBsource_B.LostFocus
        m_Scrn_status.preitem = DBsource_B
    End Sub

    Private Sub server_name_B_GotFocus(sender As Object, e As EventArgs) Handles server_name_B.GotFocus
        m_Scrn_status.curitem = server_name_B
    End Sub

    ''' <summary>
    ''' A new server name is stored and, outside manual mode, folded into a rebuilt connection
    ''' string.
    ''' </summary>
    Private Sub server_name_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles server_name_B.Validating
        If server_name_B.Text <> m_DB_B.server_name Then
            m_DB_B.server_name = server_name_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub

    Private Sub server_name_B_LostFocus(sender As Object, e As EventArgs) Handles server_name_B.LostFocus
        m_Scrn_status.preitem = server_name_B
    End Sub

    Private Sub database_name_B_GotFocus(sender As Object, e As EventArgs) Handles database_name_B.GotFocus
        m_Scrn_status.curitem = database_name_B
    End Sub

    ''' <summary>
    ''' Same change check as the other fields, applied to the database name.
    ''' </summary>
    Private Sub database_name_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles database_name_B.Validating
        If database_name_B.Text <> m_DB_B.database_name Then
            m_DB_B.database_name = database_name_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub

    Private Sub database_name_B_LostFocus(sender As Object, e As EventArgs) Handles database_name_B.LostFocus
        m_Scrn_status.preitem = database_name_B
    End Sub

    Private Sub userID_B_GotFocus(sender As Object, e As EventArgs) Handles userID_B.GotFocus
        m_Scrn_status.curitem = userID_B
    End Sub

    ''' <summary>
    ''' Same change check as the other fields, applied to the user ID.
    ''' </summary>
    Private Sub userID_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles userID_B.Validating
        If userID_B.Text <> m_DB_B.userID Then
            m_DB_B.userID = userID_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub

    Private Sub userID_B_LostFocus(sender As Object, e As EventArgs) Handles userID_B.LostFocus
        m_Scrn_status.preitem = userID_B
    End Sub

    Private Sub password_B_GotFocus(sender As Object, e As EventArgs) Handles password_B.GotFocus
        m_Scrn_status.curitem = password_B
    End Sub

    ''' <summary>
    ''' The password is kept in m_DB_B like the other fields and goes into the rebuilt connection
    ''' string unless manual editing is on.
    ''' </summary>
    Private Sub password_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles password_B.Validating
        If password_B.Text <> m_DB_B.password Then
            m_DB_B.password = password_B.Text
            If chb_edit_B.Checked = False Then
                m_DB_B.Set_connectstr()
            End If
            Disp_DBdef_B()
        End If
    End Sub

    Private Sub password_B_LostFocus(sender As Object, e As EventArgs) Handles password_B.LostFocus
        m_Scrn_status.preitem = password_B
    End Sub

    ''' <summary>
    ''' Turning manual editing on or off only records the flag and redisplays; it does not rebuild
    ''' the connection string at that point.
    ''' </summary>
    Private Sub chb_edit_B_CheckedChanged(sender As Object, e As EventArgs) Handles chb_edit_B.CheckedChanged
        If chb_edit_B.Checked <> m_DB_B.chb_edit Then
            m_DB_B.chb_edit = chb_edit_B.Checked
            Disp_DBdef_B()
        End If
    End Sub

    ''' <summary>
    ''' A typed connection string is stored as is, with no rebuild and no redisplay.
    ''' </summary>
    Private Sub connectstr_B_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles connectstr_B.Validating
        If connectstr_B.Text <> m_DB_B.connectstr Then
            m_DB_B.connectstr = connectstr_B.Text
        End If
    End Sub

    ''' <summary>
    ''' Resets the B database and table state, redraws every B view, restores the default tab
    ''' titles, recomputes the run button and returns focus to the first input field.
    ''' </summary>
    Private Sub btn_clear_B_Click(sender As Object, e As EventArgs) Handles btn_clear_B.Click
        Init_database_B()
        Init_table_B()
        Disp_DBdef_B()
        Disp_tables_B()
        Disp_indexes_B()
        Disp_columns_B()
        Disp_data_B()
        main_tab.TabPages.Item(2).Text = "Index"
        main_tab.TabPages.Item(3).Text = "ColumnS"
        main_tab.TabPages.Item(4).Text = "Data"
        set_btn()
        Me.ActiveControl = m_Scrn_status.firstitem
    End Sub

    ''' <summary>
    ''' Connects to B and reloads everything that depends on it, re-comparing the A side when A
    ''' already has tables.
    ''' </summary>
    Private Sub btn_connect_B_Click(sender As Object, e As EventArgs) Handles btn_connect_B.Click
        Dim msgwait As New msgwaiting
        msgwait.lab_processing.Text = prog_name & " 接続確認中！"
        ' DoEvents lets the wait dialog paint before the form is disabled and the slow connection
        ' work starts.
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        ' Both sides go back to top-100 mode so the reloads below read at most 100 rows; setting
        ' Checked in code raises CheckedChanged, not Click, so the radio Click handlers do not
        ' also reload here.
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True
        If DB_connect_B() Then
            main_tab.TabPages.Item(2).Text = "Index"
            main_tab.TabPages.Item(3).Text = "Columns"
            main_tab.TabPages.Item(4).Text = "Data"
            ' The B table list is shown before the table state is reset, so the index, column and
            ' data views below start from no selected table.
            Disp_tables_B()
            Init_table_B()
            Disp_indexes_B()
            Disp_columns_B()
            Disp_data_B()
            ' A is compared and redrawn only when A holds tables, since the comparison runs over
            ' A's table list.
            If m_tablelist_A.Count > 0 Then
                compare_tablelist_A2B()
                Disp_tables_A()
                Init_table_A()
                Disp_indexes_A()
                Disp_columns_A()
                Disp_data_A()
            End If
            ' The table tab is selected when either side has tables; on failure the same rule
            ' falls back to the first tab.
            If m_tablelist_A.Count > 0 Or m_tablelist_B.Count > 0 Then
                main_tab.SelectedIndex = 1
            End If
        Else
            ' On a failed connection the message prepared in m_mainmsg is shown in the status
            ' label.
            mainmsg_lab.Text = m_mainmsg
            If m_tablelist_A.Count > 0 Or m_tablelist_B.Count > 0 Then
                main_tab.SelectedIndex = 1
            Else
                main_tab.SelectedIndex = 0
            End If
        End If
        ' The run button is recomputed after the connection attempt, since it needs both
        ' connection states.
        set_btn()
        Me.Enabled = True
        msgwait.Close()
    End Sub

    ''' <summary>
    ''' Clicking a header makes that column the sort key and re-sorts the table list.
    ''' </summary>
    Private Sub table_list_B_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles table_list_B.ColumnClick
        table_B_listViewItemSorter.Column = e.Column
        table_list_B.Sort()
    End Sub

    ''' <summary>
    ''' Loading a table on B also loads the same-named table on A when A has it, so both sides can
    ''' be compared.
    ''' </summary>
    Private Sub table_list_B_SelectedIndexChanged(sender As Object, e As EventArgs) Handles table_list_B.SelectedIndexChanged
        Dim msgwait As New msgwaiting
        msgwait.lab_processing.Text = prog_name
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True
        ' This event also fires when the selection is cleared; in that case m_tablename_B keeps
        ' the previous table and the views below reload it.
        If table_list_B.SelectedItems.Count > 0 Then
            Dim item As ListViewItem = table_list_B.SelectedItems(0)
            ' SubItems(3) is the table name column as built by Disp_tables_B, after the number,
            ' catalog and schema.
            m_tablename_B = item.SubItems(3).Text
            main_tab.TabPages.Item(2).Text = m_tablename_B & "-Index"
            main_tab.TabPages.Item(3).Text = m_tablename_B & "-Columns"
            main_tab.TabPages.Item(4).Text = m_tablename_B
            set_table_def_B()
        End If
        ' When A has no table of that name, the A table state is reset, so the A views are redrawn
        ' empty.
        If table_exist_chk(m_tablelist_A, m_tablename_B) Then
            compare_table(m_tablename_B)
            Disp_indexes_A()
            Disp_columns_A()
            Disp_data_A()
        Else
            Init_table_A()
            Disp_indexes_A()
            Disp_columns_A()
            Disp_data_A()
        End If
        Disp_indexes_B()
        Disp_columns_B()
        Disp_data_B()
        ' The status label shows gr_message as it stands after the comparison and loads.
        mainmsg_lab.Text = gr_message
        ' The view switches to the data tab only when a table is actually selected.
        If table_list_B.SelectedItems.Count > 0 Then
            main_tab.SelectedIndex = 4
        End If
        Me.Enabled = True
        msgwait.Close()
    End Sub

    ''' <summary>
    ''' Sets the clicked column as the index list sort key and re-sorts.
    ''' </summary>
    Private Sub index_list_B_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles index_list_B.ColumnClick
        index_B_listViewItemSorter.Column = e.Column
        index_list_B.Sort()
    End Sub

    ''' <summary>
    ''' Checking a column row is reverted unless the stored column is checked, so checks can only
    ''' show the state kept in m_columnlist_B; unchecking is not reverted.
    ''' </summary>
    Private Sub column_list_B_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles column_list_B.ItemChecked
        If e.Item.Checked Then
            Dim item As ListViewItem = column_list_B.Items(e.Item.Index)
            ' The row's column name, found in SubItems(1), is used to find its position in
            ' m_columnlist_B.
            Dim col As Integer = get_column_index(m_columnlist_B, item.SubItems(1).Text)
            If item.Checked <> m_columnlist_B.Item(col).C_checked Then
                ' Setting Checked to False here raises ItemChecked again, but that call skips the
                ' branch because the item is no longer checked.
                item.Checked = m_columnlist_B.Item(col).C_checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the clicked column as the column list sort key and re-sorts.
    ''' </summary>
    Private Sub column_list_B_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles column_list_B.ColumnClick
        column_B_listViewItemSorter.Column = e.Column
        column_list_B.Sort()
    End Sub

    ''' <summary>
    ''' Sets the clicked column as the data grid sort key and re-sorts.
    ''' </summary>
    Private Sub data_list_B_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles data_list_B.ColumnClick
        data_B_listViewItemSorter.Column = e.Column
        data_list_B.Sort()
    End Sub

    ''' <summary>
    ''' Rebuilds table_list_B from m_tablelist_B; the subitem order fixed here is the one
    ''' table_list_B_SelectedIndexChanged relies on.
    ''' </summary>
    Private Sub Disp_tables_B()
        m_Scrn_status.displaying = True
        table_list_B.Items.Clear()

        Dim R As DB_table
        If m_tablelist_B.Count > 0 Then
            For c As Integer = 0 To m_tablelist_B.Count - 1
                R = m_tablelist_B.Item(c)
                Dim newitem As New ListViewItem(R.T_NO.ToString("D3"))
                newitem.SubItems.Add(R.T_TABLE_CAT)
                newitem.SubItems.Add(R.T_TABLE_SCHEM)
                newitem.SubItems.Add(R.T_TABLE_NAME)
                newitem.SubItems.Add(R.T_TABLE_TYPE)
                newitem.SubItems.Add(R.T_REMARKS)
                ' Row counts are padded to ten digits so a text sort ranks them by size, for
                ' example 42 becomes 0000000042.
                newitem.SubItems.Add(R.T_linecounts.ToString("0000000000"))
                table_list_B.Items.Add(newitem)
            Next
        End If

        m_Scrn_status.displaying = False
    End Sub
    ''' <summary>
    ''' Rebuilds index_list_B from m_indexlist_B, one row per index entry in list order.
    ''' </summary>
    Private Sub Disp_indexes_B()
        m_Scrn_status.displaying = True
        index_list_B.Items.Clear()

        Dim R As DB_index
        If m_indexlist_B.Count > 0 Then
            For c As Integer = 0 To m_indexlist_B.Count - 1
                R = m_indexlist_B.Item(c)
                Dim newitem As New ListViewItem(R.I_NO.ToString("D5"))
                newitem.SubItems.Add(R.I_NON_UNIQUE.ToString)
                newitem.SubItems.Add(R.I_INDEX_NAME)
                newitem.SubItems.Add(R.I_TYPE.ToString)
                newitem.SubItems.Add(R.I_ORDINAL_POSITION.ToString)
                newitem.SubItems.Add(R.I_COLUMN_NAME)
                newitem.SubItems.Add(R.I_ASC_OR_DESC)
                index_list_B.Items.Add(newitem)
            Next
        End If

        m_Scrn_status.displaying = False
    End Sub

    ''' <summary>
    ''' Rebuilds column_list_B from m_columnlist_B, one row per column in list order.
    ''' </summary>
    Private Sub Disp_columns_B()
        m_Scrn_status.displaying = True
        column_list_B.Items.Clear()

        Dim R As DB_column
        If m_columnlist_B.Count > 0 Then
            For c As Integer = 0 To m_columnlist_B.Count - 1
                R = m_columnlist_B.Item(c)
                ' The five-digit padding keeps column numbers in numeric order under a text sort.
                Dim newitem As New ListViewItem(R.C_NO.ToString("D5"))
                newitem.SubItems.Add(R.C_COLUMN_NAME)
                newitem.SubItems.Add(R.C_DATA_TYPE.ToString)
                newitem.SubItems.Add(R.C_TYPE_NAME)
                newitem.SubItems.Add(R.C_COLUMN_SIZE.ToString)
                newitem.SubItems.Add(R.C_BUFFER_LENGTH.ToString)
                newitem.SubItems.Add(R.C_DECIMAL_DIGITS.ToString)
                newitem.SubItems.Add(R.C_NUM_PREC_RADIX.ToString)
                newitem.SubItems.Add(R.C_FRAMEWORK_TYPE)
                newitem.SubItems.Add(R.C_NULLABLE.ToString)
                newitem.SubItems.Add(R.C_REMARKS)
                newitem.SubItems.Add(R.C_COLUMN_DEF)
                newitem.SubItems.Add(R.C_SQL_DATA_TYPE.ToString)
                newitem.SubItems.Add(R.C_ORDINAL_POSITION.ToString)
                newitem.SubItems.Add(R.C_IS_NULLABLE)
                ' The item is added complete, with Checked set, because
                ' column_list_B_ItemChecked reads SubItems(1) to find the column by name.
                newitem.Checked = R.C_checked
                column_list_B.Items.Add(newitem)
            Next
        End If

        m_Scrn_status.displaying = False
    End Sub

    ''' <summary>
    ''' Reloads the B data grid for m_tablename_B the same way Disp_data_A does for A, using the B
    ''' connection and set_orderby_B.
    ''' </summary>
    Private Sub Disp_data_B()
        m_Scrn_status.displaying = True
        data_list_B.Columns.Clear()
        data_list_B.Items.Clear()

        Dim sql As String
        ' With no table name the grid stays cleared and data_counter is left unchanged.
        If m_tablename_B <> "" Then
            If DBopen(m_dbcn_B, m_DB_B.connectstr, False, "") Then
                If rbtn_top100_B.Checked Then
                    ' Any ']' in the table name is doubled so the name stays inside the bracket
                    ' quotes.
                    sql = "SELECT TOP 100 * FROM [" & m_tablename_B.Replace("]", "]]") & "]" & set_orderby_B(m_tablename_B)
                Else
                    sql = "SELECT * FROM [" & m_tablename_B.Replace("]", "]]") & "]" & set_orderby_B(m_tablename_B)
                End If
                Dim dr As System.Data.Odbc.OdbcDataReader = DBread(m_dbcn_B, sql, False)
                If dr IsNot Nothing Then
                    Dim R As dblib.dbbase.DB_column
                    Dim D As DBd_type
                    Dim buf As String

                    ' Column 0 is the running row number, so result field C becomes grid column
                    ' C+1.
                    data_list_B.Columns.Add("NO.", 60, HorizontalAlignment.Left)
                    ' Field名をListボックスに設定
                    If dr.FieldCount > 0 Then
                        For C As Integer = 0 To dr.FieldCount - 1
                            data_list_B.Columns.Add(dr.GetName(C), 80, HorizontalAlignment.Left)
                        Next
                    End If
                    ' データをListボックスに設定
                    Dim count As Integer = 0
                    Do While dr.Read
                        Dim newitem As New ListViewItem((count + 1).ToString("D8"))
                        For C As Integer = 0 To dr.FieldCount - 1
                            ' Each cell's type class is found from the column's type name in
                            ' m_columnlist_B, so binary columns show a fixed label instead of
                            ' their value.
                            R = get_column_B(dr.GetName(C))
                            D = get_DB_データ型(m_DB_B.database, R.C_TYPE_NAME)
                            If IsDBNull(dr.GetValue(C)) Then
                                buf = "Null"
                            Else
                                If D.type_class = typetype.バイナリデータ Then
                                    buf = "表示不可"
                                Else
                                    buf = dr.GetValue(C).ToString
                                End If
                            End If
                            ' Subitem 0 is the row number, so field C lands in subitem C+1, and
                            ' the row is added only once it is complete.
                            newitem.SubItems.Add(buf)
                        Next
                        data_list_B.Items.Add(newitem)
                        count += 1
                    Loop
                    dr.Close()
                    dr = Nothing
                End If
            End If
            ' The B connection is closed even when the open did not succeed.
            m_dbcn_B.Close()
            ' The row count stored is what was loaded, so at most 100 rows in top-100 mode.
            m_DB_B.data_counter = data_list_B.Items.Count
        End If
        m_Scrn_status.displaying = False
    End Sub

    ''' <summary>
    ''' Switching back to top-100 mode reloads at once without a wait dialog, since at most 100 rows
    ''' are read.
    ''' </summary>
    Private Sub rbtn_top100_A_Click(sender As Object, e As EventArgs) Handles rbtn_top100_A.Click
        If rbtn_top100_A.Checked = True Then
            Disp_data_A()
        End If
    End Sub
    Private Sub rbtn_selectall_A_Click(sender As Object, e As EventArgs) Handles rbtn_selectall_A.Click
        ' A full read can be long, so it runs only when a table is selected and behind a wait
        ' dialog with the form disabled.
        If rbtn_selectall_A.Checked = True And m_tablename_A <> "" Then
            Dim msgwait As New msgwaiting
            msgwait.lab_processing.Text = prog_name & " 読込み中！"
            msgwait.Show()
            Application.DoEvents()
            Me.Enabled = False
            Disp_data_A()
            msgwait.Close()
            Me.Enabled = True
        End If
    End Sub

    Private Sub rbtn_top100_B_Click(sender As Object, e As EventArgs) Handles rbtn_top100_B.Click
        If rbtn_top100_B.Checked = True Then
            Disp_data_B()
        End If
    End Sub

    ''' <summary>
    ''' Same full-read path as on A, applied to the B grid.
    ''' </summary>
    Private Sub rbtn_selectall_B_Click(sender As Object, e As EventArgs) Handles rbtn_selectall_B.Click
        If rbtn_selectall_B.Checked = True And m_tablename_B <> "" Then
            Dim msgwait As New msgwaiting
            msgwait.lab_processing.Text = prog_name & " 読込み中！"
            msgwait.Show()
            Application.DoEvents()
            Me.Enabled = False
            Disp_data_B()
            Me.Enabled = True
            msgwait.Close()
        End If
    End Sub

    ''' <summary>
    ''' Switches to structure mode and re-compares the table lists; it is ignored while a list is
    ''' being rebuilt.
    ''' </summary>
    Private Sub rbtn_構造_Click(sender As Object, e As EventArgs) Handles rbtn_構造.Click
        If m_Scrn_status.displaying Then
            Exit Sub
        End If
        ' sw_構造 and sw_データ are always left opposite to each other.
        sw_構造 = rbtn_構造.Checked
        If sw_構造 Then
            sw_データ = False
        Else
            sw_データ = True
        End If
        Dim msgwait As New msgwaiting
        msgwait.lab_processing.Text = prog_name & " 確認中！"
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        ' The A table list is re-compared and redrawn because the comparison result depends on the
        ' selected mode.
        compare_tablelist_A2B()
        Disp_tables_A()
        Me.Enabled = True
        msgwait.Close()
        set_btn()
    End Sub

    ''' <summary>
    ''' Switches to data mode and re-compares the table lists; it returns at once while a list is
    ''' being rebuilt.
    ''' </summary>
    Private Sub rbtn_データ_Click(sender As Object, e As EventArgs) Handles rbtn_データ.Click
        If m_Scrn_status.displaying Then
            Exit Sub
        End If
        ' displaying is raised while the mode flags change, then lowered before the comparison so
        ' the Disp routines manage it themselves.
        m_Scrn_status.displaying = True
        sw_データ = rbtn_データ.Checked
        If sw_データ Then
            sw_構造 = False
        Else
            sw_構造 = True
        End If
        Dim msgwait As New msgwaiting
        msgwait.lab_processing.Text = prog_name & " 確認中！"
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        m_Scrn_status.displaying = False
        compare_tablelist_A2B()
        Disp_tables_A()
        Me.Enabled = True
        msgwait.Close()
        set_btn()
    End Sub

    ''' <summary>
    ''' The run button is enabled only when at least one A table is checked and both connections
    ''' report success.
    ''' </summary>
    Private Sub set_btn()
        If table_list_A.CheckedItems.Count > 0 And m_DBstatus_A = True And m_DBstatus_B = True Then
            btn_実行.Enabled = True
        Else
            btn_実行.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then runs structure or data migration depending on the mode, and
    ''' reconnects B afterwards so every view shows the result.
    ''' </summary>
    Private Sub btn_実行_Click(sender As Object, e As EventArgs) Handles btn_実行.Click
        Dim msgwait As New msgwaiting
        ' The structure radio decides the branch; any other state runs data migration.
        If rbtn_構造.Checked Then
            Dim rc As DialogResult
            rc = MessageBox.Show("実行しますか？", "構造移行", MessageBoxButtons.YesNo)
            If rc = DialogResult.Yes Then
                msgwait.lab_processing.Text = prog_name & " 構造移行中！"
                msgwait.Show()
                Me.Enabled = False
                Application.DoEvents()
                exec_構造移行()
                Me.Enabled = True
                msgwait.Close()
                ' Re-running the B connect handler reloads B's tables and re-compares A, so the
                ' lists show the changes just applied.
                btn_connect_B_Click(sender, e)
                set_btn()
            End If
        Else
            Dim rc As DialogResult
            ' The prompt warns that data on the receiving side is deleted before the copy, so
            ' confirming is required.
            rc = MessageBox.Show("移行先のデータを削除した後に移行ます。" & vbCrLf & "実行しますか？", "データ移行", MessageBoxButtons.YesNo)
            If rc = DialogResult.Yes Then
                msgwait.lab_processing.Text = prog_name & " データ移行中！"
                msgwait.Show()
                Application.DoEvents()
                Me.Enabled = False
                exec_データ移行()
                Me.Enabled = True
                msgwait.Close()
                ' After the data copy the B side is reconnected so table row counts and data views
                ' are refreshed.
                btn_connect_B_Click(sender, e)
                set_btn()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the form when the exit button is pressed.
    ''' </summary>
    Private Sub btn_終了_Click(sender As Object, e As EventArgs) Handles btn_終了.Click
        Me.Close()
    End Sub


End Class
