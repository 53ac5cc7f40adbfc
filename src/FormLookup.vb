' Lets the user pick an XML link file that names an OLE DB connection string and a table, search
' one column of that table, and pass a clicked cell's value to lookupcontrol. selectdatabase reads
' the settings, opens the connection and fills the field list from the table's columns.
' ButtonSearch1_Click tries a prefix LIKE search and falls back to an exact match.
' DataGridView1_CellClick copies the value and closes the dialog with OK. connstr, tbl, qlineup
' and cn2 are shared state set by selectdatabase, and a search needs them to be set first.
Imports System.Data.OleDb

Public Class FormLookup
    ''' <summary>
    ''' connstr, tbl and qlineup are filled from the link file. An empty connstr at Load opens the
    ''' file dialog straight away.
    ''' </summary>
    Dim connstr$ = ""
    Dim tbl$ = ""
    Dim qlineup$ = ""
    Dim lookupcol$
    Dim da_query As OleDbDataAdapter
    Dim tb_query As DataTable = New DataTable
    Dim ds_query As DataSet
    ''' <summary>
    ''' cn2 is created in selectdatabase and reused by every search. It stays Nothing until a link
    ''' file loads, so a search before that ends in the "(2)" message.
    ''' </summary>
    Dim cn2 As OleDbConnection
    Private Sub FormLookup_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        Application.DoEvents()
        ' The search box gets focus each time the form is activated, not only when it first opens.
        TextBoxSearchString1.Focus()
    End Sub
    Private Sub FormLookup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.ReadOnly = True
        ' Size is a structure, so Nothing yields a zero size whose fields are set next.
        Me.Left = 4 : Me.Top = 4 : Dim minsize As Size = Nothing
        minsize.Width = 700 : minsize.Height = 420
        Me.MinimumSize = minsize
        TextBoxSearchString1.Focus()
        OpenFileDialog1.Filter = "XMLfiles (*.xml)|*.xml"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Title = "Please select the database link file (.xml)"
        If connstr = "" Then selectdatabase() ' checken, ob schon supin xml delesen
    End Sub
    Private Sub FormLookup_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The grid keeps a 40 px side margin. Its height is at least 160: a form 600 high with the
        ' grid top at 100 gives 400.
        DataGridView1.Width = Me.Width - 40
        DataGridView1.Height = Math.Max(160, Me.Height - DataGridView1.Top - 100)
    End Sub

    Private Sub ButtonSearch1_Click(sender As Object, e As System.EventArgs) Handles ButtonSearch1.Click
        Try
            Dim searchstring$ = TextBoxSearchString1.Text.Trim
            Dim searchfield = ListBoxSearchField.SelectedItem
            Dim sqlstr As String = ""
            If searchstring = "" Then
                MessageBox.Show("Please enter the search string.", "Lookup database", MessageBoxButtons.OK)
                TextBoxSearchString1.Focus() : Exit Sub
            End If
            Try
                DataGridView1.DataSource = Nothing : DataGridView1.Refresh()
            Catch ex As Exception
            End Try
            Try
                ' The user's * wildcard becomes LIKE's %, and the % appended below makes it a
                ' prefix match: "ab*c" is sent as "ab%c%".
                If searchstring.IndexOf("*") > -1 Then searchstring = searchstring.Replace("*", "%")
                ' Table and field names are placed inside brackets. Only the search value is a ?
                ' parameter, and OLE DB binds it by position, so the name @search plays no part.
                sqlstr = "SELECT * FROM [" & tbl & "] WHERE [" & searchfield & "] LIKE ?"
                da_query = New OleDbDataAdapter(sqlstr, cn2)
                da_query.SelectCommand.Parameters.AddWithValue("@search", searchstring & "%")
                ds_query = New DataSet
                da_query.FillSchema(ds_query, SchemaType.Source, tbl)
                da_query.Fill(ds_query, tbl)
                tb_query = ds_query.Tables(tbl)
                DataGridView1.DataSource = tb_query
                ' When the prefix search finds no rows, the untranslated text is matched exactly,
                ' so a value that really contains * can still be found.
                If tb_query.Rows.Count < 1 Then
                    Try
                        DataGridView1.DataSource = Nothing : DataGridView1.Refresh()
                    Catch ex As Exception
                    End Try

                    searchstring = TextBoxSearchString1.Text.Trim
                    sqlstr = "SELECT * FROM [" & tbl & "] WHERE [" & searchfield & "] = ?"
                    da_query = New OleDbDataAdapter(sqlstr, cn2)
                    da_query.SelectCommand.Parameters.AddWithValue("@search", searchstring)
                    ds_query = New DataSet
                    da_query.FillSchema(ds_query, SchemaType.Source, tbl)
                    da_query.Fill(ds_query, tbl)
                    tb_query = ds_query.Tables(tbl)
                    DataGridView1.DataSource = tb_query
                End If
                ' SearchLineup lists 1-based column numbers separated by "|". The appended "|||"
                ' guarantees at least four entries after Split, so lineup(0) to lineup(3) can always be
                ' read. For example, "3|1" splits into {"3","1","","",""}, which puts column index
                ' 2 first and column index 0 second.
                If qlineup.Trim <> "" Then
                    qlineup = qlineup + "|||"
                    Dim lineup() As String = qlineup.Split("|"c)
                    For f As Integer = 0 To DataGridView1.Columns.Count - 1
                        ' Only the first four display positions are set. The loop also stops early
                        ' when the grid has fewer columns.
                        If f = 4 Then Exit For
                        ' Val turns a blank entry into 0, which is skipped. A number beyond the
                        ' grid's column count throws and lands in the "(2)" message.
                        Dim column As Integer = CInt(Val(lineup(f)))
                        If column > 0 Then
                            DataGridView1.Columns(column - 1).DisplayIndex = f
                        End If
                    Next
                End If
                cn2.Close()
            Catch es As Exception
                MessageBox.Show("Search failed (2).", "Lookup database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        Catch ex As Exception
            MessageBox.Show("Search failed (3).", "Lookup database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A click on a column header (row -1) sorts the grid and picks no value.
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim myrow As Integer = e.RowIndex
            Dim mycol As Integer = e.ColumnIndex

            ' When currenttextbox is -1, it is set to 0 if tb(0) is visible and to 1 otherwise,
            ' and that element gets focus.
            If currenttextbox = -1 Then
                If tb(0).Visible Then
                    currenttextbox = 0 : tb(0).Focus()
                Else
                    currenttextbox = 1 : tb(1).Focus()
                End If
            End If
            Try
                ' Value is late bound, so Trim succeeds only for strings. Any other value, such as
                ' a number, throws, and the raw value is assigned instead.
                lookupcontrol.Text = DataGridView1.Rows(myrow).Cells(mycol).Value.trim
            Catch ex As Exception
                lookupcontrol.Text = DataGridView1.Rows(myrow).Cells(mycol).Value
            End Try

        Catch ex As Exception
            ' Any other failure still closes the form with OK.
            Me.DialogResult = DialogResult.OK
        End Try
        ' Setting DialogResult hides the modal form as Hide does; under Mono, Hide left the
        ' other windows disabled.
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
    Private Sub ButtonClose_Click(sender As Object, e As System.EventArgs) Handles ButtonClose.Click
        ' Cancel closes the modal form and leaves lookupcontrol.Text unchanged.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        ' This lets another link file be loaded at any time, replacing the current connection and
        ' field list.
        selectdatabase()
    End Sub
    Sub selectdatabase()
        ' Cancelling the file dialog leaves the current settings and connection as they were.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim filename As String = OpenFileDialog1.FileName
            Dim previous As String = TextBoxXML.Text
            TextBoxXML.Text = filename
            Try
                Dim ds As DataSet = New DataSet
                ' ReadXml infers the table layout from the file, and the settings are read from
                ' its first table.
                ds.ReadXml(filename)
                Dim dt As DataTable = ds.Tables(0)
                ' Select("True") returns every row, so a later row overwrites earlier settings. If
                ' a column is missing, the assignments before it are kept and the rest of that row
                ' is skipped. Nothing is kept from a file chosen before.
                connstr = "" : tbl = "" : qlineup = "" : lookupcol = ""
                For Each row As DataRow In dt.Select("True")
                    Try
                        connstr = row("Connection")
                        tbl = row("Tablename")
                        qlineup = row("SearchLineup")
                        lookupcol = row("OrderBy")
                    Catch ex As Exception
                    End Try
                Next
                ds.Clear()
            Catch ex As Exception
                ' The settings and connection of the previous file stay in use.
                TextBoxXML.Text = previous
                MessageBox.Show("Cannot open database. " & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End Try
        Else
            Exit Sub
        End If
        Dim colcount% = 0
        ' TOP 3 keeps the probe small, since only the column names are needed from it.
        Dim sql = "SELECT TOP 3 * FROM [" & tbl & "]"
        Try
            ' The old connection is closed before cn2 is replaced by one for the new connection
            ' string.
            If Not cn2 Is Nothing Then cn2.Close()
            cn2 = New OleDbConnection(connstr) : cn2.Open()
            da_query = New OleDbDataAdapter(sql, cn2)
            ds_query = New DataSet
            da_query.FillSchema(ds_query, SchemaType.Source, tbl)
            da_query.Fill(ds_query, tbl)
            colcount = ds_query.Tables(tbl).Columns.Count
            ' Fill opens the closed connection itself for each search.
            cn2.Close()
        Catch exc As Exception
            MessageBox.Show("Cannot open database. " & vbCrLf & exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End Try
        ' The search fields follow the table's column order, and selecting index 0 makes the first
        ' column the default.
        ListBoxSearchField.Items.Clear()
        For i As Integer = 0 To colcount - 1
            ListBoxSearchField.Items.Add(ds_query.Tables(tbl).Columns(i).ColumnName)
        Next
        ListBoxSearchField.SelectedIndex = 0
    End Sub


End Class
