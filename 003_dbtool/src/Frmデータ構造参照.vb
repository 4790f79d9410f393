Imports System.Data.Odbc

Imports gplib
Imports gplib.ListViewItemComparer
Imports dblib.dbbase
Imports gplib.gpbase

''' <summary>
''' Shows one database connection's settings and, after connecting, its tables, indexes, columns,
''' generated SQL texts and rows across its tabs, with bulk actions on checked tables and CSV
''' export, import and a row delete for the selected table. Connection fields write into m_DB on
''' Validating, rebuild the connection string unless chb_edit is on, then Disp_DBdef redraws them.
''' Selecting a row in table_list sets m_tablename, calls set_table_def, then refreshes the index,
''' column, SQL and data tabs in turn. m_data holds the data tab's mode, filter, path, row count and
''' export flag; Disp_data sets the count, so it runs before Disp_data_conditions picks the enabled
''' buttons.
''' </summary>
Public Class Frmデータ構造参照

    ''' <summary>
    ''' Each list has its own comparer, kept in a field so its ColumnClick handler can change the
    ''' sort column and re-sort without rebuilding the column modes.
    ''' </summary>
    Private table_listViewItemSorter As ListViewItemComparer
    Private index_listViewItemSorter As ListViewItemComparer
    Private column_listViewItemSorter As ListViewItemComparer
    Private data_listViewItemSorter As ListViewItemComparer


    Private Sub Frmデータ構造参照_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combo items must exist before set_scrnitem runs. Disp_DBdef sets
        ' DBbox.SelectedIndex, which throws on an empty ComboBox.
        Call frm_init()
        ' set_scrnitem only redraws the connection fields and the data-tab options from stored
        ' state, so the table, index, column and data lists stay unfilled until a connect or a
        ' table selection fills them.
        Call set_scrnitem()
    End Sub

    Private Sub Frmデータ構造参照_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' KeyPreview lets the form's KeyDown see Enter before the focused control does.
        Me.KeyPreview = True
        ' frm_init set firstitem to the database code box during Load, so the cursor starts there.
        Me.ActiveControl = Modデータ構造参照.m_Scrn_status.firstitem
    End Sub

    ''' <summary>
    ''' Enter moves to the next tab stop like Tab, except in multiline TextBox and RichTextBox,
    ''' where it must still insert a newline.
    ''' </summary>
    Private Sub Frmデータ構造参照_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim moveflg As Boolean = False
        '
        If e.KeyCode = Keys.Enter Then
            If TypeOf Me.ActiveControl Is TextBox Then
                If CType(Me.ActiveControl, TextBox).Multiline Then
                    moveflg = False
                Else
                    moveflg = True
                End If
            ElseIf TypeOf Me.ActiveControl Is RichTextBox Then
                moveflg = False
            Else
                moveflg = True
            End If
        Else
            moveflg = False
        End If
        If moveflg Then
            ' wrap=False means Enter on the last tab stop leaves focus where it is.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
        End If
    End Sub

    Private Sub frm_init()
        '
        m_Scrn_status.firstitem = database
        '
        Call set_comboxes()
        ' The four comparers are attached before any list is filled, so each list is ordered by
        ' its comparer from its first fill onward.
        Call table_list_sortpreset()
        Call index_list_sortpreset()
        Call column_list_sortpreset()
        Call data_list_sortpreset()
        '
    End Sub

    ''' <summary>
    ''' Only DBbox is filled here. Each call to init_DBbox adds the five names again, so it must run
    ''' once.
    ''' </summary>
    Private Sub set_comboxes()
        '
        Call init_DBbox()
        '
    End Sub


    ''' <summary>
    ''' The item order is the contract for the index-to-letter mapping (0=A, 1=S, 2=O, 3=M, 4=P) in
    ''' DBbox_SelectedIndexChanged and Disp_DBdef. Reordering here means editing both.
    ''' </summary>
    Private Sub init_DBbox()
        DBbox.Items.Add("Access")
        DBbox.Items.Add("SQL Server")
        DBbox.Items.Add("Oracle")
        DBbox.Items.Add("MySQL")
        DBbox.Items.Add("Postgre")
    End Sub

    Private Sub table_list_sortpreset()
        table_listViewItemSorter = Nothing
        table_listViewItemSorter = New ListViewItemComparer()
        ' The No. column is zero-padded ("D5", e.g. 7 -> "00007") and compared as Integer. Counts
        ' is padded to 10 digits, so String order already matches numeric order.
        table_listViewItemSorter.ColumnModes = {
            ComparerMode.Integer,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String
        }
        ' Assigning ListViewItemSorter makes the ListView order its items with this comparer;
        ' table_list_ColumnClick later changes only its Column.
        table_list.ListViewItemSorter = table_listViewItemSorter
    End Sub

    Private Sub index_list_sortpreset()
        index_listViewItemSorter = Nothing
        index_listViewItemSorter = New ListViewItemComparer()
        ' Seven modes for the seven cells Disp_indexes writes. Only the first, the zero-padded
        ' I_NO, is compared as Integer, so the other numeric cells such as I_ORDINAL_POSITION
        ' compare as text.
        index_listViewItemSorter.ColumnModes = {
            ComparerMode.Integer,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String
        }
        index_list.ListViewItemSorter = index_listViewItemSorter
    End Sub

    Private Sub column_list_sortpreset()
        column_listViewItemSorter = Nothing
        column_listViewItemSorter = New ListViewItemComparer()
        ' The first column is the zero-padded column number; the rest compare as text.
        column_listViewItemSorter.ColumnModes = {
            ComparerMode.Integer,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String,
            ComparerMode.String
        }
        column_list.ListViewItemSorter = column_listViewItemSorter
    End Sub

    Private Sub data_list_sortpreset()
        data_listViewItemSorter = Nothing
        data_listViewItemSorter = New ListViewItemComparer()
        ' Mode 0 is the row-number column, followed by 99 String modes for the result columns.
        data_listViewItemSorter.ColumnModes = {
            ComparerMode.Integer,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String,
            ComparerMode.String, ComparerMode.String, ComparerMode.String, ComparerMode.String
        }
        ' The grid's columns are rebuilt on every query, but this comparer is not, so its modes
        ' apply by position whatever fields the query returns: position 0 is always the row
        ' number, every later position compares as text.
        data_list.ListViewItemSorter = data_listViewItemSorter
    End Sub


    ''' <summary>
    ''' Redraws from m_DB and m_data only and opens no connection.
    ''' </summary>
    Private Sub set_scrnitem()
        '
        Call Disp_DBdef()
        Call Disp_data_conditions()
        '
    End Sub

    ''' <summary>
    ''' Copies every stored connection field into its control first, then uses the one-letter engine
    ''' code in the database box to choose which location fields can be typed into.
    ''' </summary>
    Private Sub Disp_DBdef()
        '
        database.Text = m_DB.database
        odbc_driver.Text = m_DB.odbc_driver
        DBsource.Text = m_DB.DBsource
        server_name.Text = m_DB.server_name
        database_name.Text = m_DB.database_name
        userID.Text = m_DB.userID
        password.Text = m_DB.password
        connectstr.Text = m_DB.connectstr
        chb_edit.Checked = m_DB.chb_edit
        ' Setting SelectedIndex raises SelectedIndexChanged only when the index changes. That
        ' handler rewrites database.Text and calls back here; the second pass finds the index
        ' already set, so this recurses at most once.
        If database.Text = "A" Then
            ' Access: the file-path box is the only location field and is the only case that
            ' accepts dropped files.
            DBbox.SelectedIndex = 0
            odbc_driver.Enabled = False
            DBsource.Enabled = True
            DBsource.AllowDrop = True
            server_name.Enabled = False
            database_name.Enabled = False
        ElseIf database.Text = "S" Then
            ' SQL Server: server and database names only, no driver or file box. AllowDrop keeps
            ' its earlier value here, but DBsource is disabled and its DragEnter refuses
            ' non-Access drops anyway.
            DBbox.SelectedIndex = 1
            odbc_driver.Enabled = False
            DBsource.Enabled = False
            server_name.Enabled = True
            database_name.Enabled = True
        ElseIf database.Text = "O" Then
            ' Oracle: the driver and source boxes are editable and drops are switched off.
            DBbox.SelectedIndex = 2
            odbc_driver.Enabled = True
            DBsource.Enabled = True
            DBsource.AllowDrop = False
            server_name.Enabled = False
            database_name.Enabled = False
        ElseIf database.Text = "M" Then
            ' MySQL here and PostgreSQL below share one layout: driver, server and database name.
            DBbox.SelectedIndex = 3
            odbc_driver.Enabled = True
            DBsource.Enabled = False
            server_name.Enabled = True
            database_name.Enabled = True
        ElseIf database.Text = "P" Then
            DBbox.SelectedIndex = 4
            odbc_driver.Enabled = True
            DBsource.Enabled = False
            server_name.Enabled = True
            database_name.Enabled = True
        Else
            ' An unknown or empty code clears the combo selection and enables every field, so
            ' nothing is locked while no engine is chosen.
            DBbox.SelectedIndex = -1
            odbc_driver.Enabled = True
            DBsource.Enabled = True
            DBsource.AllowDrop = False
            server_name.Enabled = True
            database_name.Enabled = True
        End If
        ' connectstr can be typed into only while chb_edit is on; otherwise it just shows the
        ' string m_DB built.
        If chb_edit.Checked Then
            connectstr.Enabled = True
        Else
            connectstr.Enabled = False
        End If
        '
        mainmsg_lab.Text = gr_message
        '
    End Sub

    Private Sub btn_manual_Click(sender As Object, e As EventArgs) Handles btn_manual.Click
        Dim manfylname As String
        '
        manfylname = man_path + "\" + prog_name + ".odt"
        ' Process.Start with a document path opens it in whatever program the shell associates
        ' with .odt, using the path man_path\prog_name.odt.
        Process.Start(manfylname)
        '
    End Sub

    ''' <summary>
    ''' Moves focus to each tab's main control when a tab is picked: 0 connection, 1 tables, 2
    ''' indexes, 3 columns, 4 structure text, 5 to 8 the CREATE, INSERT, UPDATE and SELECT texts, 9
    ''' data rows. Any other index leaves focus where it is.
    ''' </summary>
    Private Sub main_tab_Selected(sender As Object, e As TabControlEventArgs) Handles main_tab.Selected
        '
        If main_tab.SelectedIndex = 0 Then
            database.Focus()
        ElseIf main_tab.SelectedIndex = 1 Then
            table_list.Focus()
        ElseIf main_tab.SelectedIndex = 2 Then
            index_list.Focus()
        ElseIf main_tab.SelectedIndex = 3 Then
            column_list.Focus()
        ElseIf main_tab.SelectedIndex = 4 Then
            structure_str.Focus()
        ElseIf main_tab.SelectedIndex = 5 Then
            SQLCREATE.Focus()
        ElseIf main_tab.SelectedIndex = 6 Then
            SQLINSERT.Focus()
        ElseIf main_tab.SelectedIndex = 7 Then
            SQLUPDATE.Focus()
        ElseIf main_tab.SelectedIndex = 8 Then
            SQLSELECT.Focus()
        ElseIf main_tab.SelectedIndex = 9 Then
            data_list.Focus()
        End If
    End Sub

    ''' <summary>
    ''' curitem and preitem in m_Scrn_status track the focused and last-left field. Every input
    ''' field repeats this GotFocus/LostFocus pair.
    ''' </summary>
    Private Sub database_GotFocus(sender As Object, e As EventArgs) Handles database.GotFocus
        m_Scrn_status.curitem = database
    End Sub

    ''' <summary>
    ''' The connection string is rebuilt from the fields only while chb_edit is off. A hand-edited
    ''' string survives field changes. Disp_DBdef then re-applies which fields are enabled for the
    ''' chosen database.
    ''' </summary>
    Private Sub database_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles database.Validating
        '
        If database.Text <> m_DB.database Then
            ' The comparison with m_DB makes Validating on an unchanged field a no-op, so tabbing
            ' through the fields neither rebuilds the string nor redraws.
            m_DB.database = database.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    ''' <summary>
    ''' preitem is written on every focus loss, so it names the field left most recently.
    ''' </summary>
    Private Sub database_LostFocus(sender As Object, e As EventArgs) Handles database.LostFocus
        m_Scrn_status.preitem = database
    End Sub

    ''' <summary>
    ''' Keep this mapping in step with init_DBbox and Disp_DBdef.
    ''' </summary>
    Private Sub DBbox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DBbox.SelectedIndexChanged
        '
        If DBbox.SelectedIndex = 0 Then
            ' Example: picking "Oracle" (index 2) writes "O"; Disp_DBdef then sets SelectedIndex
            ' to 2, which is already the value, so this handler is not entered again.
            database.Text = "A"
        ElseIf DBbox.SelectedIndex = 1 Then
            database.Text = "S"
        ElseIf DBbox.SelectedIndex = 2 Then
            database.Text = "O"
        ElseIf DBbox.SelectedIndex = 3 Then
            database.Text = "M"
        ElseIf DBbox.SelectedIndex = 4 Then
            database.Text = "P"
        ElseIf DBbox.SelectedIndex = -1 Then
            ' A cleared combo gives an empty code, which Disp_DBdef's last branch treats as no
            ' engine chosen.
            database.Text = ""
        End If
        ' Unlike the Validating handlers there is no change check, so every selection change
        ' rewrites m_DB.database and rebuilds the string unless chb_edit is on.
        m_DB.database = database.Text
        If chb_edit.Checked = False Then
            Call m_DB.Set_connectstr()
        End If
        Call Disp_DBdef()
        '
    End Sub

    Private Sub odbc_driver_GotFocus(sender As Object, e As EventArgs) Handles odbc_driver.GotFocus
        m_Scrn_status.curitem = odbc_driver
    End Sub


    ''' <summary>
    ''' Same compare, store, rebuild, redraw sequence as database_Validating, applied to the driver
    ''' name.
    ''' </summary>
    Private Sub odbc_driver_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles odbc_driver.Validating
        '
        If odbc_driver.Text <> m_DB.odbc_driver Then
            m_DB.odbc_driver = odbc_driver.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub odbc_driver_LostFocus(sender As Object, e As EventArgs) Handles odbc_driver.LostFocus
        m_Scrn_status.preitem = odbc_driver
    End Sub

    Private Sub DBsource_GotFocus(sender As Object, e As EventArgs) Handles DBsource.GotFocus
        m_Scrn_status.curitem = DBsource
    End Sub

    ''' <summary>
    ''' The effect is set only when the code is "A"; for any other code it stays at its default
    ''' None, so the drop is refused even if AllowDrop is still on.
    ''' </summary>
    Private Sub DBsource_DragEnter(sender As Object, e As DragEventArgs) Handles DBsource.DragEnter
        '
        If database.Text = "A" Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
        '
    End Sub

    ''' <summary>
    ''' FileDrop data is an array of paths and only the first is used, so dropping several files
    ''' keeps just the first. Setting Text in code raises no Validating, so the store-and-rebuild
    ''' steps are repeated here.
    ''' </summary>
    Private Sub DBsource_DragDrop(sender As Object, e As DragEventArgs) Handles DBsource.DragDrop
        '
        DBsource.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString
        If DBsource.Text <> m_DB.DBsource Then
            m_DB.DBsource = DBsource.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub DBsource_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles DBsource.Validating
        '
        If DBsource.Text <> m_DB.DBsource Then
            m_DB.DBsource = DBsource.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub DBsource_LostFocus(sender As Object, e As EventArgs) Handles DBsource.LostFocus
        m_Scrn_status.preitem = DBsource
    End Sub

    Private Sub server_name_GotFocus(sender As Object, e As EventArgs) Handles server_name.GotFocus
        m_Scrn_status.curitem = server_name
    End Sub

    ''' <summary>
    ''' server_name, database_name, userID and password all repeat this pattern, each tied to its
    ''' own m_DB member.
    ''' </summary>
    Private Sub server_name_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles server_name.Validating
        '
        If server_name.Text <> m_DB.server_name Then
            m_DB.server_name = server_name.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub server_name_LostFocus(sender As Object, e As EventArgs) Handles server_name.LostFocus
        m_Scrn_status.preitem = server_name
    End Sub


    Private Sub database_name_GotFocus(sender As Object, e As EventArgs) Handles database_name.GotFocus
        m_Scrn_status.curitem = database_name
    End Sub

    Private Sub database_name_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles database_name.Validating
        '
        If database_name.Text <> m_DB.database_name Then
            m_DB.database_name = database_name.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub database_name_LostFocus(sender As Object, e As EventArgs) Handles database_name.LostFocus
        m_Scrn_status.preitem = database_name
    End Sub

    Private Sub userID_GotFocus(sender As Object, e As EventArgs) Handles userID.GotFocus
        m_Scrn_status.curitem = userID
    End Sub

    Private Sub userID_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles userID.Validating
        '
        If userID.Text <> m_DB.userID Then
            m_DB.userID = userID.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub userID_LostFocus(sender As Object, e As EventArgs) Handles userID.LostFocus
        m_Scrn_status.preitem = userID
    End Sub

    Private Sub password_GotFocus(sender As Object, e As EventArgs) Handles password.GotFocus
        m_Scrn_status.curitem = password
    End Sub

    Private Sub password_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles password.Validating
        '
        If password.Text <> m_DB.password Then
            m_DB.password = password.Text
            If chb_edit.Checked = False Then
                Call m_DB.Set_connectstr()
            End If
            Call Disp_DBdef()
        End If
        '
    End Sub

    Private Sub password_LostFocus(sender As Object, e As EventArgs) Handles password.LostFocus
        m_Scrn_status.preitem = password
    End Sub

    ''' <summary>
    ''' Checking this makes connectstr editable and stops field edits from regenerating it.
    ''' Unchecking does not rebuild it by itself; the next field change does.
    ''' </summary>
    Private Sub chb_edit_CheckedChanged(sender As Object, e As EventArgs) Handles chb_edit.CheckedChanged
        '
        If chb_edit.Checked <> m_DB.chb_edit Then
            ' Disp_DBdef writes m_DB.chb_edit back into the box; since the two now match, that
            ' write raises no further CheckedChanged.
            m_DB.chb_edit = chb_edit.Checked
            Call Disp_DBdef()
        End If
        '
    End Sub

    ''' <summary>
    ''' With 編集 on, the hand-typed connection string is what 接続 uses.
    ''' </summary>
    Private Sub connectstr_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles connectstr.Validating
        '
        If connectstr.Text <> m_DB.connectstr Then
            ' Only the stored string changes. No rebuild or redraw follows, so the enabled fields
            ' stay as they were.
            m_DB.connectstr = connectstr.Text
        End If
        '
    End Sub

    Private Sub btn_clear_Click(sender As Object, e As EventArgs) Handles btn_clear.Click
        '
        rbtn_top100.Checked = True
        '
        Call Init_database()
        ' Both Init calls run before any redraw, so every tab below is shown from the state they
        ' leave.
        Call Init_table()
        '
        Call Disp_DBdef()
        Call Disp_tables()
        Call Disp_indexes()
        Call Disp_columns()
        Call Disp_SQLstr()
        ' Here this runs before Disp_data, so it copies m_data's radio flags back over the TOP 100
        ' choice set above, and Disp_data then reads the radios as restored.
        Call Disp_data_conditions()
        Call Disp_data()
        ' Tab 9 shows the selected table's name. This puts back the placeholder title.
        main_tab.TabPages(9).Text = "*****Data*****"
        '
        Me.ActiveControl = m_Scrn_status.firstitem
        '
    End Sub

    Private Sub btn_connect_Click(sender As Object, e As EventArgs) Handles btn_connect.Click
        '
        Dim msgwindow As New msgwaiting
        '
        msgwindow.lab_processing.Text = prog_name + " 接続確認中！"
        ' DoEvents lets the waiting window paint before the form is disabled and the connect call
        ' blocks the UI thread. The same show, DoEvents, disable, work, enable, close pattern
        ' wraps each long action in this form.
        msgwindow.Show()
        Application.DoEvents()
        Me.Enabled = False
        '
        rbtn_top100.Checked = True
        ' On failure the error text from DB_connect goes to the message bar and the connection tab
        ' is reselected.
        If DB_connect() Then
            ' The lists are redrawn from the state DB_connect left. tablelist_set_btn follows
            ' Disp_tables because it counts the redrawn check marks.
            Call Disp_tables()
            Call tablelist_set_btn()
            Call Disp_indexes()
            Call Disp_columns()
            Call Disp_SQLstr()
            Call Disp_data_conditions()
            Call Disp_data()
            main_tab.TabPages(9).Text = "*****Data*****"
            ' On success the table list tab comes forward.
            main_tab.SelectedIndex = 1
        Else
            mainmsg_lab.Text = m_mainmsg
            main_tab.SelectedIndex = 0
        End If
        '
        Me.Enabled = True
        msgwindow.Close()
        '
    End Sub

    ''' <summary>
    ''' Only Column changes; whether a cell sorts as a number or as text still comes from the modes
    ''' set in table_list_sortpreset.
    ''' </summary>
    Private Sub table_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles table_list.ColumnClick
        '
        table_listViewItemSorter.Column = e.Column
        table_list.Sort()
        '
    End Sub

    ''' <summary>
    ''' This also fires when the selection is cleared. The Else branch then only resets the Data tab
    ''' title.
    ''' </summary>
    Private Sub table_list_SelectedIndexChanged(sender As Object, e As EventArgs) Handles table_list.SelectedIndexChanged
        '
        Dim msgwindow As New msgwaiting
        '
        msgwindow.lab_processing.Text = prog_name
        msgwindow.Show()
        Application.DoEvents()
        Me.Enabled = False
        '
        Dim seleItem As ListViewItem
        '
        rbtn_top100.Checked = True
        ' Moving the selection from one row to another raises this event twice, first with nothing
        ' selected. m_tablename is not cleared on that pass, so the redisplay below runs once for
        ' the previous table before the new one.
        If table_list.SelectedItems.Count > 0 Then
            seleItem = table_list.SelectedItems(0)
            ' SubItems(3) is the TABLE_NAME column (No., CAT, SCHEM, NAME). AllowColumnReorder
            ' only changes display order, not this index.
            m_tablename = seleItem.SubItems(3).Text
            main_tab.TabPages(9).Text = m_tablename
            ' set_table_def runs before the Disp_ calls below, which then show m_indexlist,
            ' m_columnlist and the SQL strings.
            Call set_table_def()
        Else
            main_tab.TabPages(9).Text = "*****Data*****"
        End If
        '
        Call Disp_indexes()
        Call Disp_columns()
        Call Disp_SQLstr()
        ' m_data.Init runs before the WHERE box and path are written, so the WHERE box is refilled
        ' from m_data after Init rather than kept from the previous table.
        m_data.Init()
        ' Disp_data reads the WHERE box, so it is cleared with the stored WHERE.
        SQLWHERE.Text = m_data.SQLWHERE
        ' The default CSV path is <cur_path>\<table>.csv.
        m_data.Filepath = cur_path + "\" + m_tablename + ".csv"
        ' Disp_data runs before Disp_data_conditions so the button rules see the new row count.
        Call Disp_data()
        ' Disp_data above ran with rbtn_top100 forced on; this call then copies m_data's radio
        ' flags and the new row count into the controls.
        Call Disp_data_conditions()
        mainmsg_lab.Text = gr_message
        '
        If table_list.SelectedItems.Count > 0 Then
            ' The data tab is brought forward only when a row is selected, so the empty first pass
            ' of a selection move leaves the current tab alone.
            main_tab.SelectedIndex = 9
        End If
        '
        Me.Enabled = True
        msgwindow.Close()
        '
    End Sub

    ''' <summary>
    ''' Disp_tables sets displaying while it re-adds rows with their stored Checked values, and the
    ''' guard below keeps check events raised during that fill from being written back into
    ''' m_tablelist.
    ''' </summary>
    Private Sub table_list_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles table_list.ItemChecked
        '
        If m_Scrn_status.displaying = False Then
            Dim targetItem As ListViewItem
            '
            targetItem = table_list.Items(e.Item.Index)
            ' The name is read from cell 3 rather than from the row position, so the right
            ' m_tablelist entry is marked even after a header click reordered the rows. This also
            ' overwrites m_tablename, the variable that names the table shown in the data tab.
            m_tablename = targetItem.SubItems(3).Text
            If e.Item.Checked Then
                set_tablelist_checked_on(m_tablelist, m_tablename)
            Else
                set_tablelist_checked_off(m_tablelist, m_tablename)
            End If
            Call tablelist_set_btn()
        End If
    End Sub

    Private Sub btn_選択クリア_Click(sender As Object, e As EventArgs) Handles btn_選択クリア.Click
        '
        setALL_tablelist_checked_off(m_tablelist)
        ' The list is redrawn from m_tablelist so the boxes follow the cleared marks, and only
        ' then are the buttons re-evaluated from those boxes.
        Call Disp_tables()
        Call tablelist_set_btn()
        '
    End Sub

    Private Sub btn_データ削除_Click(sender As Object, e As EventArgs) Handles btn_データ削除.Click
        '
        Dim kakuninans As DialogResult
        '
        kakuninans = MessageBox.Show("実行しますか？", "データ削除",
                                   MessageBoxButtons.YesNo)
        '
        If kakuninans = DialogResult.Yes Then
            Dim sqlstr As String
            Dim msgwindow As New msgwaiting
            '
            msgwindow.lab_processing.Text = prog_name + " データ削除中！"
            msgwindow.Show()
            Me.Enabled = False
            Application.DoEvents()
            '
            For i As Integer = 0 To m_tablelist.Count - 1
                ' Each checked table opens and closes its own connection. A failed open skips that
                ' table and the loop continues.
                If m_tablelist(i).T_checked Then
                    If DBopen(m_dbcn, m_DB.connectstr) Then
                        ' This DELETE has no WHERE, so it empties the table. The stored line count
                        ' is refreshed right after.
                        sqlstr = "DELETE FROM [" + m_tablelist(i).T_TABLE_NAME + "]"
                        DBexcute(m_dbcn, sqlstr)
                        ' The table is passed by name, so only that table's stored count is
                        ' refreshed.
                        set_tablelist_linecount(m_dbcn, m_tablelist, m_tablelist(i).T_TABLE_NAME)
                    End If
                    ' Close runs whether or not DBopen succeeded.
                    m_dbcn.Close()
                End If
            Next
            '
            Me.Enabled = True
            msgwindow.Close()
            ' reset_dispall clears m_tablelist and reads it again, so this code does not carry
            ' over the check marks set before this action.
            Call reset_dispall()
            '
        End If
        '
    End Sub

    Private Sub btn_NULL項目初期化_Click(sender As Object, e As EventArgs) Handles btn_NULL項目初期化.Click
        '
        Dim kakuninans As DialogResult
        '
        kakuninans = MessageBox.Show("実行しますか？", "NULL項目初期化",
                                   MessageBoxButtons.YesNo)
        '
        If kakuninans = DialogResult.Yes Then
            Dim msgwindow As New msgwaiting
            '
            msgwindow.lab_processing.Text = prog_name + " NULL項目初期化中！"
            msgwindow.Show()
            Me.Enabled = False
            Application.DoEvents()
            '
            For i As Integer = 0 To m_tablelist.Count - 1
                ' The loop walks m_tablelist rather than the ListView, so the T_checked marks set
                ' through table_list_ItemChecked decide which tables are processed.
                If m_tablelist(i).T_checked Then
                    ' nulliteminit gets only the table name. Nothing is redrawn after this loop,
                    ' so the table list and counts on screen stay as they were.
                    nulliteminit(m_tablelist(i).T_TABLE_NAME)
                End If
            Next
            '
            Me.Enabled = True
            msgwindow.Close()
            '
        End If
        '
    End Sub

    Private Sub btn_テーブル削除_Click(sender As Object, e As EventArgs) Handles btn_テーブル削除.Click
        '
        Dim kakuninans As DialogResult
        '
        kakuninans = MessageBox.Show("実行しますか？", "テーブル削除",
                                   MessageBoxButtons.YesNo)
        '
        If kakuninans = DialogResult.Yes Then
            Dim msgwindow As New msgwaiting
            Dim sqlstr As String
            '
            msgwindow.lab_processing.Text = prog_name + " テーブル削除中！"
            msgwindow.Show()
            Me.Enabled = False
            Application.DoEvents()
            '
            For i As Integer = 0 To m_tablelist.Count - 1
                If m_tablelist(i).T_checked Then
                    If DBopen(m_dbcn, m_DB.connectstr) Then
                        ' Dropped tables vanish from the list only through reset_dispall, which
                        ' re-reads the table list from the database.
                        sqlstr = "DROP TABLE [" + m_tablelist(i).T_TABLE_NAME + "]"
                        DBexcute(m_dbcn, sqlstr)
                    End If
                    m_dbcn.Close()
                End If
            Next
            Me.Enabled = True
            msgwindow.Close()
            Call reset_dispall()
            '
        End If
        '
    End Sub

    Private Sub reset_dispall()
        '
        Dim msgwindow As New msgwaiting
        '
        msgwindow.lab_processing.Text = prog_name + " DB情報読込中！"
        msgwindow.Show()
        Me.Enabled = False
        Application.DoEvents()
        '
        m_tablelist.Clear()
        ' m_mainmsg is cleared before it is handed to DBopen.
        m_mainmsg = ""
        Call Init_table()
        If DBopen(m_dbcn, m_DB.connectstr, False, m_mainmsg) Then
            Call Set_tablelist(m_dbcn, m_tablelist)
        End If
        m_dbcn.Close()
        Call Disp_tables()
        Call tablelist_set_btn()
        Call Disp_indexes()
        Call Disp_columns()
        Call Disp_SQLstr()
        Call Disp_data_conditions()
        Call Disp_data()
        main_tab.TabPages(9).Text = "*****Data*****"
        main_tab.SelectedIndex = 1
        '
        Me.Enabled = True
        msgwindow.Close()
        '
    End Sub

    ''' <summary>
    ''' Reads CheckedItems from the ListView, not m_tablelist, so callers redraw table_list first
    ''' whenever the marks changed in m_tablelist. Example: one checked box enables all four
    ''' buttons; none disables them all.
    ''' </summary>
    Private Sub tablelist_set_btn()
        '
        If table_list.CheckedItems.Count > 0 Then
            btn_選択クリア.Enabled = True
            btn_データ削除.Enabled = True
            btn_NULL項目初期化.Enabled = True
            btn_テーブル削除.Enabled = True
        Else
            btn_選択クリア.Enabled = False
            btn_データ削除.Enabled = False
            btn_NULL項目初期化.Enabled = False
            btn_テーブル削除.Enabled = False
        End If
        '
    End Sub


    ''' <summary>
    ''' The index, column and data lists sort the same way as table_list, each with its own
    ''' comparer.
    ''' </summary>
    Private Sub index_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles index_list.ColumnClick
        '
        index_listViewItemSorter.Column = e.Column
        index_list.Sort()
        '
    End Sub

    Private Sub column_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles column_list.ColumnClick
        '
        column_listViewItemSorter.Column = e.Column
        column_list.Sort()
        '
    End Sub

    Private Sub data_list_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles data_list.ColumnClick
        '
        data_listViewItemSorter.Column = e.Column
        data_list.Sort()
        '
    End Sub

    Private Sub rbtn_top100_Click(sender As Object, e As EventArgs) Handles rbtn_top100.Click
        ' The two radio flags are kept opposite. A mode change zeroes the row count and clears
        ' CSV_output, so delete stays off until a new search and export.
        If m_data.rbtn_top100 <> rbtn_top100.Checked Then
            m_data.rbtn_top100 = rbtn_top100.Checked
            m_data.data_counter = 0
            m_data.CSV_output = False
            ' Clicking one radio raises Click only on that button, so this handler sets both flags
            ' itself. Example: switching to TOP 100 stores rbtn_top100 True and rbtn_selectall
            ' False.
            If m_data.rbtn_top100 Then
                m_data.rbtn_selectall = False
            Else
                m_data.rbtn_selectall = True
            End If
            Call Disp_data_conditions()
        End If
        '
    End Sub

    Private Sub rbtn_selectall_Click(sender As Object, e As EventArgs) Handles rbtn_selectall.Click
        ' Mirror of rbtn_top100_Click, seen from the all-rows side.
        If m_data.rbtn_selectall <> rbtn_selectall.Checked Then
            m_data.rbtn_selectall = rbtn_selectall.Checked
            m_data.data_counter = 0
            m_data.CSV_output = False
            If m_data.rbtn_selectall Then
                m_data.rbtn_top100 = False
            Else
                m_data.rbtn_top100 = True
            End If
            Call Disp_data_conditions()
        End If
        '
    End Sub

    Private Sub SQLWHERE_GotFocus(sender As Object, e As EventArgs) Handles SQLWHERE.GotFocus
        m_Scrn_status.curitem = SQLWHERE
    End Sub

    Private Sub SQLWHERE_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SQLWHERE.Validating
        '
        If SQLWHERE.Text <> m_data.SQLWHERE Then
            ' Disp_data_conditions below writes this same text back into the box, so no further
            ' TextChanged is raised.
            m_data.SQLWHERE = SQLWHERE.Text
            m_data.data_counter = 0
            m_data.CSV_output = False
            Call Disp_data_conditions()
        End If
        '
    End Sub

    Private Sub SQLWHERE_TextChanged(sender As Object, e As EventArgs) Handles SQLWHERE.TextChanged
        ' This runs on every keystroke, before Validating. Any edit to the filter therefore drops
        ' the delete permission until a new search and export.
        m_data.data_counter = 0
        ' It also runs when code writes a different text into the box, as the table switch does,
        ' so the counter reads zero until Disp_data counts again.
        m_data.CSV_output = False
    End Sub

    Private Sub SQLWHERE_LostFocus(sender As Object, e As EventArgs) Handles SQLWHERE.LostFocus
        m_Scrn_status.preitem = SQLWHERE
    End Sub
    Private Sub btn_検索_Click(sender As Object, e As EventArgs) Handles btn_検索.Click
        '
        m_data.CSV_output = False
        ' CSV_output is cleared before the search, so delete needs an export made after this
        ' search. Example: all-rows mode, WHERE "ID > 5", 3 rows found gives data_counter 3,
        ' export enabled and delete disabled until an export runs.
        Dim msgwindow As New msgwaiting
        '
        msgwindow.lab_processing.Text = prog_name + " 読込み中！"
        msgwindow.Show()
        Application.DoEvents()
        Me.Enabled = False
        '
        Call Disp_data()
        Call Disp_data_conditions()
        mainmsg_lab.Text = gr_message
        '
        Me.Enabled = True
        msgwindow.Close()
        '
    End Sub

    Private Sub FilePath_GotFocus(sender As Object, e As EventArgs) Handles FilePath.GotFocus
        m_Scrn_status.curitem = FilePath
    End Sub

    Private Sub FilePath_DragEnter(sender As Object, e As DragEventArgs) Handles FilePath.DragEnter
        ' A CSV file can be dropped whatever the kind of database.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
        '
    End Sub

    Private Sub FilePath_DragDrop(sender As Object, e As DragEventArgs) Handles FilePath.DragDrop
        '
        FilePath.Text = e.Data.GetData(DataFormats.FileDrop)(0).ToString
        ' A dropped path is stored and redrawn here because setting Text in code raises no
        ' Validating. A new path leaves CSV_output and the row count untouched.
        If FilePath.Text <> m_data.Filepath Then
            m_data.Filepath = FilePath.Text
            Call Disp_data_conditions()
        End If
        '
    End Sub

    Private Sub FilePath_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles FilePath.Validating
        '
        If FilePath.Text <> m_data.Filepath Then
            m_data.Filepath = FilePath.Text
            Call Disp_data_conditions()
        End If
        '
    End Sub

    Private Sub FilePath_LostFocus(sender As Object, e As EventArgs) Handles FilePath.LostFocus
        m_Scrn_status.preitem = FilePath
    End Sub

    Private Sub btn_CSV出力_Click(sender As Object, e As EventArgs) Handles btn_CSV出力.Click
        Dim sfd As New SaveFileDialog()
        '
        sfd.InitialDirectory = cur_path
        ' The dialog starts in cur_path and proposes <table>.csv as the name; Cancel leaves the
        ' path and all flags as they were.
        sfd.FileName = m_tablename + ".csv"
        sfd.Filter = "CSVファイル|*.csv|すべてのファイル|*.*"
        If sfd.ShowDialog() = DialogResult.OK Then
            ' The chosen path is stored and shown before csvtextoutput runs.
            m_data.Filepath = sfd.FileName
            FilePath.Text = m_data.Filepath
            Dim msgwindow As New msgwaiting
            '
            msgwindow.lab_processing.Text = prog_name + " テキスト出力中！"
            msgwindow.Show()
            Application.DoEvents()
            Me.Enabled = False
            '
            Call csvtextoutput()
            ' Buttons are re-evaluated after the export, since the delete rule depends on
            ' CSV_output.
            Call Disp_data_conditions()
            Me.Enabled = True
            msgwindow.Close()
        End If
    End Sub

    Private Sub btn_CSV入力_Click(sender As Object, e As EventArgs) Handles btn_CSV入力.Click
        Dim ofd As New OpenFileDialog()
        '
        ofd.InitialDirectory = FilePath.Text
        ofd.FileName = m_tablename + ".csv"
        ofd.Filter = "CSVファイル|*.csv|すべてのファイル|*.*"
        ' Cancel skips the import and every refresh below.
        If ofd.ShowDialog() = DialogResult.OK Then
            m_data.Filepath = ofd.FileName
            FilePath.Text = m_data.Filepath
            '
            Dim msgwindow As New msgwaiting
            '
            msgwindow.lab_processing.Text = prog_name + " テキスト入力中！"
            msgwindow.Show()
            Application.DoEvents()
            Me.Enabled = False
            '
            Call Disp_data_conditions()
            ' The path chosen above is already stored in m_data and shown before csvtextinput
            ' runs.
            Call csvtextinput()
            ' After the import the connection is reopened only to refresh m_tablename's stored
            ' line count, and then the table list and grid are redrawn.
            If DBopen(m_dbcn, m_DB.connectstr, False, m_mainmsg) Then
                Call set_tablelist_linecount(m_dbcn, m_tablelist, m_tablename)
            End If
            m_dbcn.Close()
            '
            Call Disp_tables()
            Call Disp_data()
            Me.Enabled = True
            msgwindow.Close()
        End If

    End Sub

    Private Sub btn_削除_Click(sender As Object, e As EventArgs) Handles btn_削除.Click
        If MsgBox("本当に削除しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' After deleting, the line count and grid are refreshed from the database.
            Call tabledatadelete()
            If DBopen(m_dbcn, m_DB.connectstr, False, m_mainmsg) Then
                Call set_tablelist_linecount(m_dbcn, m_tablelist, m_tablename)
            End If
            m_dbcn.Close()
            '
            Call Disp_tables()
            Call Disp_data()
        End If
    End Sub


    Private Sub Disp_data_conditions()
        '
        rbtn_top100.Checked = m_data.rbtn_top100
        ' Setting Checked in code raises no Click, so copying m_data into the radios here does not
        ' re-enter the radio handlers or zero the counter.
        rbtn_selectall.Checked = m_data.rbtn_selectall
        SQLWHERE.Text = m_data.SQLWHERE
        FilePath.Text = m_data.Filepath
        '
        If m_tablename <> "" Then
            rbtn_top100.Enabled = True
            rbtn_selectall.Enabled = True
            ' Deleting is allowed only when every matching row is shown, the WHERE text is
            ' non-empty, at least one row came back, and a CSV export has run since the last reset
            ' of CSV_output. Every change to the mode, the filter text or the search clears that
            ' flag, so the rows deleted are the ones just exported.
            If m_data.rbtn_selectall And m_data.SQLWHERE <> "" And m_data.data_counter > 0 And m_data.CSV_output Then
                btn_削除.Enabled = True
            Else
                btn_削除.Enabled = False
            End If
            ' Export needs at least one row in all-rows mode. In 100-row mode any count up to 100
            ' passes, including 0. For example, 100 rows under TOP 100 enables it, and 0 rows in
            ' all-rows mode disables it.
            If (m_data.rbtn_selectall And m_data.data_counter > 0) Or
                (m_data.rbtn_top100 And m_data.data_counter <= 100) Then
                btn_CSV出力.Enabled = True
            Else
                btn_CSV出力.Enabled = False
            End If
            If m_tablename <> "" Then
                btn_CSV入力.Enabled = True
            Else
                btn_CSV入力.Enabled = False
            End If
        Else
            ' With no table chosen, the data options, delete and both CSV buttons are all
            ' disabled.
            rbtn_top100.Enabled = False
            rbtn_selectall.Enabled = False
            btn_削除.Enabled = False
            btn_CSV出力.Enabled = False
            btn_CSV入力.Enabled = False
        End If
        ' Search stays enabled even with no table; Disp_data then only clears the grid.
        btn_検索.Enabled = True
        '
    End Sub

    Private Sub btn_終了_Click(sender As Object, e As EventArgs) Handles btn_終了.Click
        '
        Me.Close()
        '
    End Sub

    Private Sub Disp_tables()
        Dim targettable As DB_table
        '
        m_Scrn_status.displaying = True
        table_list.Items.Clear()
        ' Each item is added with all its cells, so a list sorted by a header click places it
        ' by its whole row. Handlers find rows by the TABLE_NAME in SubItems(3), not by position.
        If m_tablelist.Count > 0 Then
            For i As Integer = 0 To m_tablelist.Count - 1
                targettable = m_tablelist(i)
                Dim newitem As New ListViewItem(targettable.T_NO.ToString("D5"))
                newitem.SubItems.Add(targettable.T_TABLE_CAT)
                newitem.SubItems.Add(targettable.T_TABLE_SCHEM)
                newitem.SubItems.Add(targettable.T_TABLE_NAME)
                newitem.SubItems.Add(targettable.T_TABLE_TYPE)
                newitem.SubItems.Add(targettable.T_REMARKS)
                ' The line count is padded to 10 digits, e.g. 42 -> "0000000042", so text sorting
                ' orders it numerically.
                newitem.SubItems.Add(targettable.T_linecounts.ToString("0000000000"))
                ' Checked comes from T_checked, so check marks survive a redraw only as far as
                ' m_tablelist keeps them.
                newitem.Checked = targettable.T_checked
                table_list.Items.Add(newitem)
            Next
        End If
        ' Cleared only after the last row is added, so ItemChecked ignores every add in between.
        m_Scrn_status.displaying = False
    End Sub

    Private Sub Disp_indexes()
        Dim targetindex As DB_index
        '
        index_list.Items.Clear()
        ' Seven cells per index entry, matching the seven modes in index_list_sortpreset. Only
        ' I_NO is zero-padded.
        If m_indexlist.Count > 0 Then
            For i As Integer = 0 To m_indexlist.Count - 1
                targetindex = m_indexlist(i)
                Dim newitem As New ListViewItem(targetindex.I_NO.ToString("D5"))
                newitem.SubItems.Add(targetindex.I_NON_UNIQUE.ToString)
                newitem.SubItems.Add(targetindex.I_INDEX_NAME)
                newitem.SubItems.Add(targetindex.I_TYPE.ToString)
                newitem.SubItems.Add(targetindex.I_ORDINAL_POSITION.ToString)
                newitem.SubItems.Add(targetindex.I_COLUMN_NAME)
                newitem.SubItems.Add(targetindex.I_ASC_OR_DESC)
                index_list.Items.Add(newitem)
            Next
        End If
    End Sub

    Private Sub Disp_columns()
        Dim targetcolumn As DB_column
        '
        column_list.Items.Clear()
        ' One row per m_columnlist entry. C_NO is padded to five digits so Integer and text order
        ' agree; the other values use plain ToString.
        If m_columnlist.Count > 0 Then
            For i As Integer = 0 To m_columnlist.Count - 1
                targetcolumn = m_columnlist(i)
                Dim newitem As New ListViewItem(targetcolumn.C_NO.ToString("D5"))
                newitem.SubItems.Add(targetcolumn.C_COLUMN_NAME)
                newitem.SubItems.Add(targetcolumn.C_DATA_TYPE.ToString)
                newitem.SubItems.Add(targetcolumn.C_TYPE_NAME)
                newitem.SubItems.Add(targetcolumn.C_COLUMN_SIZE.ToString)
                newitem.SubItems.Add(targetcolumn.C_BUFFER_LENGTH.ToString)
                newitem.SubItems.Add(targetcolumn.C_DECIMAL_DIGITS.ToString)
                newitem.SubItems.Add(targetcolumn.C_NUM_PREC_RADIX.ToString)
                newitem.SubItems.Add(targetcolumn.C_FRAMEWORK_TYPE)
                newitem.SubItems.Add(targetcolumn.C_NULLABLE.ToString)
                newitem.SubItems.Add(targetcolumn.C_REMARKS)
                newitem.SubItems.Add(targetcolumn.C_COLUMN_DEF)
                newitem.SubItems.Add(targetcolumn.C_SQL_DATA_TYPE.ToString)
                newitem.SubItems.Add(targetcolumn.C_ORDINAL_POSITION.ToString)
                newitem.SubItems.Add(targetcolumn.C_IS_NULLABLE)
                column_list.Items.Add(newitem)
            Next
        End If
        '
    End Sub

    ''' <summary>
    ''' Copies the structure and SQL texts held in the m_ variables into their boxes and runs no
    ''' query.
    ''' </summary>
    Private Sub Disp_SQLstr()
        '
        structure_str.Text = m_structurestr
        SQLCREATE.Text = m_SQLCREATE
        SQLINSERT.Text = m_SQLINSERT
        SQLUPDATE.Text = m_SQLUPDATE
        SQLSELECT.Text = m_SQLSELECT
        '
    End Sub

    ''' <summary>
    ''' The grid columns are rebuilt per query from the reader's field names, so they follow SELECT
    ''' * rather than m_columnlist.
    ''' </summary>
    Private Sub Disp_data()
        '
        Dim targetcolumn As DB_column
        Dim targettype As DBd_type
        Dim sqlstr As String
        Dim i, ii As Integer
        Dim datareader As OdbcDataReader
        Dim strdata As String
        '
        data_list.Columns.Clear()
        data_list.Items.Clear()
        ' With no table chosen, the grid is only cleared and data_counter keeps its earlier value.
        If m_tablename <> "" Then
            If DBopen(m_dbcn, m_DB.connectstr) Then
                If rbtn_top100.Checked Then
                    ' TOP n and [name] quoting follow Access and SQL Server syntax.
                    sqlstr = "SELECT TOP 100 * FROM [" + m_tablename + "]" + set_whereorderby(m_tablename)
                Else
                    sqlstr = "SELECT * FROM [" + m_tablename + "]" + set_whereorderby(m_tablename)
                End If
                ' When DBread returns Nothing, the grid gets no columns and no rows, so the count
                ' below becomes 0.
                datareader = DBread(m_dbcn, sqlstr)
                If Not datareader Is Nothing Then
                    ' Column 0 holds a 1-based row number padded to 8 digits, e.g. row 1 shows
                    ' "00000001". The first Integer mode in data_list_sortpreset is for this
                    ' column.
                    data_list.Columns.Add("NO.", 60, HorizontalAlignment.Left)
                    If datareader.FieldCount > 0 Then
                        For i = 0 To datareader.FieldCount - 1
                            data_list.Columns.Add(datareader.GetName(i), 80, HorizontalAlignment.Left)
                        Next
                    End If
                    ' Rows are numbered in the order the reader returns them, which follows the
                    ' ORDER BY from set_whereorderby whenever one is built.
                    ii = 0
                    While datareader.Read()
                        ' The row is added to the list once all its cells are written, since a
                        ' sorted list places a row as it is added.
                        Dim newitem As New ListViewItem((ii + 1).ToString("D8"))
                        For i = 0 To datareader.FieldCount - 1
                            ' get_column finds the column definition by field name so that
                            ' get_DB_データ型 can classify its type for the current engine code.
                            targetcolumn = get_column(datareader.GetName(i))
                            targettype = get_DB_データ型(m_DB.database, targetcolumn.C_TYPE_NAME)
                            ' NULL shows as "Null", and binary types show a placeholder instead of
                            ' ToString of the raw value.
                            If IsDBNull(datareader.GetValue(i)) Then
                                strdata = "Null"
                            ElseIf targettype.type_class = typetype.バイナリデータ Then
                                strdata = "表示不可"
                            Else
                                ' Other values use ToString of the value the driver returns, so
                                ' dates and numbers appear in the current culture's format.
                                strdata = datareader.GetValue(i).ToString
                            End If
                            newitem.SubItems.Add(strdata)
                        Next
                        data_list.Items.Add(newitem)
                        ii = ii + 1
                    End While
                    ' The reader is closed before the connection close below.
                    datareader.Close()
                    datareader = Nothing
                End If
            End If
            ' The close runs even when DBopen failed. The counter then becomes 0, which disables
            ' delete and all-rows export.
            m_dbcn.Close()
            ' Disp_data_conditions reads this count, so callers run Disp_data before it.
            m_data.data_counter = data_list.Items.Count
        End If
        '
    End Sub

    Private Function set_whereorderby(tablename As String) As String

        Dim retsql As String
        '  
        If SQLWHERE.Text <> "" Then
            ' The box text is appended as typed after " WHERE ", e.g. "ID > 5" gives " WHERE ID >
            ' 5"; it must be a condition in the engine's own syntax, without the keyword.
            retsql = " WHERE " + SQLWHERE.Text
        Else
            retsql = ""
        End If
        '
        If m_indexlist.Count > 0 Then
            Dim wk_index As DB_index
            Dim i, j As Integer
            Dim orderby_set As Boolean
            '
            orderby_set = False
            j = 0
            For i = 0 To m_indexlist.Count - 1
                wk_index = m_indexlist(i)
                ' Ordering uses every column of every index entry with I_NON_UNIQUE = 0, in
                ' m_indexlist order. For example, unique entries on ID then CODE give " ORDER BY
                ' [ID],[CODE]", and a column of several such entries is written once. With no
                ' such entries there is no ORDER BY.
                If first_unique_column(m_indexlist, i) Then
                    If orderby_set = False Then
                        retsql = retsql + " ORDER BY "
                    End If
                    ' j counts the columns already written, so a comma goes before every column
                    ' except the first.
                    If j > 0 Then
                        retsql = retsql + ","
                    End If
                    retsql = retsql + "[" + wk_index.I_COLUMN_NAME + "]"
                    j = j + 1
                    orderby_set = True
                End If
            Next
        End If
        '
        Return retsql
        '
    End Function

    Private Sub btn_structurecopy_Click(sender As Object, e As EventArgs) Handles btn_structurecopy.Click
        ' Clipboard.SetText throws on an empty string, so an empty box leaves the clipboard
        ' untouched.
        If structure_str.Text <> "" Then
            ' The clipboard is cleared only when there is text to put in its place.
            Clipboard.Clear()
            Clipboard.SetText(structure_str.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same empty-text guard as btn_structurecopy_Click, applied to the CREATE text; the INSERT,
    ''' UPDATE and SELECT buttons below follow it too.
    ''' </summary>
    Private Sub btn_sqlcreatecopy_Click(sender As Object, e As EventArgs) Handles btn_sqlcreatecopy.Click
        If SQLCREATE.Text <> "" Then
            Clipboard.Clear()
            Clipboard.SetText(SQLCREATE.Text)
        End If
    End Sub

    Private Sub btn_sqlinsertcopy_Click(sender As Object, e As EventArgs) Handles btn_sqlinsertcopy.Click
        If SQLINSERT.Text <> "" Then
            Clipboard.Clear()
            Clipboard.SetText(SQLINSERT.Text)
        End If
    End Sub

    Private Sub btn_sqlupdatecopy_Click(sender As Object, e As EventArgs) Handles btn_sqlupdatecopy.Click
        If SQLUPDATE.Text <> "" Then
            Clipboard.Clear()
            Clipboard.SetText(SQLUPDATE.Text)
        End If
    End Sub

    Private Sub btn_sqlselectcopy_Click(sender As Object, e As EventArgs) Handles btn_sqlselectcopy.Click
        If SQLSELECT.Text <> "" Then
            Clipboard.Clear()
            Clipboard.SetText(SQLSELECT.Text)
        End If
    End Sub

End Class
