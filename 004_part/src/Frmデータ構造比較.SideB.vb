' Drives the B side of a two-database comparison form. Edits to B's connection fields are copied
' into m_DB_B, and unless chb_edit_B is checked the connection string is rebuilt and shown again.
' Connecting loads B's table list, and when A already has tables it runs the comparison both ways
' and redraws A's views too. Selecting a table in B's list loads that table's definition and
' compares it with A's table of the same name, or calls set_SQLCREATE_A when A has none. It then
' fills B's index, column, SQL and data lists. The data grid opens m_dbcn_B, runs a SELECT (top
' 100 or all rows) ordered by index columns, and closes the connection again.
Partial Public Class Frmデータ構造比較
    Inherits System.Windows.Forms.Form

    Private Sub DBsource_B_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DBsource_B.DragEnter
        ' Drops are only prepared while database_B shows "A"; for any other value the handler
        ' returns without touching e.Effect.
        If database_B.Text <> "A" Then Return
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    Private Sub DBsource_B_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DBsource_B.DragDrop
        ' FileDrop data is a string array, so only the first dropped path is used when several
        ' files are dropped.
        DBsource_B.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString()
        ' Dropping the path already stored does nothing; otherwise this is the same update the
        ' Validating handler performs.
        If DBsource_B.Text <> m_DB_B.DBsource Then
            m_DB_B.DBsource = DBsource_B.Text
            ' While chb_edit_B is checked, the new value is stored but connectstr is not rebuilt,
            ' so a hand-edited connection string is kept.
            If chb_edit_B.Checked = False Then m_DB_B.Set_connectstr()
            Call Disp_DBdef_B()
        End If
    End Sub

    ''' <summary>
    ''' Comparing against the stored value skips Set_connectstr and the redisplay when the text is
    ''' unchanged. e.Cancel is never set, so focus always moves on.
    ''' </summary>
    Private Sub DBsource_B_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DBsource_B.Validating
        If DBsource_B.Text <> m_DB_B.DBsource Then
            m_DB_B.DBsource = DBsource_B.Text
            If chb_edit_B.Checked = False Then m_DB_B.Set_connectstr()
            Call Disp_DBdef_B()
        End If
    End Sub

    Private Sub DBsource_B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DBsource_B.LostFocus
        ' LostFocus records the control just left in m_Scrn_status.preitem, while the GotFocus
        ' handlers record the entered one in curitem. DBsource_B only sets preitem here.
        m_Scrn_status.preitem = DBsource_B
    End Sub

    Private Sub server_name_B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles server_name_B.GotFocus
        m_Scrn_status.curitem = server_name_B

    End Sub

    Private Sub server_name_B_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles server_name_B.Validating
        ' This is the same store, rebuild and redisplay pattern as DBsource_B, repeated for each
        ' connection field below.
        If server_name_B.Text <> m_DB_B.server_name Then
            m_DB_B.server_name = server_name_B.Text
            If chb_edit_B.Checked = False Then m_DB_B.Set_connectstr()
            Call Disp_DBdef_B()
        End If
    End Sub

    Private Sub server_name_B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles server_name_B.LostFocus
        m_Scrn_status.preitem = server_name_B
    End Sub

    Private Sub database_name_B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles database_name_B.GotFocus
        m_Scrn_status.curitem = database_name_B
    End Sub

    Private Sub database_name_B_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles database_name_B.Validating
        If database_name_B.Text <> m_DB_B.database_name Then
            m_DB_B.database_name = database_name_B.Text
            If chb_edit_B.Checked = False Then m_DB_B.Set_connectstr()
            Call Disp_DBdef_B()
        End If
    End Sub

    Private Sub database_name_B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles database_name_B.LostFocus
        m_Scrn_status.preitem = database_name_B
    End Sub

    Private Sub userID_B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles userID_B.GotFocus
        m_Scrn_status.curitem = userID_B

    End Sub

    Private Sub userID_B_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles userID_B.Validating
        If userID_B.Text <> m_DB_B.userID Then
            m_DB_B.userID = userID_B.Text
            If chb_edit_B.Checked = False Then m_DB_B.Set_connectstr()
            Call Disp_DBdef_B()
        End If
    End Sub

    Private Sub userID_B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles userID_B.LostFocus
        m_Scrn_status.preitem = userID_B
    End Sub

    Private Sub password_B_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles password_B.GotFocus
        m_Scrn_status.curitem = password_B
    End Sub

    Private Sub password_B_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles password_B.Validating
        If password_B.Text <> m_DB_B.password Then
            m_DB_B.password = password_B.Text
            If chb_edit_B.Checked = False Then m_DB_B.Set_connectstr()
            Call Disp_DBdef_B()
        End If
    End Sub

    Private Sub password_B_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles password_B.LostFocus
        m_Scrn_status.preitem = password_B
    End Sub

    Private Sub chb_edit_B_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chb_edit_B.CheckedChanged
        ' When the box already matches m_DB_B.chb_edit, nothing is done, so setting it to the
        ' stored value causes no redisplay.
        If chb_edit_B.Checked = m_DB_B.chb_edit Then Return
        m_DB_B.chb_edit = chb_edit_B.Checked
        ' Switching edit mode only redisplays; connectstr is rebuilt on the next field change
        ' while the box is unchecked.
        Call Disp_DBdef_B()
    End Sub

    Private Sub connectstr_B_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles connectstr_B.Validating
        ' A hand-edited connection string is stored as is, with no Set_connectstr and no
        ' redisplay, and it is what Disp_data_B opens.
        If connectstr_B.Text <> m_DB_B.connectstr Then
            m_DB_B.connectstr = connectstr_B.Text
        End If
    End Sub

    Private Sub btn_clear_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear_B.Click
        ' The stored state is reset first, so each Disp_* call after it redraws from the emptied
        ' data. The tab captions go back to the generic names that a table selection replaced.
        Call Init_database_B()
        Call Init_table_B()
        Call Disp_DBdef_B()
        Call Disp_tables_B()
        Call Disp_indexes_B()
        Call Disp_columns_B()
        Call Disp_SQLstr_B()
        Call Disp_data_B()
        ' Pages 2 to 5 are the index, column, SQL and data pages; table selection uses the same
        ' indices.
        main_tab.TabPages(2).Text = "Index"
        main_tab.TabPages(3).Text = "Column"
        main_tab.TabPages(4).Text = "SQL-ALTER"
        main_tab.TabPages(5).Text = "Data"
        ' Focus returns to m_Scrn_status.firstitem.
        Me.ActiveControl = m_Scrn_status.firstitem
    End Sub

    Private Sub btn_connect_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_connect_B.Click
        ' DoEvents lets the wait window paint before the form is disabled and the connection work
        ' blocks the UI thread.
        Dim msgwait As New gplib.msgwaiting
        msgwait.lab_processing.Text = gplib.gpbase.prog_name & " 接続確認中！"
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        ' Both sides are reset to top-100 mode, so every Disp_data_* call below runs a limited
        ' query.
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True
        If DB_connect_B() = True Then
            main_tab.TabPages(2).Text = "Index"
            main_tab.TabPages(3).Text = "Column"
            main_tab.TabPages(4).Text = "SQL-ALTER"
            main_tab.TabPages(5).Text = "Data"
            Call Disp_tables_B()
            Call Init_table_B()
            Call Disp_indexes_B()
            Call Disp_columns_B()
            Call Disp_SQLstr_B()
            Call Disp_data_B()

            ' The A-to-B comparison runs before A's views are redrawn and the B-to-A comparison
            ' runs after them. B's table list was drawn above, before either comparison.
            If m_tablelist_A.Count > 0 Then
                compare_tablelist_A2B()
                Call Disp_tables_A()
                Call Init_table_A()
                Call Disp_indexes_A()
                Call Disp_columns_A()
                Call Disp_SQLstr_A()
                Call Disp_data_A()
                compare_tablelist_B2A()
            End If
            ' Page 1 is selected when either side has tables; on failure, page 0 is selected when
            ' neither has any.
            If m_tablelist_A.Count > 0 Or m_tablelist_B.Count > 0 Then
                main_tab.SelectedIndex = 1
            End If
        Else
            ' When the connection fails, the message left in m_mainmsg is shown.
            mainmsg_lab.Text = m_mainmsg
            If m_tablelist_A.Count > 0 Or m_tablelist_B.Count > 0 Then
                main_tab.SelectedIndex = 1
            Else
                main_tab.SelectedIndex = 0
            End If
        End If
        Me.Enabled = True
        msgwait.Close()
    End Sub

    Private Sub table_list_B_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles table_list_B.ColumnClick
        ' The sorter keeps its own column setting, and Sort re-applies it to the whole list.
        table_B_listViewItemSorter.Column = e.Column
        table_list_B.Sort()
    End Sub

    Private Sub table_list_B_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles table_list_B.SelectedIndexChanged
        Dim msgwait As New gplib.msgwaiting
        msgwait.lab_processing.Text = gplib.gpbase.prog_name
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True
        ' ListView also raises this event when a selection is cleared. In that case m_tablename_B
        ' keeps its previous value, and the rest of the handler still runs with it.
        If table_list_B.SelectedItems.Count > 0 Then
            Dim selected_table As ListViewItem = table_list_B.SelectedItems(0)
            ' SubItems(3) is T_TABLE_NAME in the column order Disp_tables_B writes: NO, CAT,
            ' SCHEM, NAME, TYPE, REMARKS, line count.
            m_tablename_B = selected_table.SubItems(3).Text
            main_tab.TabPages(2).Text = m_tablename_B & "-Index"
            main_tab.TabPages(3).Text = m_tablename_B & "-Columns"
            main_tab.TabPages(4).Text = m_tablename_B & "-SQL"
            main_tab.TabPages(5).Text = m_tablename_B
            Call set_table_def_B()
        End If
        ' When A has no table of this name, A's table is reset and set_SQLCREATE_A runs instead of
        ' compare_table and set_SQLALTER_A.
        If dblib.dbbase.table_exist_chk(m_tablelist_A, m_tablename_B) = True Then
            compare_table(m_tablename_B)
            Call Disp_indexes_A()
            Call Disp_columns_A()
            Call set_SQLALTER_A()
            Call Disp_SQLstr_A()
            Call Disp_data_A()
        Else
            Call Init_table_A()
            Call set_SQLCREATE_A()
            Call Disp_indexes_A()
            Call Disp_columns_A()
            Call Disp_SQLstr_A()
            Call Disp_data_A()
        End If

        ' B's views are redrawn last, after A's side has been brought in line with the selection.
        Call Disp_indexes_B()
        Call Disp_columns_B()
        Call set_SQLALTER_B()
        Call Disp_SQLstr_B()
        Call Disp_data_B()

        mainmsg_lab.Text = gplib.gpbase.gr_message
        ' Page 3 (columns) is opened only when a row is still selected.
        If table_list_B.SelectedItems.Count > 0 Then
            main_tab.SelectedIndex = 3
        End If
        Me.Enabled = True
        msgwait.Close()
    End Sub

    Private Sub index_list_B_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles index_list_B.ColumnClick
        index_B_listViewItemSorter.Column = e.Column
        index_list_B.Sort()
    End Sub

    Private Sub column_list_B_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles column_list_B.ItemChecked
        ' Only checking is inspected. A check is overwritten with the column's stored C_checked
        ' flag. For example, if the stored flag is False and the user ticks the box, Checked is
        ' set back to False. That raises ItemChecked again, which returns at this first line.
        If e.Item.Checked = False Then Return
        Dim selecteditem As ListViewItem = column_list_B.Items(e.Item.Index)
        Dim idx As Integer
        ' The column is found by the name in SubItems(1), where Disp_columns_B writes
        ' C_COLUMN_NAME.
        idx = dblib.dbbase.get_column_index(m_columnlist_B, selecteditem.SubItems(1).Text)
        If selecteditem.Checked = m_columnlist_B(idx).C_checked Then Return
        selecteditem.Checked = m_columnlist_B(idx).C_checked
    End Sub

    Private Sub column_list_B_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles column_list_B.ColumnClick
        column_B_listViewItemSorter.Column = e.Column
        column_list_B.Sort()
    End Sub

    Private Sub data_list_B_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles data_list_B.ColumnClick
        data_B_listViewItemSorter.Column = e.Column
        data_list_B.Sort()
    End Sub

    Private Sub Disp_tables_B()
        Dim tbl As dblib.dbbase.DB_table
        Dim idx As Integer
        table_list_B.Items.Clear()
        If m_tablelist_B.Count > 0 Then
            For idx = 0 To m_tablelist_B.Count - 1
                tbl = m_tablelist_B(idx)
                ' D3 pads to three digits (7 becomes "007"), so text sorting matches numeric order
                ' up to 999. The line count uses ten digits, so 1234 becomes "0000001234".
                Dim newitem As New ListViewItem(tbl.T_NO.ToString("D3"))
                ' The item is added once all its cells are written, so a sorted list places it
                ' by its whole row.
                newitem.SubItems.Add(tbl.T_TABLE_CAT)
                newitem.SubItems.Add(tbl.T_TABLE_SCHEM)
                newitem.SubItems.Add(tbl.T_TABLE_NAME)
                newitem.SubItems.Add(tbl.T_TABLE_TYPE)
                newitem.SubItems.Add(tbl.T_REMARKS)
                newitem.SubItems.Add(tbl.T_linecounts.ToString("0000000000"))
                newitem.Checked = tbl.T_checked
                table_list_B.Items.Add(newitem)
            Next
        End If
    End Sub
    Private Sub Disp_indexes_B()
        Dim ind As dblib.dbbase.DB_index
        Dim idx As Integer
        index_list_B.Items.Clear()
        If m_indexlist_B.Count > 0 Then
            For idx = 0 To m_indexlist_B.Count - 1
                ind = m_indexlist_B(idx)
                ' Index and column numbers use five digits (12 becomes "00012") for the same
                ' text-sort reason.
                Dim newitem As New ListViewItem(ind.I_NO.ToString("D5"))
                newitem.SubItems.Add(ind.I_NON_UNIQUE.ToString())
                newitem.SubItems.Add(ind.I_INDEX_NAME)
                newitem.SubItems.Add(ind.I_TYPE.ToString())
                newitem.SubItems.Add(ind.I_ORDINAL_POSITION.ToString())
                newitem.SubItems.Add(ind.I_COLUMN_NAME)
                newitem.SubItems.Add(ind.I_ASC_OR_DESC)
                index_list_B.Items.Add(newitem)
            Next
        End If
    End Sub
    Private Sub Disp_columns_B()
        Dim col As dblib.dbbase.DB_column
        Dim idx As Integer
        column_list_B.Items.Clear()
        If m_columnlist_B.Count > 0 Then
            For idx = 0 To m_columnlist_B.Count - 1
                col = m_columnlist_B(idx)
                Dim newitem As New ListViewItem(col.C_NO.ToString("D5"))
                newitem.SubItems.Add(col.C_COLUMN_NAME)
                newitem.SubItems.Add(col.C_DATA_TYPE.ToString())
                newitem.SubItems.Add(col.C_TYPE_NAME)
                newitem.SubItems.Add(col.C_COLUMN_SIZE.ToString())
                newitem.SubItems.Add(col.C_BUFFER_LENGTH.ToString())
                newitem.SubItems.Add(col.C_DECIMAL_DIGITS.ToString())
                newitem.SubItems.Add(col.C_NUM_PREC_RADIX.ToString())
                newitem.SubItems.Add(col.C_FRAMEWORK_TYPE)
                newitem.SubItems.Add(col.C_NULLABLE.ToString())
                newitem.SubItems.Add(col.C_REMARKS)
                newitem.SubItems.Add(col.C_COLUMN_DEF)
                newitem.SubItems.Add(col.C_SQL_DATA_TYPE.ToString())
                newitem.SubItems.Add(col.C_ORDINAL_POSITION.ToString())
                newitem.SubItems.Add(col.C_IS_NULLABLE)
                ' The item is added complete, with Checked set, because ItemChecked reads
                ' SubItems(1). The subitem must already exist at that point.
                newitem.Checked = col.C_checked
                column_list_B.Items.Add(newitem)
            Next
        End If
    End Sub
    Private Sub Disp_SQLstr_B()
        SQLALTER_B.Text = m_SQLALTER_B
    End Sub
    Private Sub Disp_data_B()
        Dim col As dblib.dbbase.DB_column
        Dim dbdtp As dblib.dbbase.DBd_type

        Dim tmp_str As String
        Dim fidx As Integer
        Dim ridx As Integer
        Dim dr As Odbc.OdbcDataReader
        Dim sql_str As String
        Dim disp_data As String

        data_list_B.Columns.Clear()
        data_list_B.Items.Clear()
        ' With no table selected, the grid is left with no columns and no rows.
        If m_tablename_B = "" Then Return

        tmp_str = ""
        ' When the open fails, nothing is read, but the connection is still closed at the end.
        If dblib.dbbase.DBopen(m_dbcn_B, m_DB_B.connectstr, False, tmp_str) = True Then
            If rbtn_top100_B.Checked = True Then
                ' Any ']' in the name is doubled inside the brackets, so a]b becomes [a]]b]. TOP
                ' 100 limits the rows, and the ORDER BY clause from set_orderby_B follows.
                sql_str = "SELECT TOP 100 * FROM [" & Replace(m_tablename_B, "]", "]]") & "]" & set_orderby_B(m_tablename_B)
            Else
                sql_str = "SELECT * FROM [" & Replace(m_tablename_B, "]", "]]") & "]" & set_orderby_B(m_tablename_B)
            End If
            dr = dblib.dbbase.DBread(m_dbcn_B, sql_str, False)
            If Not dr Is Nothing Then
                ' Column 0 holds the row number, padded to eight digits (the first row is
                ' "00000001"), followed by one column per result field.
                data_list_B.Columns.Add("NO.", 60, HorizontalAlignment.Left)
                If dr.FieldCount > 0 Then
                    For fidx = 0 To dr.FieldCount - 1
                        data_list_B.Columns.Add(dr.GetName(fidx), 80, HorizontalAlignment.Left)
                    Next
                End If
                ridx = 0
                While dr.Read()
                    Dim newitem As New ListViewItem((ridx + 1).ToString("D8"))
                    For fidx = 0 To dr.FieldCount - 1
                        ' Each cell looks up the column definition by field name and maps its type
                        ' name through get_DB_データ型 for m_DB_B.database. DBNull shows as "Null",
                        ' binary types as 表示不可, and anything else as its ToString. The lookup is
                        ' repeated for every row.
                        col = get_column_B(dr.GetName(fidx))
                        dbdtp = dblib.dbbase.get_DB_データ型(m_DB_B.database, col.C_TYPE_NAME)
                        If IsDBNull(dr.GetValue(fidx)) = True Then
                            disp_data = "Null"
                        Else
                            If dbdtp.type_class = dblib.dbbase.typetype.バイナリデータ Then
                                disp_data = "表示不可"
                            Else
                                disp_data = dr.GetValue(fidx).ToString
                            End If
                        End If
                        newitem.SubItems.Add(disp_data)
                    Next
                    data_list_B.Items.Add(newitem)
                    ridx += 1
                End While
                dr.Close()
                dr = Nothing
            End If
        End If
        ' The connection is closed on every path after the early return. data_counter becomes the
        ' number of rows shown, which is at most 100 in top-100 mode.
        m_dbcn_B.Close()
        m_DB_B.data_counter = data_list_B.Items.Count
    End Sub

    ''' <summary>
    ''' Returns " ORDER BY " followed by the bracketed columns of the index entries that
    ''' first_unique_column accepts, separated by commas. If entries for id and code pass, the
    ''' result is " ORDER BY [id],[code]". If none pass, the result is empty and the query has no
    ''' ordering.
    ''' </summary>
    Private Function set_orderby_B(ByVal tablename As String) As String
        Dim order_by_str As String
        Dim idx As Integer
        Dim ind As dblib.dbbase.DB_index
        Dim cnt As Integer
        Dim flg_orderby As Boolean

        order_by_str = ""
        If m_indexlist_B.Count > 0 Then
            flg_orderby = False
            cnt = 0
            For idx = 0 To m_indexlist_B.Count - 1
                ind = m_indexlist_B(idx)
                ' A column of several unique entries is written once, at its first entry.
                If dblib.dbbase.first_unique_column(m_indexlist_B, idx) Then
                    If flg_orderby = False Then
                        order_by_str = order_by_str & " ORDER BY "
                    End If
                    If cnt > 0 Then
                        order_by_str = order_by_str & ","
                    End If
                    order_by_str = order_by_str & "[" & Replace(ind.I_COLUMN_NAME, "]", "]]") & "]"
                    cnt += 1
                    flg_orderby = True
                End If
            Next
        End If
        Return order_by_str
    End Function

    Private Sub btn_sqlcopy_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sqlcopy_B.Click
        ' An empty SQL box leaves the clipboard untouched; otherwise the old clipboard content is
        ' replaced.
        If Me.SQLALTER_B.Text = "" Then Return
        Clipboard.Clear()
        Clipboard.SetText(Me.SQLALTER_B.Text)
    End Sub

    Private Sub rbtn_top100_A_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_top100_A.Click
        ' Reloading only happens when the click leaves the button checked. No wait window is shown
        ' for the limited read.
        If rbtn_top100_A.Checked = False Then Return
        Call Disp_data_A()
    End Sub

    Private Sub rbtn_selectall_A_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_selectall_A.Click
        If rbtn_selectall_A.Checked = False Then Return
        ' A full read can be long, so the wait window is shown and the form is disabled. That is
        ' skipped when no table is selected.
        If m_tablename_A = "" Then Return
        Dim msgwait As New gplib.msgwaiting
        msgwait.lab_processing.Text = gplib.gpbase.prog_name & " 読込み中！"
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        Call Disp_data_A()
        msgwait.Close()
        Me.Enabled = True
    End Sub

    Private Sub rbtn_top100_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_top100_B.Click
        If rbtn_top100_B.Checked = False Then Return
        Call Disp_data_B()
    End Sub

    Private Sub rbtn_selectall_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_selectall_B.Click
        If rbtn_selectall_B.Checked = False Then Return
        ' The same guard as on the A side applies. Here the form is re-enabled before the wait
        ' window closes.
        If m_tablename_B = "" Then Return
        Dim msgwait As New gplib.msgwaiting
        msgwait.lab_processing.Text = gplib.gpbase.prog_name & " 読込み中！"
        msgwait.Show()
        Application.DoEvents()
        Me.Enabled = False
        Call Disp_data_B()
        Me.Enabled = True
        msgwait.Close()
    End Sub

    Private Sub btn_終了_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_終了.Click
        ' Closing the form ends this screen; any open connection was already closed by
        ' Disp_data_*.
        Me.Close()
    End Sub

End Class
