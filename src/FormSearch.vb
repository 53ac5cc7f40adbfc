Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Imports System.Drawing
Imports System.Text
Imports System.Math
Imports System.Random

''' <summary>
''' Search window for one database table. Four rows of controls (joiner, field, comparison, value)
''' are built at load time. A click on Search turns them into a SELECT statement, and finalizesearch
''' binds its result to the grid. Cell and row clicks store the chosen record's Id and document
''' link, which the view, edit, delete and linked-application actions then use. Field types and
''' names come from tableschema, whose row 0 holds column names, row 1 .NET type names and row 2 a
''' size used for strings.
''' </summary>
Public Class FormSearch


    ''' <summary>
    ''' DoEvents lets pending window messages run first, so the focus call is not undone by
    ''' activation processing. Any exception from focusing the first criteria box is swallowed.
    ''' </summary>
    Private Sub FormSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Application.DoEvents()
        Try
            tbCriteria(0).Focus()
        Catch exp As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Creates the four criteria rows, preselects a field and comparison for each from queryfields,
    ''' then sizes the form and grid relative to FormMDI. The four control arrays share one index
    ''' per row, so index 2 in cbFields, cbOptions and tbCriteria always belongs to the same row.
    ''' </summary>
    Private Sub FormSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.AllowUserToAddRows = False

        Dim fieldtype As String
        Dim sFont As New Font("Segoe UI", 10)
        Dim idx As Integer

        Dim fieldnumbers() As String

        ' Rows are stacked 28 pixels apart, starting 24 pixels down. Row 0 sits at 24 and row 3 at
        ' 24 + 3 * 28 = 108.
        For idx = 0 To 3

            ' Only rows 1 to 3 get an AND/OR box, because the first term of a WHERE clause has no
            ' joiner. cbAndOr(0) therefore stays unset, and ButtonSearch never reads it because
            ' the criteria string is still empty at row 0.
            If idx > 0 Then
                cbAndOr(idx) = New ComboBox
                cbAndOr(idx).Left = 0
                cbAndOr(idx).Top = 24 + idx * 28
                cbAndOr(idx).Width = 60
                cbAndOr(idx).Height = 20
                cbAndOr(idx).DropDownStyle = ComboBoxStyle.DropDownList
                cbAndOr(idx).Font = sFont
                PanelQuery.Controls.Add(cbAndOr(idx))
                cbAndOr(idx).Visible = True
                cbAndOr(idx).Items.Add("AND")
                cbAndOr(idx).Items.Add("OR")
                ' AND is the default joiner. ButtonSearch treats index 0 as AND and any other
                ' index as OR.
                cbAndOr(idx).SelectedIndex = 0
                cbAndOr(idx).TabStop = False


            End If
            cbFields(idx) = New ComboBox
            cbFields(idx).Left = 70
            cbFields(idx).Top = 24 + idx * 28
            cbFields(idx).Width = 120
            cbFields(idx).Height = 20
            cbFields(idx).DropDownStyle = ComboBoxStyle.DropDownList
            cbFields(idx).Font = sFont
            PanelQuery.Controls.Add(cbFields(idx))
            Dim ixfield As Integer
            ' Items are added in schema order, so a field's SelectedIndex is also its column index
            ' into tableschema. The field and search handlers depend on that match.
            For ixfield = 0 To nrcolumns - 1
                cbFields(idx).Items.Add(tableschema(0, ixfield))
            Next ixfield
            cbFields(idx).Visible = True

            cbOptions(idx) = New ComboBox
            cbOptions(idx).Left = 200
            cbOptions(idx).Top = 24 + idx * 28
            cbOptions(idx).Width = 150
            cbOptions(idx).Height = 20
            cbOptions(idx).DropDownStyle = ComboBoxStyle.DropDownList
            cbOptions(idx).Font = sFont
            PanelQuery.Controls.Add(cbOptions(idx))
            ' The order of this list matters: the code below and
            ' ComboBoxFields_SelectedIndexChanged select index 4 for INCLUDES and index 5 for
            ' STARTS WITH. ButtonSearch compares the item text, not the index.
            cbOptions(idx).Items.Add("IS EXACTLY")
            cbOptions(idx).Items.Add("IS NOT")
            cbOptions(idx).Items.Add("MORE THAN / EQUAL")
            cbOptions(idx).Items.Add("LESS THAN / EQUAL")
            cbOptions(idx).Items.Add("INCLUDES")
            cbOptions(idx).Items.Add("STARTS WITH")
            cbOptions(idx).Items.Add("STARTS NOT WITH")
            cbOptions(idx).Items.Add("IS NULL")
            cbOptions(idx).Visible = True

            tbCriteria(idx) = New TextBox
            tbCriteria(idx).Left = 360
            tbCriteria(idx).Top = 24 + idx * 28
            tbCriteria(idx).Width = 146
            tbCriteria(idx).Height = 20
            tbCriteria(idx).Font = sFont
            PanelQuery.Controls.Add(tbCriteria(idx))
            tbCriteria(idx).Visible = True

            ' With the combo boxes out of the tab order, Tab jumps straight between the criteria
            ' text boxes.
            cbFields(idx).TabStop = False
            cbOptions(idx).TabStop = False
            cbFields(idx).TabStop = False
            ' Every row shares the same four handlers. Each handler finds its row by looking up
            ' the sender with Array.IndexOf in the matching control array.
            AddHandler cbFields(idx).SelectedIndexChanged, AddressOf ComboBoxFields_SelectedIndexChanged
            AddHandler cbOptions(idx).SelectedIndexChanged, AddressOf ComboBoxOptions_SelectedIndexChanged
            AddHandler tbCriteria(idx).KeyPress, AddressOf TextBoxCriteria_KeyPress
            AddHandler tbCriteria(idx).Enter, AddressOf TextBoxCriteria_Enter
        Next idx
        ' Aligns the column heading labels with the left edges of the control columns created
        ' above.
        Labelquery0.Left = cbAndOr(1).Left
        labelquery1.Left = cbFields(0).Left
        labelquery2.Left = cbOptions(0).Left
        labelquery3.Left = tbCriteria(0).Left
        PanelQuery.Width = 520

        fieldtype = ""
        ' The default maps the four rows to the first four table columns. The integers become the
        ' strings "1" to "4" when they are stored in the String array.
        fieldnumbers = New String() {1, 2, 3, 4}

        If queryfields <> "" Then
            queryfields = queryfields.Trim()
        End If
        If queryfields <> "" Then
            Try
                ' Appending "|||" gives the split at least four elements, however few separators
                ' queryfields has. For example "3|5" becomes "3|5|||", which yields "3", "5", "",
                ' "", "".
                fieldnumbers = (queryfields & "|||").Split("|"c)
            Catch ex As Exception
                fieldnumbers(0) = 1
                fieldnumbers(1) = 2
                fieldnumbers(2) = 3
                fieldnumbers(3) = 4
            End Try

        End If

        ' Each row gets its own Try, so a bad entry only leaves that row unselected. Val("") is 0,
        ' which gives index -1. tableschema(1, -1) then raises, and the row's comparison is left
        ' as the handler set it.
        For idx = 0 To 3
            Try
                ' Val reads leading digits, so "2*" gives 2, which is index 1. Min clamps indexes
                ' that are too high: "9" on a six-column table selects index 5. Setting the index
                ' fires ComboBoxFields_SelectedIndexChanged, which rebuilds the options; the lines
                ' below then override its choice.
                cbFields(idx).SelectedIndex = Min(Val(fieldnumbers(idx)) - 1, nrcolumns - 1)
                fieldtype = tableschema(1, cbFields(idx).SelectedIndex)
                If fieldtype = "System.String" Then
                    ' A "*" in a queryfields entry marks a text row that should default to
                    ' INCLUDES instead of STARTS WITH.
                    If fieldnumbers(idx).IndexOf("*") > -1 Then
                        cbOptions(idx).SelectedIndex = 4
                    Else
                        cbOptions(idx).SelectedIndex = 5
                    End If
                Else
                    ' Non-text rows default to index 0. For a Boolean field that is the only item,
                    ' "0 or 1"; for others it is IS EXACTLY.
                    cbOptions(idx).SelectedIndex = 0

                End If

            Catch ex As Exception
            End Try
        Next idx
        frmSearch.Width = FormMDI.Width - 24
        ' Height follows the MDI parent but never exceeds 552. A parent 800 high gives 552, and
        ' one 600 high gives 468.
        frmSearch.Height = Min(FormMDI.Height - 132, 552)
        Me.Left = 2
        Panel1.Left = 8
        Panel1.Top = 208
        Panel1.Width = 508
        ' The results panel starts at 208, below the criteria rows, and takes the rest of the form
        ' height less 258 pixels.
        Panel1.Height = Me.Height - 230 - 28
        DataGridView1.AllowUserToOrderColumns = True
        DataGridView1.ReadOnly = True
        DataGridView1.Left = 4
        frmSearch.DataGridView1.Height = Panel1.Height - 4
        DataGridView1.ScrollBars = ScrollBars.Both
        ' With Dock Fill the grid fills Panel1, so the Left and Height values set just before are
        ' replaced by the panel's size.
        DataGridView1.Dock = DockStyle.Fill
        If vieweroptionsearch = True Then
            Me.CheckBoxViewer.Text = "Viewer: Integrated"
        Else
            Me.CheckBoxViewer.Text = "Viewer: System default"
        End If
        ' Setting Checked here fires CheckBoxViewer_CheckedChanged. That handler ignores the
        ' change while the form is not yet visible, so the stored option is not rewritten during
        ' loading.
        CheckBoxViewer.Checked = vieweroptionsearch
        tbCriteria(0).Focus()
    End Sub

    ''' <summary>
    ''' Restores the fields and comparisons saved by writexmlfile. The single Setup element is read
    ''' as a one-row table with columns SearchField0 to SearchOptions3. It returns False only if the
    ''' file cannot be read or has no table. A failure inside a row leaves the remaining assignments
    ''' undone but still returns True.
    ''' </summary>
    Public Function readxmlfile(ByVal filename As String) As Boolean
        Try
            Dim ds As New DataSet
            ds.ReadXml(filename)

            Dim tbl As DataTable = ds.Tables(0)

            ' Select("True") is a filter that every row matches, so it returns all rows of the
            ' table.
            Dim rws As DataRow() = tbl.Select("True")
            Dim rw As DataRow

            For Each rw In rws
                Try
                    ' The fields first: choosing a field resets its options.
                    cbFields(0).SelectedIndex = rw.Item("SearchField0")
                    cbFields(1).SelectedIndex = rw.Item("SearchField1")
                    cbFields(2).SelectedIndex = rw.Item("SearchField2")
                    cbFields(3).SelectedIndex = rw.Item("SearchField3")
                    ' The saved comparison index has to be applied after the field, because the
                    ' field handler has just rebuilt and reselected this list. An index outside
                    ' the rebuilt list, such as 5 for a date field, raises and skips the remaining
                    ' rows.
                    cbOptions(0).SelectedIndex = rw.Item("SearchOptions0")
                    cbOptions(1).SelectedIndex = rw.Item("SearchOptions1")
                    cbOptions(2).SelectedIndex = rw.Item("SearchOptions2")
                    cbOptions(3).SelectedIndex = rw.Item("SearchOptions3")
                Catch ex As Exception
                End Try
            Next 'loop to the next row
            ds.Clear()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves each row's field and comparison as list indexes, in element names that readxmlfile
    ''' reads back. An unselected box writes -1, which restores as no selection. Any write error is
    ''' ignored, leaving the file partial or absent.
    ''' </summary>
    Public Sub writexmlfile(ByVal filename As String)
        Try
            Dim tw As New Xml.XmlTextWriter(filename, System.Text.Encoding.UTF8)
            tw.WriteStartDocument()
            tw.WriteStartElement("Setup")

            tw.WriteStartElement("SearchField0")
            ' The Integer SelectedIndex is converted to its decimal text for WriteString.
            tw.WriteString(cbFields(0).SelectedIndex)
            tw.WriteEndElement()
            tw.WriteStartElement("SearchField1")
            tw.WriteString(cbFields(1).SelectedIndex)
            tw.WriteEndElement()
            tw.WriteStartElement("SearchField2")
            tw.WriteString(cbFields(2).SelectedIndex)
            tw.WriteEndElement()
            tw.WriteStartElement("SearchField3")
            tw.WriteString(cbFields(3).SelectedIndex)
            tw.WriteEndElement()

            tw.WriteStartElement("SearchOptions0")
            tw.WriteString(cbOptions(0).SelectedIndex)
            tw.WriteEndElement()
            tw.WriteStartElement("SearchOptions1")
            tw.WriteString(cbOptions(1).SelectedIndex)
            tw.WriteEndElement()
            tw.WriteStartElement("SearchOptions2")
            tw.WriteString(cbOptions(2).SelectedIndex)
            tw.WriteEndElement()
            tw.WriteStartElement("SearchOptions3")
            tw.WriteString(cbOptions(3).SelectedIndex)
            tw.WriteEndElement()

            tw.WriteEndElement()
            tw.WriteEndDocument()
            tw.Flush()
            tw.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores the clicked row's values in cells and keeps Id_value, IMG_value, currentcellvalue and
    ''' currentcolumn for the edit, view, delete and detail actions. Column-header clicks carry row
    ''' index -1 and are ignored here.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim ix As Integer
        currentrow = e.RowIndex
        Dim currentcol As Integer = e.ColumnIndex
        If currentrow > -1 Then
            Try
                ' cells is resized to the grid's column count on each click, so Id_index and
                ' IMG_index must be column positions within that range.
                ReDim cells(DataGridView1.Columns.Count - 1)
                For ix = 0 To DataGridView1.Columns.Count - 1
                    Try
                        cells(ix) = DataGridView1.Rows(currentrow).Cells(ix).Value
                        Me.DataGridView1.Rows(currentrow).Cells(ix).Value = cells(ix)
                    Catch exp As Exception
                    End Try
                Next ix
                Id_value = cells(Id_index)
                ' The View and linked-application buttons are enabled only when the table has a
                ' document-link column. The Edit button is enabled for any row.
                If IMG_index > -1 Then
                    IMG_value = cells(IMG_index)
                    ButtonView.Enabled = True
                    Me.ButtonApps.Enabled = True
                End If
                ButtonEdit.Enabled = True
                Try
                    If currentcol >= 0 Then
                        ' A click on the row header column has index -1, so no cell value exists.
                        ' currentcellvalue is then empty and currentcolumn is -1.
                        currentcellvalue = DataGridView1.Rows(currentrow).Cells(currentcol).Value

                    Else
                        currentcellvalue = ""
                    End If

                Catch ex As Exception
                    currentcellvalue = ""
                End Try
                If currentcol >= 0 Then
                    currentcolumn = currentcol
                Else
                    currentcolumn = -1
                End If

            Catch exp As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Clears the stored row state and disables the row actions. Clicking a header can re-sort the
    ''' rows, and this stops values picked before the click from being used afterwards.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        DataGridView1.ClearSelection()
        Id_value = 0
        IMG_value = ""
        ButtonView.Enabled = False
        ButtonEdit.Enabled = False
        Me.ButtonApps.Enabled = False
        currentcellvalue = ""
        currentrow = -1
        currentcolumn = -1
    End Sub

    ''' <summary>
    ''' Selects a whole record: it captures the same row values as a cell click but no single cell.
    ''' Because currentcolumn becomes -1, a later Edit cell finds no column name and asks for a
    ''' single cell instead.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        Dim ix As Integer
        Application.DoEvents()
        currentrow = e.RowIndex
        If currentrow > -1 Then
            ReDim cells(DataGridView1.Columns.Count - 1)
            For ix = 0 To DataGridView1.Columns.Count - 1
                Try
                    cells(ix) = DataGridView1.Rows(currentrow).Cells(ix).Value
                Catch exp As Exception
                End Try
            Next ix
            Id_value = cells(Id_index)
            ' IMG_value is only read when a document-link column exists. View is still enabled,
            ' and ButtonView_Click explains the missing column when IMG_index is -1.
            If IMG_index >= 0 Then IMG_value = cells(IMG_index)
            Me.ButtonView.Enabled = True
            Me.ButtonEdit.Enabled = True
            Me.ButtonApps.Enabled = True
            currentcellvalue = ""
            currentcolumn = -1
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the row's comparison list to suit the new field's type and stores that type in the
    ''' shared datatype used by the key filter. Boolean fields get the single choice "0 or 1". Date
    ''' fields get five choices without the text matches. All other fields get the full list of
    ''' eight.
    ''' </summary>
    Private Sub ComboBoxFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxFields.SelectedIndexChanged
        Dim ix As Integer = Array.IndexOf(cbFields, sender)
        ' sender is late-bound here, so selectedindex is resolved at run time on the ComboBox.
        datatype = tableschema(1, sender.selectedindex)
        If datatype = "System.Boolean" Then
            cbOptions(ix).Items.Clear()

            cbOptions(ix).Items.Add("0 or 1")
            cbOptions(ix).SelectedIndex = 0
        Else
            If datatype = "System.DateTime" Then
                cbOptions(ix).Items.Clear()
                cbOptions(ix).Items.Add("IS EXACTLY")
                cbOptions(ix).Items.Add("IS NOT")
                cbOptions(ix).Items.Add("MORE THAN / EQUAL")
                cbOptions(ix).Items.Add("LESS THAN / EQUAL")
                cbOptions(ix).Items.Add("IS NULL")
                cbOptions(ix).SelectedIndex = 0
            Else
                cbOptions(ix).Items.Clear()
                cbOptions(ix).Items.Add("IS EXACTLY")
                cbOptions(ix).Items.Add("IS NOT")
                cbOptions(ix).Items.Add("MORE THAN / EQUAL")
                cbOptions(ix).Items.Add("LESS THAN / EQUAL")
                cbOptions(ix).Items.Add("INCLUDES")
                cbOptions(ix).Items.Add("STARTS WITH")
                cbOptions(ix).Items.Add("STARTS NOT WITH")
                cbOptions(ix).Items.Add("IS NULL")
                ' A text field whose size in tableschema row 2 exceeds 10 defaults to INCLUDES. A
                ' size of 50 selects INCLUDES, while a size of 8 stays on IS EXACTLY.
                If datatype = "System.String" And tableschema(2, sender.selectedindex) > 10 Then
                    cbOptions(ix).SelectedIndex = 4
                Else
                    cbOptions(ix).SelectedIndex = 0
                End If
            End If
        End If

        tbCriteria(ix).Focus()
    End Sub
    ''' <summary>
    ''' datatype is a single value shared by all rows. Refreshing it when a criteria box gets focus
    ''' makes the key filter apply the focused row's field type. Rows with no field selected keep
    ''' the previous type.
    ''' </summary>
    Private Sub TextBoxCriteria_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCriteria.Enter

        Dim ix As Integer = Array.IndexOf(tbCriteria, sender)
        Dim iy As Integer
        iy = cbFields(ix).SelectedIndex
        If iy >= 0 Then datatype = tableschema(1, iy)
    End Sub


    ''' <summary>
    ''' Drops disallowed characters by setting Handled. Int32 fields accept digits, minus and
    ''' Backspace. Single fields also accept the decimal separator in decsep. Boolean fields accept
    ''' only 0, 1 and Backspace. Text, date and other types are not filtered.
    ''' </summary>
    Private Sub TextBoxCriteria_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxCriteria.KeyPress
        Dim keychar As String = e.KeyChar
        Select Case datatype
            Case "System.Int32"
                If Not IsNumeric(keychar) And keychar <> "-" And Not Asc(keychar) = Keys.Back Then
                    e.Handled = True
                End If
            Case "System.Single"
                If Not IsNumeric(keychar) And keychar <> decsep And keychar <> "-" And Not Asc(keychar) = Keys.Back Then
                    e.Handled = True
                End If
            Case "System.Boolean"
                If keychar <> "0" And keychar <> "1" And Not Asc(keychar) = Keys.Back Then
                    e.Handled = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Choosing a comparison returns focus to the row's value box.
    ''' </summary>
    Private Sub ComboBoxOptions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxOptions.SelectedIndexChanged
        Dim ix As Integer = Array.IndexOf(cbOptions, sender)
        tbCriteria(ix).Focus()

    End Sub

    ''' <summary>
    ''' Builds and runs the search. Typing "!" alone in the first criteria box opens a dialog for a
    ''' hand-written statement. Otherwise each filled row becomes one term: [field], comparison,
    ''' then the delimited value, joined by that row's AND/OR. The terms are appended to querystring
    ''' as a WHERE clause and orderby adds sorting. The statement is kept in lastsql and run by
    ''' finalizesearch.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim sql_query As String = ""
        opendatabase()
        If tbCriteria(0).Text.Trim = "!" Then

            Dim frmCustom As New FormCustomSearch
            frmCustom.Location = New Point(FormMDI.Left + 40, FormMDI.Top + 40)
            frmCustom.ShowDialog()
            ' The custom dialog sets Tag to "OK" on acceptance. Any other Tag cancels the search
            ' without touching the grid.
            If frmCustom.Tag = "OK" Then

                sql_query = frmCustom.TextBox1.Text
            Else
                Exit Sub
            End If
        Else

            Dim anycriteria As Boolean = False
            Dim ix As Integer
            For ix = 0 To 3
                ' A row counts as a criterion when its text is not blank or its comparison is IS
                ' NULL, which needs no value.
                If tbCriteria(ix).Text.Trim <> "" Or cbOptions(ix).Text = "IS NULL" Then anycriteria = True : Exit For
            Next ix

            If anycriteria = False Then
                Dim msg As String = "You must specify at least one search criteria. The '%' wildcard character will list all records."
                msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Alternatively, if you like to specify your own SQL statement, type an explanation character (!)."
                MessageBox.Show(msg, "Search", MessageBoxButtons.OK)
                Exit Sub
            End If
            Dim criteria As String = ""
            Dim conjunc As String = ""
            Dim comparison As String = ""
            Dim delimit As String = ""
            Dim value As String = ""


            ' Resetting currentrow and the Detail button keeps both from pointing into the
            ' previous result while the new one is loading.
            currentrow = -1
            Me.ButtonDetail.Enabled = False
            LabelLastSQL.Enabled = False

            LabelCount.Text = ""
            LabelCount.Visible = True
            Dim optionitem As String = ""
            Dim fieldIndex As Integer = -1
            Dim fieldtype As String = ""
            For ix = 0 To 3

                ' A "%" or "*" alone in any row lists every record. The loop replaces whatever
                ' terms were built so far with "%" and stops, so no WHERE is added. For example,
                ' row 0 Qty = 5 with "%" in row 1 still lists all rows.
                If tbCriteria(ix).Text.Trim = "%" Or tbCriteria(ix).Text.Trim = "*" Then
                    criteria = "%"
                    Exit For
                End If

                If tbCriteria(ix).Text.Trim <> "" Or cbOptions(ix).Text = "IS NULL" Then  '(1)
                    ' get the elements of the query

                    value = tbCriteria(ix).Text
                    optionitem = cbOptions(ix).SelectedItem
                    fieldIndex = cbFields(ix).SelectedIndex
                    fieldtype = tableschema(1, fieldIndex)
                    ' Values are validated only for comparisons that use one. A date field needs
                    ' text that IsDate accepts. Any other non-text field needs numeric text, so
                    ' "1" passes for a Boolean field and "abc" is refused for an Int32 field.
                    If cbOptions(ix).Text <> "IS NULL" Then
                        If tableschema(1, fieldIndex) = "System.DateTime" Then
                            If IsDate(value) Then
                            Else
                                MessageBox.Show("Incorrect date format", "Search", MessageBoxButtons.OK)
                                Exit Sub
                            End If
                        End If
                        If fieldtype <> "System.String" Then
                            If IsNumeric(value) Or fieldtype = "System.DateTime" Then
                            Else
                                MessageBox.Show("Incorrect number format", "Search", MessageBoxButtons.OK)
                                Exit Sub
                            End If
                        End If
                    End If
                    ' escape apost in values
                    If value.IndexOf("'") > -1 Then value = value.Replace("'", "''")
                    ' comparison is the operator and delimit the quote wrapped around the value.
                    ' Dates use "#", text uses "'", and numbers and Booleans use none. For an
                    ' Int32 field Qty with 5, row 0 produces " [Qty] = 5".
                    If optionitem = "IS EXACTLY" Then '(2)
                        If fieldtype = "System.DateTime" Then
                            comparison = "="
                            delimit = "#"

                        ElseIf fieldtype = "System.Single" Then
                            comparison = "="
                            delimit = ""

                        ElseIf fieldtype = "System.Boolean" Then
                            comparison = "="
                            delimit = ""

                        ElseIf fieldtype = "System.String" Then
                            comparison = " ="
                            delimit = "'"
                        Else
                            comparison = "="
                            delimit = ""
                        End If

                    Else


                        If optionitem = "IS NOT" Then '(3)

                            If fieldtype = "System.DateTime" Then

                                comparison = " <>"
                                delimit = "#"
                            ElseIf fieldtype = "System.Single" Then
                                comparison = " <>"
                                delimit = ""

                            ElseIf fieldtype = "System.Boolean" Then

                                comparison = " <>"
                                delimit = ""

                            ElseIf fieldtype = "System.String" Then
                                comparison = " <>"
                                delimit = "'"
                            Else

                                comparison = " <>"
                                delimit = ""

                            End If

                        Else


                            ' Range comparisons quote only dates. Text fields are given no "'", so
                            ' a text value goes into the statement as typed.
                            If optionitem = "MORE THAN / EQUAL" Then '(4)
                                comparison = " >="
                                If fieldtype = "System.DateTime" Then
                                    delimit = "#"
                                Else
                                    delimit = ""

                                End If
                            Else


                                If optionitem = "LESS THAN / EQUAL" Then '(5)
                                    comparison = " <="
                                    If fieldtype = "System.DateTime" Then
                                        delimit = "#"
                                    Else
                                        delimit = ""
                                    End If
                                Else


                                    ' INCLUDES trims trailing spaces and wraps the value in %
                                    ' wildcards, so "ab " becomes '%ab%'. Leading spaces are kept.
                                    If optionitem = "INCLUDES" Then '(6)

                                        value = "%" & value.TrimEnd & "%"
                                        comparison = " LIKE"
                                        delimit = "'"

                                    Else

                                        ' STARTS WITH and STARTS NOT WITH add only a trailing %.
                                        ' With a text field Name and "Sm" in row 1 joined by AND,
                                        ' the criteria grow to " [Qty] = 5  AND [Name] LIKE
                                        ' 'Sm%'".
                                        If optionitem = "STARTS WITH" Then '(7)
                                            value = value.TrimEnd
                                            value = value & "%"
                                            comparison = "LIKE"
                                            delimit = "'"
                                        Else

                                            If optionitem = "STARTS NOT WITH" Then
                                                value = value.TrimEnd
                                                value = value & "%"
                                                comparison = "NOT LIKE"
                                                delimit = "'"

                                            Else
                                                ' IS NULL takes no delimiter, and with an empty
                                                ' criteria box the term ends at IS NULL.
                                                If optionitem = "IS NULL" Then '(8)

                                                    comparison = "IS NULL"
                                                    delimit = ""
                                                Else
                                                    ' The Boolean choice compares with "=" against the
                                                    ' typed 0 or 1, which the key filter limits the box
                                                    ' to.
                                                    If optionitem = "0 or 1" Then '(9)

                                                        comparison = "="
                                                        delimit = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The joiner comes from the current row only when a term already exists. The
                    ' first term written therefore never gets AND or OR, even if it comes from row
                    ' 1 or later.
                    If Not criteria = "" Then
                        If cbAndOr(ix).SelectedIndex = 0 Then
                            conjunc = " AND "
                        Else
                            conjunc = " OR "
                        End If
                    End If

                    criteria = criteria & " " & conjunc & "[" & cbFields(ix).Text & "] " & comparison & " " & delimit & value & delimit

                End If
            Next ix

            ' querystring holds the base statement. Only the WHERE and ORDER BY parts are built
            ' here.
            sql_query = querystring
            If criteria = "%" Or criteria = "*" Then
            Else
                sql_query = sql_query & " WHERE " & criteria
            End If

            If Not orderby = "" Then
                ' An orderby ending in " DESC" has those 5 characters removed before the name is
                ' bracketed. "Name DESC" becomes " ORDER BY [Name] DESC" and "Name" becomes "
                ' ORDER BY [Name]".
                If orderby.EndsWith(" DESC") Then
                    sql_query = sql_query & " ORDER BY [" & orderby.Substring(0, orderby.Length - 5) & "] DESC"
                Else
                    sql_query = sql_query & " ORDER BY [" & orderby & "]"
                End If

            End If

        End If
        ' finalizesearch reads the statement from lastsql, and LabelLastSQL shows it, so it is
        ' stored before the call.
        lastsql = sql_query
        finalizesearch()
        If demoversion = True Then
            ' When demoversion is set, Next(0, 3) returns 0, 1 or 2, so the trial message appears
            ' after about one search in three.
            Dim rnd As Random = New System.Random(CInt(Date.Now.Ticks Mod Integer.MaxValue))
            Dim idx As Integer = rnd.Next(0, 3)
            If idx = 1 Then
                Dim msg As String = "You are using the TRIAL version. You may use the Trial version for testing for up to 30 days. Free for students and for personal non-business use. For licensing information please visit www.daldanor.example. "
                msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Thank you for trying out the program. "
                MessageBox.Show(msg, "Daldanor Inc www.daldanor.example or www.daldanor-us.example", MessageBoxButtons.OK)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the edit menu just below the Edit button. The point is in screen coordinates, taken
    ''' from the form's client origin plus the button's position, with the Apps button's height and
    ''' 4 pixels as the vertical offset.
    ''' </summary>
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        Dim ptAnchor As Point = Me.PointToScreen(New Point(0, 0))
        ContextMenuStripEdit.Show(New Point(ptAnchor.X + Me.ButtonEdit.Left, ptAnchor.Y + Me.ButtonEdit.Top + Me.ButtonApps.Height + 4))

    End Sub

    ''' <summary>
    ''' Opens the stored document link. The file is looked for first under DirSubstitution using
    ''' only the link's file name, or at the link path itself when DirSubstitution is empty. After
    ''' that, the same path is tried on every logical drive. The file opens in the integrated viewer
    ''' or in the system's default application, depending on CheckBoxViewer.
    ''' </summary>
    Private Sub ButtonView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonView.Click

        Dim img As String = ""
        If IMG_index = -1 Then
            MessageBox.Show("The database does not include an 'image file link' field name, or it has been incorrectly specified in Setup (Doc field name). To use the document imaging, the database must have an 'image file link' field.", "Missing field name", MessageBoxButtons.OK)
            ButtonView.Enabled = False
        ElseIf IMG_value = "" Then
            MessageBox.Show("Please select a record that has a file name in the DOC field.", "Open file", MessageBoxButtons.OK)
        Else


            Dim msg As String
            Dim filename As String = ""
            Try
                ' treatment for incoming file path and name from database
                If DirSubstitution <> "" Then
                    ' create the image file name from default text between substrings in Setup - key parameter
                    img = DirSubstitution & Path.GetFileName(IMG_value)
                    If File.Exists(img) = True Then filename = img
                Else
                    If File.Exists(IMG_value) = True Then filename = IMG_value
                End If
                ' File.Exists("") is False, so the drive search also runs when neither earlier
                ' check found a file.
                If File.Exists(filename) = False Then
                    Dim drvarr() As String = Directory.GetLogicalDrives()
                    Dim idrv As Integer
                    Dim drivefile As String

                    For idrv = 0 To drvarr.GetUpperBound(0)
                        ' Substring(3) removes the drive root, so C:\docs\a.pdf is tried as
                        ' D:\docs\a.pdf, E:\docs\a.pdf and so on. A later match overwrites an
                        ' earlier one. A link shorter than 3 characters raises here and reaches
                        ' the outer error message.
                        drivefile = drvarr(idrv) & IMG_value.Substring(3)
                        If File.Exists(drivefile) Then filename = drivefile
                    Next
                End If

                If filename <> "" Then
                    If Me.CheckBoxViewer.Checked Then
                        ' A new viewer is created only when the current one is not visible.
                        ' Otherwise the open viewer loads the next file.
                        If frmView.Visible = False Then
                            frmView = New FormViewer
                            frmView.PictureBox1.Height = 1
                            frmView.Show()
                        End If
                        frmView.openfile(filename)
                        Application.DoEvents()
                    Else
                        Try
                            Dim objProcess As New System.Diagnostics.Process()
                            objProcess.StartInfo.FileName = filename
                            objProcess.Start()
                        Catch exp As Exception
                            MessageBox.Show("Cannot open file " & filename, "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If

                Else
                    msg = ""
                    msg = IMG_value & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "The file specified in the column does not exist, is incompatible, or the correct DOC field has not been specified."
                    ' For the tutorial database this explanation replaces the generic not-found
                    ' message.
                    If istutorial Then msg = "If you use the tutorial database, you may want to edit the DOC field and add a link to an actual image file. The demo tutorial database does not include any referenced image files."
                    MessageBox.Show(msg, "Open file", MessageBoxButtons.OK)

                End If
            Catch exp As Exception
                MessageBox.Show(img & Chr(13) & Chr(10) & Chr(13) & Chr(10) & exp.Message, "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Dim msg As String = "Copy data to the Clipboard:"
        msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        msg = msg & "Select one or more rows, columns or cells and press the standard Windows shortcut CTRL+C. "
        msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        msg = msg & "Alternatively, to copy the data of individual rows with the field names, or individual cell values, select the row and click on the 'Detail' button. In the Record data window select the clipboard method. "
        msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        MessageBox.Show(msg, "Copy to clipboard", MessageBoxButtons.OK)

    End Sub

    Private Sub TextBoxCriteria_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCriteria.TextChanged

    End Sub

    ''' <summary>
    ''' Loads up to eight linked applications and their switches from the setup4 XML file into apps
    ''' and appsswitch, labels the matching menu items, and shows the menu below the Apps button.
    ''' Reading stops with an error message if the file cannot be parsed, and the menu is not shown.
    ''' </summary>
    Private Sub ButtonApps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApps.Click
        If File.Exists(setup4) Then
            ' GetUpperBound(0) is -1 only for an empty array. Slots 0 to 7 are then created, one
            ' for each menu item.
            If apps.GetUpperBound(0) = -1 Then
                ReDim apps(7)
                ReDim appsswitch(7)
            End If
            Try
                Dim ds As New DataSet
                ds.ReadXml(setup4)

                Dim tbl As DataTable = ds.Tables(0)

                Dim rws As DataRow() = tbl.Select("True")
                Dim rw As DataRow

                Dim j As Integer
                For Each rw In rws
                    For j = 0 To 7
                        ' A missing App or AppSW column raises for that slot only. The slot keeps
                        ' its previous value and the loop continues with the next one.
                        Try

                            apps(j) = rw.Item("App" & j.ToString)
                            appsswitch(j) = rw.Item("AppSW" & j.ToString)
                            ContextMenuStripApps.Items(j).Text = Path.GetFileNameWithoutExtension(apps(j)) & " " & appsswitch(j)
                            ContextMenuStripApps.Items(j).Visible = True
                        Catch ex As Exception

                        End Try
                    Next j
                Next
                ds.Clear()
            Catch EX As Exception
                MessageBox.Show("Incorrect specification of the linked applications.", "Linked applications", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        Else
            MessageBox.Show("You have not set up any linked applications. Please read 'Linked Applications' section in user guide.", "Linked applications", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim ix As Integer
        For ix = 7 To 0 Step -1
            ' A slot that was never filled holds Nothing, and VB string comparison treats Nothing
            ' as equal to "". Unset and empty slots are therefore both hidden.
            If apps(ix) = "" Then
                Try
                    Me.ContextMenuStripApps.Items(ix).Visible = False
                Catch ex As Exception

                End Try
            End If
        Next ix

        Dim ptAnchor As Point = Me.PointToScreen(New Point(0, 0))
        ContextMenuStripApps.Show(New Point(ptAnchor.X + Me.ButtonApps.Left, ptAnchor.Y + Me.ButtonApps.Top + Me.ButtonApps.Height + 4))
    End Sub

    ''' <summary>
    ''' Menu items App1 to App8 map to slots 0 to 7 of apps and appsswitch.
    ''' </summary>
    Private Sub App1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App1ToolStripMenuItem.Click
        runapp(0)
    End Sub

    Private Sub App2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App2ToolStripMenuItem.Click
        runapp(1)
    End Sub

    Private Sub App3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App3ToolStripMenuItem.Click
        runapp(2)
    End Sub

    Private Sub App4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App4ToolStripMenuItem.Click
        runapp(3)
    End Sub

    Private Sub App5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App5ToolStripMenuItem.Click
        runapp(4)
    End Sub

    Private Sub App6ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App6ToolStripMenuItem.Click
        runapp(5)
    End Sub

    Private Sub App7ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App7ToolStripMenuItem.Click
        runapp(6)
    End Sub

    Private Sub App8ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles App8ToolStripMenuItem.Click
        runapp(7)
    End Sub
    ''' <summary>
    ''' Starts linked application ix with the current document link as its argument. The link must
    ''' name an existing file. The application path is checked for existence only when ".exe"
    ''' appears past its second character; any other value is passed to the process start unchecked.
    ''' A switch is used only when it starts with "/".
    ''' </summary>
    Public Sub runapp(ByVal ix As Integer)
        Try
            Dim arg1 As String = IMG_value
            If arg1 = "" Then
                MessageBox.Show("A file has not been specified", "Open file", MessageBoxButtons.OK)
                Exit Sub
            ElseIf File.Exists(IMG_value) = False Then
                MessageBox.Show(arg1.Trim & " file does not exist", "Open file", MessageBoxButtons.OK)
                Exit Sub
            End If
            Dim app As String = apps(ix)
            If app.ToLower.IndexOf(".exe") > 1 Then
                If File.Exists(app) = False Then
                    MessageBox.Show(app & " file does not exist", "Open file", MessageBoxButtons.OK)
                    Exit Sub
                End If
            End If
            Dim sw As String = ""

            If appsswitch(ix) <> "" Then
                If appsswitch(ix).StartsWith("/") Then
                    sw = appsswitch(ix)
                End If
            End If
            Try
                Dim objProcess As New System.Diagnostics.Process()
                ' Up to four start attempts run in turn, and the first that succeeds returns:
                ' argument quoted, argument unquoted, then both again with the application path
                ' quoted. With switch "/p" the first form passes: /p "path". With no switch, the
                ' arguments begin with a space.
                objProcess.StartInfo.Arguments = sw & " " & Chr(34) & arg1 & Chr(34)
                objProcess.StartInfo.FileName = app
                objProcess.Start()
                Exit Sub
            Catch

            End Try
            Try
                Dim objProcess As New System.Diagnostics.Process()
                objProcess.StartInfo.Arguments = sw & " " & arg1

                objProcess.StartInfo.FileName = app
                objProcess.Start()
                Exit Sub
            Catch

            End Try
            Try
                Dim objProcess As New System.Diagnostics.Process()
                objProcess.StartInfo.Arguments = sw & " " & Chr(34) & arg1 & Chr(34)

                objProcess.StartInfo.FileName = Chr(34) & app & Chr(34)
                objProcess.Start()
                Exit Sub
            Catch

            End Try
            ' Only the last attempt reports its error, so earlier failures are silent whenever a
            ' later form starts.
            Try
                Dim objProcess As New System.Diagnostics.Process()
                objProcess.StartInfo.Arguments = sw & " " & arg1

                objProcess.StartInfo.FileName = Chr(34) & app & Chr(34)
                objProcess.Start()
                Exit Sub
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch EX As Exception
            MessageBox.Show(EX.Message, "Open file", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Runs lastsql on the shared connection cn and binds the result to the grid. It then applies
    ''' the column order from searchfields, or moves the Id column last, and sets column widths.
    ''' ButtonSearch, EditCellToolStripMenuItem_Click and DeleteRecordToolStripMenuItem_Click call
    ''' it to show or refresh results.
    ''' </summary>
    Public Sub finalizesearch()
        Try
            ' Unbinding first stops the grid from showing the old table while the new query runs.
            Me.DataGridView1.DataSource = Nothing
        Catch EX As Exception
        End Try

        Dim query As String = lastsql

        LabelLastSQL.Enabled = True

        Try
            da_query = New OleDbDataAdapter(query, cn)
            ds_query = New DataSet
            ' FillSchema before Fill gives the table its source column types and key before rows
            ' arrive. The result is kept in da_query, ds_query and tb_query, under the name in
            ' tablename.
            da_query.FillSchema(ds_query, SchemaType.Source, tablename)
            da_query.Fill(ds_query, tablename)
            tb_query = ds_query.Tables(tablename)
        Catch EX As Exception

            MessageBox.Show(EX.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Me.DataGridView1.DataSource = tb_query

        Dim searchresult As String
        Dim fieldnumbers() As String
        Dim fieldnumber As Integer
        Dim ix As Integer

        ' An empty result stays bound, but the count label, Detail button and column layout are
        ' left unchanged.
        If tb_query.Rows.Count < 1 Then
            Exit Sub
        End If
        ButtonDetail.Enabled = True
        ' More than 500 rows asks for confirmation. Answering No disables the row buttons and
        ' Detail and skips the layout and count.
        If tb_query.Rows.Count > 500 Then
            searchresult = "There are " & tb_query.Rows.Count & " items found. Are you sure you want to display them all?"
            Dim reply As DialogResult = MessageBox.Show(searchresult, "Search", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If reply = Windows.Forms.DialogResult.No Then
                IMG_value = ""
                ButtonView.Enabled = False
                ButtonEdit.Enabled = False
                '29.11.2012
                Me.ButtonApps.Enabled = False
                ButtonDetail.Enabled = False
                Exit Sub
            End If
        End If

        Dim dtrows(), dtrow As DataRow

        dtrows = tb_query.Select("True")
        Dim wtot As Integer = 0, nc As Integer = tb_query.Columns.Count
        Dim w0 As Integer = 0

        If Not searchfields.Trim = "" Then
            Try
                ' dismiss the last fieldname
                ' The returned name is the field number as used for populating the query
                fieldnumbers = (searchfields & "|||").Split("|"c)
                ' extract the field numbers and convert to integer
                For ix = 0 To DataGridView1.Columns.Count - 1
                    If ix = 4 Then
                        Exit For
                    End If
                    fieldnumber = Val(fieldnumbers(ix))
                    If fieldnumber > 0 Then
                        DataGridView1.Columns(fieldnumber - 1).DisplayIndex = ix
                    End If
                Next ix
            Catch exp As Exception
            End Try
        Else
            If Id_index >= 0 Then
                ' Without a configured order, the Id column is moved to the last display position.
                DataGridView1.Columns(Id_index).DisplayIndex = nc - 1
            End If

        End If
        w0 = 0

        If dtrows.GetUpperBound(0) > -1 Then

            dtrow = dtrows(0)
            Dim cwp As Single = 1.0
            If nc < 6 Then cwp = 1.5
            ' Widths come from the first result row. Non-text columns get 80. Text columns get 10
            ' pixels per character of the longer of the value and the column name, kept between 80
            ' and 160. The width is then scaled by 1.5 when there are fewer than 6 columns. A
            ' 12-character value under a 4-character name gives 120, or 180 with 5 columns.
            For ix = 0 To nc - 1
                ' tableschema is indexed by the result's column position, so widths match only
                ' when the query returns the table's columns in schema order.
                If Not tableschema(1, ix) = "System.String" Then
                    w0 = 80
                Else
                    w0 = Max(dtrow(ix).ToString.Length * 10, tableschema(0, ix).Length * 10)
                End If
                If w0 > 160 Then w0 = 160
                If w0 < 80 Then w0 = 80
                DataGridView1.Columns(ix).Width = w0 * cwp
                wtot += DataGridView1.Columns(ix).Width
            Next ix

            ' The grid width is capped at 600, but the grid is then docked to fill its panel, so
            ' the dock decides its final size.
            DataGridView1.Width = Min(wtot + 64, 600)
            DataGridView1.ScrollBars = ScrollBars.Both
            DataGridView1.Dock = DockStyle.Fill
        Else
            DataGridView1.DataSource = tb

            For ix = 0 To nc - 1
                w0 = 80
                DataGridView1.Columns(ix).Width = w0
                wtot += DataGridView1.Columns(ix).Width
            Next ix
        End If
        ' After every refresh nothing is selected, so View, Edit and Apps wait for the next row or
        ' cell click.
        IMG_value = ""
        ButtonView.Enabled = False
        ButtonEdit.Enabled = False
        Me.ButtonApps.Enabled = False
        LabelCount.Text = "Records listed: " & tb_query.Rows.Count
    End Sub


    ''' <summary>
    ''' Writes a new value into one cell of the record with Id_value. The value is checked against
    ''' the column's mask, Boolean rule and Like pattern. Then a single UPDATE runs on a connection
    ''' of its own, and finalizesearch reruns the last query. It needs a prior cell click that set
    ''' currentcolumn and currentcellvalue; Id_value below 1 only beeps.
    ''' </summary>
    Private Sub EditCellToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCellToolStripMenuItem.Click
        If Id_value < 1 Then
            Beep()
            Exit Sub
        Else
            If DataGridView1.SelectedCells.Count > 1 Then
                MessageBox.Show("You have selected multiple cells. For editing a cell, select a single cell, not a row. To edit a record,  open the record in the Archive function.", "Edit cell", MessageBoxButtons.OK)
                Exit Sub
            End If
        End If

        toprow = DataGridView1.FirstDisplayedScrollingRowIndex

        Dim colname As String = ""
        Dim idxcol As Integer = -1
        Dim newvalue As String
        Dim type As String

        Try
            ' currentcolumn is -1 after a row-header click, which makes this lookup raise. The
            ' catch then asks for a single cell.
            colname = DataGridView1.Columns(currentcolumn).Name
            idxcol = currentcolumn

        Catch ex As Exception
            MessageBox.Show("For editing a cell, select a single cell, not a row. To edit a record, make a not of the primary key (Idx) and open the record in the Archive function.", "Edit cell", MessageBoxButtons.OK)
            Exit Sub
        End Try

        ' The key column is compared without regard to case and is never editable, because it
        ' identifies the record in the WHERE clause.
        If colname.ToUpper = Id_name.ToUpper Then
            MessageBox.Show("The Id value cannot be changed.", "Edit data", MessageBoxButtons.OK)

            Exit Sub
        End If
        Dim frmEdit = New FormEdit
        ' mask is indexed by column position. An empty entry leaves the edit box unmasked.
        If mask(currentcolumn) <> "" Then frmEdit.MaskedTextBox1.Mask = mask(currentcolumn)

        frmEdit.MaskedTextBox1.Text = currentcellvalue.Trim
        frmEdit.Tag = ""
        frmEdit.Label2.Text = "Original: " & currentcellvalue.Trim
        frmEdit.Left = FormMDI.Left + 50
        frmEdit.Top = FormMDI.Top + 50
        frmEdit.MaskedTextBox1.Focus()
        frmEdit.ShowDialog()

        ' FormEdit leaves Tag empty when cancelled. An empty text is only accepted after
        ' confirmation, and it then becomes NULL.
        If frmEdit.Tag = "" Then
            Exit Sub
        Else
            If frmEdit.MaskedTextBox1.Text = "" Then
                Dim reply As DialogResult = MessageBox.Show("The field will be blank (Null). OK to proceed?", "Edit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If reply = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If
        newvalue = frmEdit.MaskedTextBox1.Text.Trim

        If tableschema(1, currentcolumn) = "System.Boolean" Then

            If newvalue.ToLower = "true" Or newvalue.ToLower = "false" Then
                ' no problem
            Else
                MessageBox.Show("The value must be 'True' or 'False'.", "Edit data", MessageBoxButtons.OK)

                Exit Sub
            End If


        End If
        If pattern(currentcolumn) <> "" Then
            ' The Like operator applies pattern, so "###" accepts "123" and refuses "12a".
            If newvalue Like pattern(currentcolumn) = False Then
                MessageBox.Show("Text does not match pattern (" & pattern(currentcolumn) & ").", "Edit data", MessageBoxButtons.OK)
                Exit Sub
            End If
        End If
        Dim setclause As String = ""

        If newvalue = "" Then
            setclause = "[" & colname & "]" & "= NULL"
        Else

            'Get the table schema for the column selected
            type = tableschema(1, idxcol)

            If Not colname = Id_name Then

                If type = "System.DateTime" Then
                    ' Dates are checked with IsDate only when the column has a mask. The value is
                    ' always wrapped in # for the statement.
                    If Not mask(idxcol) = "" Then
                        If IsDate(newvalue) = False Then
                            MessageBox.Show("Incorrect date format", "Edit data", MessageBoxButtons.OK)
                            Exit Sub
                        End If
                    End If
                    newvalue = "#" + newvalue + "#"
                Else

                    If type = "System.String" Then
                        ' Text is quoted with "'" and inner apostrophes are doubled, so it's
                        ' becomes 'it''s'. Numbers and Booleans are written as typed.
                        If newvalue.IndexOf("'") > -1 Then newvalue = newvalue.Replace("'", "''")
                        newvalue = "'" + newvalue + "'"
                    End If
                End If

                setclause = "[" & colname & "]" + "=" + newvalue
            End If
        End If

        ' A text column Name and record 7 give: UPDATE [tablename] SET [Name]='x' WHERE [Id_name]
        ' = 7.
        Dim statement As String = "UPDATE [" & tablename & "] SET " & setclause & " WHERE [" & Id_name & "] = " & Id_value
        Dim conn As New System.Data.OleDb.OleDbConnection
        Dim cmd1 As New System.Data.OleDb.OleDbCommand

        conn.ConnectionString = connectionstring
        conn.Open()
        cmd1 = New System.Data.OleDb.OleDbCommand
        cmd1.Connection = conn
        cmd1.CommandText = statement

        Try
            cmd1.ExecuteNonQuery()
            MessageBox.Show("Record updated", "Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            conn.Close()

        Catch exception2 As Exception
            conn.Close()
            MessageBox.Show(exception2.Message, "Entry error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try


        ' Rerunning the last query shows the updated value. Any error exits before this point,
        ' leaving the grid as it was.
        finalizesearch()
    End Sub

    ''' <summary>
    ''' Deletes each selected row by its key from the Id_index cell, after confirmation and with a
    ''' limit of 50 rows. The Id_value check only requires that a row was clicked before. The first
    ''' failed delete reports its error and stops. Rows deleted before it stay deleted. The grid is
    ''' refreshed only when all deletes succeed.
    ''' </summary>
    Private Sub DeleteRecordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRecordToolStripMenuItem.Click
        Try
            If Id_value < 1 Then
                Beep()
                Exit Sub
            End If
            If DataGridView1.SelectedRows.Count > 50 Then
                MessageBox.Show("For cautionary reasons there is a limit of 50 deletes. Please select fewer that 51 rows.", "Delete", MessageBoxButtons.OK)
                Exit Sub
            End If
            If DataGridView1.SelectedRows.Count > 1 Then
                Dim reply As DialogResult = MessageBox.Show("You have selected " & DataGridView1.SelectedRows.Count & " rows. Are you sure you want to delete ALL selected records? The action cannot be undone!", "Delete record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If reply = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            ElseIf DataGridView1.SelectedRows.Count = 1 Then
                Dim reply As DialogResult = MessageBox.Show("Are you sure you want to delete the selected record? The action cannot be undone!", "Delete record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If reply = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            Else


                ' Whole rows must be selected through the row header. Cell selections count as
                ' zero rows here.
                MessageBox.Show("You must select one or more rows. To select a row, click on the left most cell.", "Delete", MessageBoxButtons.OK)
                Exit Sub
            End If

            toprow = DataGridView1.FirstDisplayedScrollingRowIndex

            Dim conn As New System.Data.OleDb.OleDbConnection
            Dim cmd1 As New System.Data.OleDb.OleDbCommand
            conn.ConnectionString = connectionstring
            conn.Open()
            cmd1 = New System.Data.OleDb.OleDbCommand
            cmd1.Connection = conn

            Dim ix As Integer

            For ix = 0 To DataGridView1.SelectedRows.Count - 1

                ' get primary key from selected row, used to identify the correct record to be deleted
                Try
                    ' Id_value is reset before each read, so a key that cannot be read or
                    ' converted raises here and does not reuse the previous row's key.
                    Id_value = -1
                    Id_value = DataGridView1.SelectedRows(ix).Cells(Id_index).Value
                    cmd1.CommandText = "DELETE FROM [" & tablename & "] WHERE [" & Id_name & "] = " & Id_value
                    cmd1.ExecuteNonQuery()
                Catch exception2 As Exception
                    MessageBox.Show(exception2.Message, "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    conn.Close()
                    Exit Sub
                End Try

            Next ix
            conn.Close()
            finalizesearch()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Dim msg As String = ""
        msg = msg & "Sort the data in the column:" & Chr(13) & Chr(10) & "Click on the column header. The primary sort can also be specified in Setup."
        msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        msg = msg & "Widen a column:" & Chr(13) & Chr(10) & "Drag the colum separator line in the header."
        msg = msg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        msg = msg & "Change the column lineup:" & Chr(13) & Chr(10) & "Drag the column header to a new location. The lineup of the first four columns can be set in Setup. "
        MessageBox.Show(msg, "Customize table", MessageBoxButtons.OK)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Shows every field of the current row in FormMessage, in two forms: "name, tab, value" lines
    ''' for display, and the values on one tab-separated line for copying. The names and values also
    ''' go into datavalues. With no row selected, row 0 is used.
    ''' </summary>
    Private Sub ButtonDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDetail.Click
        Try
            Dim frmDetail As New FormMessage
            ' datavalues has room for 51 fields. A larger index raises, and the surrounding Try
            ' then ends the loop with the fields gathered so far.
            frmDetail.datavalues = New Object(50, 1) {}
            Dim ix As Integer
            Dim smsg As String = ""
            Dim smsgclip As String = ""
            If currentrow = -1 Then currentrow = 0
            Try
                Dim value As String
                For ix = 0 To nrcolumns - 1
                    value = ""
                    Try
                        value = DataGridView1.Rows(currentrow).Cells(ix).Value
                        ' Values that IsDate accepts are kept as converted. All others are taken
                        ' from the cell again and trimmed.
                        If IsDate(value) Then
                        Else
                            value = DataGridView1.Rows(currentrow).Cells(ix).Value.ToString.Trim
                        End If

                    Catch exp As Exception
                    End Try
                    smsg = smsg & DataGridView1.Columns(ix).Name & vbTab & value & vbCrLf
                    '27.10.2013
                    smsgclip = smsgclip & value & vbTab
                    frmDetail.datavalues(ix, 0) = DataGridView1.Columns(ix).Name
                    frmDetail.datavalues(ix, 1) = value
                Next ix

            Catch exp As Exception
            End Try
            frmDetail.TextBox1.Text = smsg
            frmDetail.TextBox1.SelectionStart = 0
            If smsgclip <> "" Then
                ' Removes the tab that follows the last value. A line is copyable only when at
                ' least one field was read, and the copy options are enabled only then.
                smsgclip = smsgclip.Substring(0, smsgclip.Length - 1)
                frmDetail.GroupBox1.Enabled = True
            Else
                frmDetail.GroupBox1.Enabled = False
            End If
            frmDetail.TextBoxLine.Text = smsgclip
            frmDetail.ShowDialog()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the last statement built or entered and copies it to the clipboard on Yes. Nothing
    ''' happens before the first search.
    ''' </summary>
    Private Sub LabelLastSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelLastSQL.Click
        Try
            If lastsql = "" Then
                Exit Sub
            End If
            Dim msg As String = ""
            msg = lastsql & Chr(13) & Chr(10) & Chr(13) & Chr(10)
            msg = msg & "Copy to clipboard?"
            Dim reply As DialogResult = MessageBox.Show(msg, "Last SQL string", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If reply = Windows.Forms.DialogResult.Yes Then
                Clipboard.SetText(lastsql)
            End If


        Catch EX As Exception
            MessageBox.Show(EX.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub CheckBoxViewer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxViewer.CheckedChanged
        ' The Visible check skips the change made while loading, so only the user's clicks store
        ' the viewer choice in vieweroptionsearch.
        If Me.Visible Then
            vieweroptionsearch = Me.CheckBoxViewer.Checked
            If CheckBoxViewer.Checked = True Then
                Me.CheckBoxViewer.Text = "Viewer: Integrated"
            Else
                Me.CheckBoxViewer.Text = "Viewer: System default"
            End If
        End If
    End Sub


    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
