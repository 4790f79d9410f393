' Sets up a form that compares two database sides, A and B, each with a database-type combo box
' and table, index, column and data list views. Load runs frm_init, which records database_A as
' the first focus target, fills both combo boxes and attaches a column-typed sorter to every list
' view. Shown then reads that stored focus target, so frm_init must have run before it. KeyDown
' makes Enter act like Tab for single-line inputs, and Resize keeps five split containers halved
' and the tabs equally wide.
Imports gplib
Imports dblib
Partial Public Class frmデータ構造移行
    Inherits System.Windows.Forms.Form

    Private Sub frmデータ構造移行_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' frm_init stores m_Scrn_status.firstitem, which the Shown handler later uses to place
        ' focus.
        frm_init()
        set_scrnitem()
    End Sub

    Private Sub frmデータ構造移行_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' With KeyPreview on, the form's KeyDown handler receives keys before the focused control
        ' does.
        Me.KeyPreview = True
        Me.ActiveControl = m_Scrn_status.firstitem
    End Sub

    Private Sub frmデータ構造移行_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim nextstep As Boolean = False
        ' The fields sit inside split containers; the innermost ActiveControl is the focused field.
        Dim active As Control = Me.ActiveControl
        ' Descends through nested containers to the focused field. If ActiveControl is Nothing,
        ' the TypeOf test fails and the loop stops.
        Do While TypeOf active Is ContainerControl
            active = DirectCast(active, ContainerControl).ActiveControl
        Loop
        ' Enter moves focus only from single-line inputs. Multiline TextBoxes and RichTextBoxes
        ' keep Enter for new lines. Any other key leaves nextstep False.
        If e.KeyCode = Keys.Enter Then
            If TypeOf active Is TextBox Then
                If DirectCast(active, TextBox).Multiline = True Then
                    nextstep = False
                Else
                    nextstep = True
                End If
            ElseIf TypeOf active Is RichTextBox Then
                nextstep = False
            Else
                nextstep = True
            End If
        Else
            nextstep = False
        End If
        If nextstep = True Then
            ' Moves forward to the next tab stop, including controls nested in containers. It does
            ' not wrap past the last control.
            SelectNextControl(active, True, True, True, False)
        End If
    End Sub

    Private Sub frmデータ構造移行_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Centers each splitter. The / operator yields a Double, which is rounded to even when
        ' stored into the Integer SplitterDistance. For example, a width of 805 with a splitter
        ' width of 4 gives 801 / 2 = 400.5, which becomes 400.
        SplitContainer1.SplitterDistance = (SplitContainer1.Width - SplitContainer1.SplitterWidth) / 2
        SplitContainer2.SplitterDistance = (SplitContainer2.Width - SplitContainer2.SplitterWidth) / 2
        SplitContainer3.SplitterDistance = (SplitContainer3.Width - SplitContainer3.SplitterWidth) / 2
        SplitContainer4.SplitterDistance = (SplitContainer4.Width - SplitContainer4.SplitterWidth) / 2
        SplitContainer5.SplitterDistance = (SplitContainer5.Width - SplitContainer5.SplitterWidth) / 2
        'タブのサイズをフィックス
        Dim tabSize As Size
        tabSize = New Size
        ' Divides the tab strip width, minus a 20-pixel margin, among five tabs. For example, a
        ' main_tab width of 520 gives (520 - 20) / 5 = 100 pixels per tab.
        tabSize.Width = (Me.main_tab.Width - 20) / 5
        tabSize.Height = 21
        Me.main_tab.ItemSize = tabSize
    End Sub

    Private Sub frm_init()
        ' This is the control the Shown handler focuses first.
        m_Scrn_status.firstitem = Me.database_A
        set_comboxes()
        ' Each sorter preset replaces any earlier comparer, so calling these again resets sorting
        ' for that list.
        table_list_A_sortpreset()
        index_list_A_sortpreset()
        column_list_A_sortpreset()
        data_A_list_sortpreset()

        table_list_B_sortpreset()
        index_list_B_sortpreset()
        column_list_B_sortpreset()
        data_B_list_sortpreset()
    End Sub

    Private Sub set_comboxes()
        init_DBbox_A()
        init_DBbox_B()
    End Sub
    ''' <summary>
    ''' Both combo boxes get the same five entries in the same order, so a given index means the
    ''' same database type on either side.
    ''' </summary>
    Private Sub init_DBbox_A()
        DBbox_A.Items().Add("Access")
        DBbox_A.Items().Add("SQL Server")
        DBbox_A.Items().Add("Oracle")
        DBbox_A.Items().Add("MySQL")
        DBbox_A.Items().Add("Postgre")

    End Sub
    Private Sub init_DBbox_B()
        DBbox_B.Items().Add("Access")
        DBbox_B.Items().Add("SQL Server")
        DBbox_B.Items().Add("Oracle")
        DBbox_B.Items().Add("MySQL")
        DBbox_B.Items().Add("Postgre")

    End Sub

    ''' <summary>
    ''' Column 0 of the table list compares as an integer, and the other columns compare as strings.
    ''' </summary>
    Private Sub table_list_A_sortpreset()

        table_A_listViewItemSorter = Nothing
        table_A_listViewItemSorter = New ListViewItemComparer
        ' The array's upper bound is 6, so it holds seven modes, one per column from index 0 to 6.
        table_A_listViewItemSorter.ColumnModes = _
            New ListViewItemComparer.ComparerMode(6) { _
             ListViewItemComparer.ComparerMode.Integer, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String}
        ' Assigning ListViewItemSorter makes the ListView sort its items with this comparer.
        Me.table_list_A.ListViewItemSorter = table_A_listViewItemSorter
    End Sub
    ''' <summary>
    ''' The index list uses the same seven-column layout as the table list: an integer first column,
    ''' then strings.
    ''' </summary>
    Private Sub index_list_A_sortpreset()

        index_A_listViewItemSorter = Nothing
        index_A_listViewItemSorter = New ListViewItemComparer
        index_A_listViewItemSorter.ColumnModes = _
            New ListViewItemComparer.ComparerMode(6) { _
             ListViewItemComparer.ComparerMode.Integer, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String}
        index_list_A.ListViewItemSorter = index_A_listViewItemSorter
    End Sub
    Private Sub column_list_A_sortpreset()

        column_A_listViewItemSorter = Nothing
        column_A_listViewItemSorter = New ListViewItemComparer
        ' The upper bound is 12, giving thirteen modes: column 0 as an integer and columns 1 to 12
        ' as strings.
        column_A_listViewItemSorter.ColumnModes = _
            New ListViewItemComparer.ComparerMode(12) { _
             ListViewItemComparer.ComparerMode.Integer, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String}
        column_list_A.ListViewItemSorter = column_A_listViewItemSorter
    End Sub
    ''' <summary>
    ''' The data list's columns are not fixed, so the modes are built in a loop instead of listed by
    ''' hand.
    ''' </summary>
    Private Sub data_A_list_sortpreset()
        Dim i As Integer
        ' a(100) has 101 slots, indices 0 to 100, covering up to 101 columns.
        Dim a(100) As gplib.ListViewItemComparer.ComparerMode
        a(0) = ListViewItemComparer.ComparerMode.Integer
        ' Every column after the first compares as a string.
        For i = 1 To 100
            a(i) = ListViewItemComparer.ComparerMode.String
        Next

        data_A_listViewItemSorter = Nothing
        data_A_listViewItemSorter = New ListViewItemComparer
        data_A_listViewItemSorter.ColumnModes = a
        data_list_A.ListViewItemSorter = data_A_listViewItemSorter
    End Sub

    ''' <summary>
    ''' The B side repeats the A side's presets, so both panes sort their matching lists the same
    ''' way.
    ''' </summary>
    Private Sub table_list_B_sortpreset()

        table_B_listViewItemSorter = Nothing
        table_B_listViewItemSorter = New ListViewItemComparer
        table_B_listViewItemSorter.ColumnModes = _
            New ListViewItemComparer.ComparerMode(6) { _
             ListViewItemComparer.ComparerMode.Integer, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String}
        Me.table_list_B.ListViewItemSorter = table_B_listViewItemSorter
    End Sub
    ''' <summary>
    ''' Same seven-mode layout as index_list_A.
    ''' </summary>
    Private Sub index_list_B_sortpreset()

        index_B_listViewItemSorter = Nothing
        index_B_listViewItemSorter = New ListViewItemComparer
        index_B_listViewItemSorter.ColumnModes = _
            New ListViewItemComparer.ComparerMode(6) { _
             ListViewItemComparer.ComparerMode.Integer, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String}
        index_list_B.ListViewItemSorter = index_B_listViewItemSorter
    End Sub
    Private Sub column_list_B_sortpreset()

        column_B_listViewItemSorter = Nothing
        column_B_listViewItemSorter = New ListViewItemComparer
        ' Thirteen modes, matching column_list_A: an integer key column followed by twelve string
        ' columns.
        column_B_listViewItemSorter.ColumnModes = _
            New ListViewItemComparer.ComparerMode(12) { _
             ListViewItemComparer.ComparerMode.Integer, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String, _
             ListViewItemComparer.ComparerMode.String}
        ' After this assignment, all B-side lists have sorters attached, mirroring frm_init's
        ' A-side calls.
        column_list_B.ListViewItemSorter = column_B_listViewItemSorter
    End Sub

End Class
