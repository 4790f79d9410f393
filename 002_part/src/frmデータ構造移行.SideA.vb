' Lets the user set up two database connections, A and B, in a form, then browse A's tables,
' indexes, columns and rows next to B's, and mark A tables for moving in structure or data mode.
' Each connection setting lives in m_DB_A or m_DB_B. A control's Validating handler copies its
' text into that model. Unless hand-editing is on, it then rebuilds the connection string and
' redraws the panel from the model through Disp_DBdef_A or Disp_DBdef_B. While code fills
' controls, m_Scrn_status.displaying is True, so the check handlers can ignore changes the code
' makes itself. The GotFocus and LostFocus handlers record the current and previous control in
' m_Scrn_status.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports gplib
Imports dblib

Partial Public Class frmデータ構造移行
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives data_list_B a new comparer with one mode per column: the first column compares as
    ''' integers and every later column compares as strings.
    ''' </summary>
    Private Sub data_B_list_sortpreset()
        data_B_listViewItemSorter = Nothing
        data_B_listViewItemSorter = New ListViewItemComparer
        data_B_listViewItemSorter.ColumnModes = New ListViewItemComparer.ComparerMode() _
                                        {ListViewItemComparer.ComparerMode.Integer,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String,
                                        ListViewItemComparer.ComparerMode.String}
        ' Assigning a comparer to ListViewItemSorter makes the ListView sort its items with it at
        ' once, so the list is reordered here as well as after later Sort calls.
        data_list_B.ListViewItemSorter = data_B_listViewItemSorter
    End Sub

    ''' <summary>
    ''' The radio buttons are set while displaying is True, so any handler that tests the flag
    ''' ignores these changes made by code. Both connection panels and the button states are then
    ''' redrawn from the models.
    ''' </summary>
    Private Sub set_scrnitem()
        m_Scrn_status.displaying = True
        rbtn_構造.Checked = sw_構造
        rbtn_データ.Checked = sw_データ
        m_Scrn_status.displaying = False
        Disp_DBdef_A()
        Disp_DBdef_B()
        set_btn()
    End Sub

    ''' <summary>
    ''' Copies every field of m_DB_A into its control, then uses the one-letter database kind to
    ''' pick the combo entry and decide which fields can be edited. The Validating handlers call
    ''' this after each model change, so the panel always reflects the model rather than what was
    ''' typed.
    ''' </summary>
    Private Sub Disp_DBdef_A()
        m_Scrn_status.displaying = True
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

        ' Each letter maps to a DBbox_A index from 0 to 4, the reverse of
        ' DBbox_A_SelectedIndexChanged. For "S", index 1 is selected, the driver and file-path
        ' boxes are disabled, and the server and database-name boxes are enabled.
        If database_A.Text = "A" Then
            ' Setting SelectedIndex to a new value raises DBbox_A_SelectedIndexChanged, which
            ' writes the same letter back and calls this method again. On that second pass the
            ' index does not change, so no further event fires and the calls stop.
            DBbox_A.SelectedIndex = 0
            odbc_driver_A.Enabled = False
            DBsource_A.Enabled = True
            ' A file path can be dropped only for kind "A"; DBsource_A_DragEnter tests the same
            ' letter before it allows a copy.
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
            ' An unrecognised or empty kind clears the combo selection and enables every field. If
            ' the combo had an entry selected before, the resulting SelectedIndexChanged sets the
            ' kind to the empty string.
            DBbox_A.SelectedIndex = -1
            odbc_driver_A.Enabled = True
            DBsource_A.Enabled = True
            DBsource_A.AllowDrop = False
            server_name_A.Enabled = True
            database_name_A.Enabled = True
        End If
        ' The connection string box can be typed in only in edit mode; otherwise it shows the
        ' string built by Set_connectstr.
        If chb_edit_A.Checked = True Then
            connectstr_A.Enabled = True
        Else
            connectstr_A.Enabled = False
        End If
        ' The status label is refreshed from gr_message on every redraw.
        mainmsg_lab.Text = gr_message
        m_Scrn_status.displaying = False
    End Sub
    ''' <summary>
    ''' Mirrors Disp_DBdef_A for m_DB_B and the _B controls, with the same letter-to-index mapping
    ''' and the same rules for which fields are enabled.
    ''' </summary>
    Private Sub Disp_DBdef_B()
        m_Scrn_status.displaying = True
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

        ' Same mapping as side A: "A" is 0, "S" is 1, "O" is 2, "M" is 3, "P" is 4, and anything
        ' else is -1.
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
        If chb_edit_B.Checked = True Then
            connectstr_B.Enabled = True
        Else
            connectstr_B.Enabled = False
        End If
        mainmsg_lab.Text = gr_message
        m_Scrn_status.displaying = False
    End Sub

#Region "Menu button click event"
    Private Sub btn_manual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_manual.Click
        ' The manual's path is man_path, a backslash, prog_name and ".odt". With man_path "C:\man"
        ' and prog_name "X", this gives "C:\man\X.odt". Process.Start opens that file with the
        ' program Windows associates with the extension.
        Dim path As String = man_path & "\" & prog_name & ".odt"
        Process.Start(path)
    End Sub

    Private Sub main_tab_Selected(ByVal sender As Object, ByVal e As TabControlEventArgs) Handles main_tab.Selected
        ' Moves focus to the main control of the tab just selected, for tab indexes 0 to 4; any
        ' other index leaves focus where it is.
        If main_tab.SelectedIndex = 0 Then
            database_A.Focus()
        ElseIf main_tab.SelectedIndex = 1 Then
            table_list_A.Focus()
        ElseIf main_tab.SelectedIndex = 2 Then
            index_list_A.Focus()
        ElseIf main_tab.SelectedIndex = 3 Then
            column_list_A.Focus()
        ElseIf main_tab.SelectedIndex = 4 Then
            data_list_A.Focus()
        End If
    End Sub

#End Region

#Region "DB&Connect Define"
#Region "Database Kind A"
    '------  DataB A    ---------
    Private Sub database_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles database_A.GotFocus
        ' curitem holds the control that now has focus; the matching LostFocus handler stores the
        ' same control in preitem.
        m_Scrn_status.curitem = database_A
    End Sub

    Private Sub database_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles database_A.Validating
        ' If the text still equals the model, the handler returns so an unchanged field causes no
        ' rebuild or redraw.
        If database_A.Text = m_DB_A.database Then
            Exit Sub
        End If
        m_DB_A.database = database_A.Text
        ' The connection string is rebuilt from its parts only when hand-editing is off, so a
        ' hand-typed string is not overwritten. The redraw that follows also re-derives which
        ' fields are enabled for the new kind.
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub

    Private Sub database_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles database_A.LostFocus
        ' Records this control as the previously focused one.
        m_Scrn_status.preitem = database_A
    End Sub
#End Region

#Region "Database List A"
    '-----  Data list A   -------------
    Private Sub DBbox_A_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DBbox_A.SelectedIndexChanged
        ' The reverse of the letter mapping in Disp_DBdef_A: index 3 gives "M", and no selection
        ' (-1) gives an empty kind.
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
        ' The model takes the new kind before the connection string is rebuilt, because
        ' Set_connectstr works from the model fields.
        m_DB_A.database = database_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()

        ' The redraw sets DBbox_A.SelectedIndex to the index it already has, so this handler is
        ' not raised again.
        Disp_DBdef_A()
    End Sub

#End Region
#Region "ODBC Driver A"
    Private Sub odbc_driver_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles odbc_driver_A.GotFocus
        m_Scrn_status.curitem = odbc_driver_A
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the kind box: an unchanged driver name returns early; otherwise
    ''' the model is updated, the string is rebuilt unless in edit mode, and the panel is redrawn.
    ''' </summary>
    Private Sub odbc_driver_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles odbc_driver_A.Validating
        If odbc_driver_A.Text = m_DB_A.odbc_driver Then
            Exit Sub
        End If
        m_DB_A.odbc_driver = odbc_driver_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub

    Private Sub odbc_driver_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles odbc_driver_A.LostFocus
        m_Scrn_status.preitem = odbc_driver_A
    End Sub
#End Region

#Region "DataB source fullpath A"

    Private Sub DBsource_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DBsource_A.GotFocus
        ' Records the path box as the focused control.
        m_Scrn_status.curitem = DBsource_A
    End Sub

    ''' <summary>
    ''' Allows a copy drop only when the kind is "A" and the drag carries files. For other kinds,
    ''' Effect is not changed here.
    ''' </summary>
    Private Sub DBsource_A_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DBsource_A.DragEnter
        'ドラッグされているデータ形式を調べ、ファイルのときはコピーとする
        If database_A.Text = "A" Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub DBsource_A_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DBsource_A.DragDrop
        'ドロップされたファイルのうち最初のファイル名を取得する
        DBsource_A.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString
        ' The dropped path is already in the box. If it matches the model, nothing else changes;
        ' otherwise it goes through the same update as a typed path.
        If DBsource_A.Text = m_DB_A.DBsource Then
            Exit Sub
        End If
        m_DB_A.DBsource = DBsource_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub
    Private Sub DBsource_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles DBsource_A.Validating
        ' A typed path is handled the same way as a dropped one: compare with the model, store it,
        ' rebuild the string unless in edit mode, then redraw.
        If DBsource_A.Text = m_DB_A.DBsource Then
            Exit Sub
        End If
        m_DB_A.DBsource = DBsource_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub

    Private Sub DBsource_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles DBsource_A.LostFocus
        m_Scrn_status.preitem = DBsource_A
    End Sub
#End Region

#Region "Connect Define A"
    ' ----- server name ------
    Private Sub server_name_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles server_name_A.GotFocus
        m_Scrn_status.curitem = server_name_A
    End Sub

    Private Sub server_name_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles server_name_A.Validating
        ' Server name changes feed the generated connection string in the same way as the other
        ' fields.
        If server_name_A.Text = m_DB_A.server_name Then
            Exit Sub
        End If
        m_DB_A.server_name = server_name_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub
    Private Sub server_name_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles server_name_A.LostFocus
        m_Scrn_status.preitem = server_name_A
    End Sub
    ' ----- data base ------
    Private Sub database_name_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles database_name_A.GotFocus
        m_Scrn_status.curitem = database_name_A
    End Sub

    Private Sub database_name_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles database_name_A.Validating
        ' Database name changes follow the same compare, store, rebuild and redraw steps.
        If database_name_A.Text = m_DB_A.database_name Then
            Exit Sub
        End If
        m_DB_A.database_name = database_name_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub

    Private Sub database_name_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles database_name_A.LostFocus
        m_Scrn_status.preitem = database_name_A
    End Sub
#End Region

#Region "User & Password A"
    ' ----- user ------
    Private Sub userID_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles userID_A.GotFocus
        m_Scrn_status.curitem = userID_A
    End Sub

    Private Sub userID_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles userID_A.Validating
        ' The user ID goes into m_DB_A and, outside edit mode, into the rebuilt connection string.
        If userID_A.Text = m_DB_A.userID Then
            Exit Sub
        End If
        m_DB_A.userID = userID_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub
    Private Sub userID_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles userID_A.LostFocus
        m_Scrn_status.preitem = userID_A
    End Sub

    ' ----- password ------
    Private Sub password_A_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles password_A.GotFocus
        m_Scrn_status.curitem = password_A
    End Sub

    Private Sub password_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles password_A.Validating
        ' The password is stored in m_DB_A like the other fields and, outside edit mode, becomes
        ' part of the generated connection string.
        If password_A.Text = m_DB_A.password Then
            Exit Sub
        End If
        m_DB_A.password = password_A.Text
        If chb_edit_A.Checked = False Then m_DB_A.Set_connectstr()
        Disp_DBdef_A()
    End Sub
    Private Sub password_A_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles password_A.LostFocus
        m_Scrn_status.preitem = password_A
    End Sub
#End Region

#Region "Connect set grp A"
    '----- edit A mode  --------
    Private Sub chb_edit_A_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chb_edit_A.CheckedChanged
        ' The early return stops re-entry: Disp_DBdef_A sets Checked from the model, which raises
        ' this event with a value already equal to m_DB_A.chb_edit. A user toggle updates the
        ' model and redraws, which enables or disables the string box. Turning edit mode off does
        ' not rebuild the string here; that happens on the next field change.
        If chb_edit_A.Checked = m_DB_A.chb_edit Then
            Exit Sub
        End If
        m_DB_A.chb_edit = chb_edit_A.Checked
        Disp_DBdef_A()
    End Sub
    Private Sub connectstr_A_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles connectstr_A.Validating
        ' With 編集 on, the hand-typed connection string is what 接続 uses.
        If connectstr_A.Text = m_DB_A.connectstr Then
            Exit Sub
        End If
        ' Only the model is updated; there is no redraw and no rebuild, since the typed string
        ' itself is the value to keep.
        m_DB_A.connectstr = connectstr_A.Text
    End Sub
#End Region
#Region "Menu clear botton A"
    Private Sub btn_clear_A_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_clear_A.Click
        ' Resets A's connection definition and table state first, so each Disp_ call that follows
        ' draws the emptied lists.
        Init_database_A()
        Init_table_A()
        Disp_DBdef_A()
        Disp_tables_A()
        Disp_indexes_A()
        Disp_columns_A()
        Disp_data_A()
        ' Restores the default captions, since selecting a table prefixes them with its name.
        main_tab.TabPages.Item(2).Text = "Index"
        main_tab.TabPages.Item(3).Text = "Columns"
        main_tab.TabPages.Item(4).Text = "Data"
        set_btn()
        ' Focus returns to the control stored as firstitem in m_Scrn_status.
        Me.ActiveControl = m_Scrn_status.firstitem
    End Sub
#End Region

#Region "Menu botton connect"
    Private Sub btn_connect_A_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_connect_A.Click
        ' The wait dialog is shown and DoEvents lets it paint before the form is disabled for the
        ' blocking connect.
        Dim msgwait As New msgwaiting
        msgwait.lab_processing.Text = prog_name & " 接続確認中！"
        msgwait.Show()
        Windows.Forms.Application.DoEvents()
        Me.Enabled = False
        ' Both row-limit choices are reset to the top-100 option before the lists are loaded.
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True

        ' On success, A's tab captions and lists are reset to match the new connection. B's
        ' table-dependent views are rebuilt only if B already has tables. The view moves to the
        ' table tab only when both sides have tables.
        If DB_connect_A() = True Then
            main_tab.TabPages.Item(2).Text = "Index"
            main_tab.TabPages.Item(3).Text = "Columns"
            main_tab.TabPages.Item(4).Text = "Data"
            Disp_tables_A()
            ' Init_table_A runs after the table list is drawn and before the index, column and
            ' data views are drawn.
            Init_table_A()
            Disp_indexes_A()
            Disp_columns_A()
            Disp_data_A()
            If m_tablelist_B.Count > 0 Then
                Init_table_B()
                Disp_indexes_B()
                Disp_columns_B()
                Disp_data_B()
            End If
            If m_tablelist_A.Count > 0 And m_tablelist_B.Count > 0 Then
                main_tab.SelectedIndex = 1
            End If
        Else
            ' On failure, the message set by the connect attempt is shown and the view returns to
            ' the connection tab.
            mainmsg_lab.Text = m_mainmsg
            main_tab.SelectedIndex = 0
        End If
        set_btn()
        ' The form is re-enabled and the wait dialog closed on both the success and the failure
        ' path.
        Me.Enabled = True
        msgwait.Close()
    End Sub

#End Region

#End Region

#Region "SC1 Table Listview"

    Private Sub table_list_A_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles table_list_A.ColumnClick
        ' The comparer takes the clicked column, and Sort reorders the list by it using that
        ' column's mode.
        table_A_listViewItemSorter.Column = e.Column
        table_list_A.Sort()
    End Sub
    ''' <summary>
    ''' Selecting a table loads its definition on A and, when B has a table of the same name,
    ''' compares the two. Otherwise B's table views are cleared. SelectedIndexChanged also fires
    ''' when the selection is emptied; m_tablename_A then keeps the last name and the B step still
    ''' runs with it.
    ''' </summary>
    Private Sub table_list_A_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles table_list_A.SelectedIndexChanged
        Dim msgwait As New msgwaiting
        msgwait.lab_processing.Text = prog_name
        msgwait.Show()
        Windows.Forms.Application.DoEvents()
        Me.Enabled = False
        rbtn_top100_A.Checked = True
        rbtn_top100_B.Checked = True

        If table_list_A.SelectedItems.Count > 0 Then
            Dim selectitem As ListViewItem
            selectitem = table_list_A.SelectedItems.Item(0)
            ' Subitem 3 holds the table name, following the cell order built in Disp_tables_A:
            ' number, catalog, schema, name, type, remarks, row count.
            m_tablename_A = selectitem.SubItems(3).Text
            ' For a table "ORDERS", the tabs read "ORDERS-Index", "ORDERS-Columns" and "ORDERS".
            main_tab.TabPages.Item(2).Text = m_tablename_A & "-Index"
            main_tab.TabPages.Item(3).Text = m_tablename_A & "-Columns"
            main_tab.TabPages.Item(4).Text = m_tablename_A
            set_table_def_A()
        End If
        ' With a same-named table on B, compare_table works on the pair before B's views are
        ' drawn. Otherwise B is cleared and set_table_def_A runs again.
        If table_exist_chk(m_tablelist_B, m_tablename_A) = True Then
            compare_table(m_tablename_A)
            Disp_indexes_B()
            Disp_columns_B()
            Disp_data_B()
        Else
            Init_table_B()
            Disp_indexes_B()
            Disp_columns_B()
            Disp_data_B()
            set_table_def_A()
        End If
        Disp_indexes_A()
        Disp_columns_A()
        Disp_data_A()
        mainmsg_lab.Text = gr_message
        ' The view jumps to the data tab only when a table is actually selected.
        If table_list_A.SelectedItems.Count > 0 Then
            main_tab.SelectedIndex = 4
        End If
        Me.Enabled = True
        msgwait.Close()
    End Sub
#End Region

#Region "menu button select clear"
    Private Sub btn_選択クリア_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_選択クリア.Click
        ' The flag is raised so that clearing the checks does not run the per-item check logic in
        ' table_list_A_ItemChecked.
        m_Scrn_status.displaying = True
        set_tablelist_A_checked_off()
        Disp_tables_A()
        set_btn()
        m_Scrn_status.displaying = False
    End Sub
#End Region

#Region " Table A ItemChecked "
    ''' <summary>
    ''' Only a user's change is acted on: an uncheck is recorded, a check only when the table can
    ''' be moved. In structure mode the table must not already exist on B; otherwise
    ''' compare_table_A2B must pass. A refused check is undone by setting Checked back to False,
    ''' which re-enters this handler and leaves at the model test, since it was never recorded.
    ''' </summary>
    Private Sub table_list_A_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles table_list_A.ItemChecked
        ' Changes made while the list is being filled are ignored.
        If m_Scrn_status.displaying = True Then Exit Sub
        Dim selectitem As ListViewItem
        selectitem = table_list_A.Items.Item(e.Item.Index)

        Dim tblindex As Integer
        m_tablename_A = selectitem.SubItems(3).Text
        ' The model entry is found by table name from subitem 3, not by the row's position, so it
        ' still matches after the list is sorted.
        tblindex = get_table_index(m_tablelist_A, m_tablename_A)
        ' If the control already matches the model, the handler stops. This ends the re-entry
        ' caused by undoing a refused check.
        If selectitem.Checked = m_tablelist_A(tblindex).T_checked Then Exit Sub
        If selectitem.Checked = True Then
            ' In structure mode, a table that already exists on B cannot be checked.
            If rbtn_構造.Checked = True Then
                If table_exist_chk(m_tablelist_B, m_tablename_A) = True Then
                    selectitem.Checked = False
                Else
                    checked_on_tablelist_A(m_tablename_A)
                End If
            Else
                ' In data mode, the A table must pass compare_table_A2B against B before it is
                ' recorded as checked.
                If compare_table_A2B(m_tablename_A) = False Then
                    selectitem.Checked = False
                Else
                    checked_on_tablelist_A(m_tablename_A)
                End If
            End If
        Else
            ' An uncheck is always recorded in the model.
            checked_off_tablelist_A(m_tablename_A)
        End If
        set_btn()
    End Sub
#End Region

#Region " Index A"
    Private Sub index_list_A_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles index_list_A.ColumnClick
        index_A_listViewItemSorter.Column = e.Column
        index_list_A.Sort()
    End Sub
#End Region

#Region " Column A"
    Private Sub column_list_A_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles column_list_A.ItemChecked
        Dim selectitem As ListViewItem
        ' Unchecks are ignored, which also ends the re-entry when a check is undone below.
        If e.Item.Checked = False Then
            Exit Sub
        End If
        selectitem = column_list_A.Items.Item(e.Item.Index)
        Dim colindex As Integer
        ' The model entry is found by the column name in subitem 1.
        colindex = get_column_index(m_columnlist_A, selectitem.SubItems(1).Text)
        If selectitem.Checked = m_columnlist_A(colindex).C_checked Then Exit Sub
        ' A user's check is replaced by the model's C_checked, so the box stays ticked only where
        ' the model already marks the column.
        selectitem.Checked = m_columnlist_A(colindex).C_checked
    End Sub
    Private Sub column_list_A_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles column_list_A.ColumnClick
        ' Sorts the column list by the clicked column.
        column_A_listViewItemSorter.Column = e.Column
        column_list_A.Sort()
    End Sub
#End Region

#Region " Data A"
    Private Sub data_list_A_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles data_list_A.ColumnClick
        ' Sorts A's data rows by the clicked column.
        data_A_listViewItemSorter.Column = e.Column
        data_list_A.Sort()
    End Sub
#End Region

    ' ------  Table & Index  A ------------------------------
    Private Sub Disp_tables_A()
        ' Rebuilds the table list from m_tablelist_A. The flag keeps the Checked assignments below
        ' from running table_list_A_ItemChecked, and the control is disabled while it is filled.
        m_Scrn_status.displaying = True
        table_list_A.Enabled = False
        table_list_A.Items.Clear()
        If m_tablelist_A.Count > 0 Then
            Dim wktable As DB_table
            ' Each item is added with all its cells, so a sorted list places it by its whole row.
            For i = 0 To m_tablelist_A.Count - 1
                wktable = m_tablelist_A.Item(i)
                ' The table number is padded to three digits, so 7 shows as "007"; numbers of four
                ' digits or more are shown in full.
                Dim newitem As New ListViewItem(wktable.T_NO.ToString("D3"))
                newitem.SubItems.Add(wktable.T_TABLE_CAT)
                newitem.SubItems.Add(wktable.T_TABLE_SCHEM)
                newitem.SubItems.Add(wktable.T_TABLE_NAME)
                newitem.SubItems.Add(wktable.T_TABLE_TYPE)
                newitem.SubItems.Add(wktable.T_REMARKS)
                ' The row count is padded to ten digits, so 1234 becomes "0000001234" and string
                ' comparison orders counts by value.
                newitem.SubItems.Add(wktable.T_linecounts.ToString("0000000000"))
                ' The check mark comes from the model; this redraw is how the model's checks reach
                ' the screen.
                newitem.Checked = wktable.T_checked
                table_list_A.Items.Add(newitem)
            Next
        End If
        table_list_A.Enabled = True
        m_Scrn_status.displaying = False
    End Sub

    ''' <summary>
    ''' Rebuilds the index list from m_indexlist_A, one row per entry, under the displaying flag.
    ''' </summary>
    Private Sub Disp_indexes_A()
        m_Scrn_status.displaying = True
        index_list_A.Items.Clear()
        If m_indexlist_A.Count > 0 Then
            Dim wkindex As DB_index
            For i = 0 To m_indexlist_A.Count - 1
                wkindex = m_indexlist_A.Item(i)
                ' The index number is padded to five digits, so 42 shows as "00042" and sorts as
                ' text.
                Dim newitem As New ListViewItem(wkindex.I_NO.ToString("D5"))
                newitem.SubItems.Add(wkindex.I_NON_UNIQUE.ToString)
                newitem.SubItems.Add(wkindex.I_INDEX_NAME)
                newitem.SubItems.Add(wkindex.I_TYPE.ToString)
                newitem.SubItems.Add(wkindex.I_ORDINAL_POSITION.ToString)
                newitem.SubItems.Add(wkindex.I_COLUMN_NAME)
                newitem.SubItems.Add(wkindex.I_ASC_OR_DESC)
                index_list_A.Items.Add(newitem)
            Next
        End If
        m_Scrn_status.displaying = False
    End Sub

End Class
