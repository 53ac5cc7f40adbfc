' Bulk-edits one column of a database table: the user picks a field, a criteria value and a
' replacement, and every matching row is rewritten. ButtonOK_Click validates the input and
' collects confirmations, then calls EditGlobalFull. EditGlobalFull builds a SELECT suited to the
' field's type, fills a DataTable through cn_global, then sends one UPDATE per matched row through
' cn_update, keyed by the Id_name column. The load handler lists the fields in schema order, so
' the combo's SelectedIndex also serves as the schema and DataTable column index.
Imports System.Data.OleDb

Public Class FormGlobal

    Dim sql As String
    ''' <summary>
    ''' Connection for the search; EditGlobalFull closes it before reopening, so a form that runs
    ''' more than one search starts each from a closed state.
    ''' </summary>
    Dim cn_global As New OleDbConnection
    Dim da_global As New OleDbDataAdapter
    Dim tb_global As New DataTable
    Dim ds_global As DataSet
    ''' <summary>
    ''' Second connection, used only for the per-row UPDATE commands; it stays open for the whole
    ''' loop and every exit path after it opens tries to close it.
    ''' </summary>
    Dim cn_update As New OleDbConnection
    Dim cmd_update As New OleDbCommand

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure: a field is chosen, it is not the Id
    ''' field, neither box has outer spaces, and the blank-value and backup confirmations are
    ''' accepted.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click

        'determine the field that is selected
        If ComboBoxFields.SelectedIndex = -1 Then
            MessageBox.Show("Please select a field", "Global edit", MessageBoxButtons.OK)
            ComboBoxFields.Focus()
            Exit Sub
        ElseIf ComboBoxFields.SelectedItem = Id_name Then
            MessageBox.Show("The " & Id_name & "field cannot be changed.", "Global edit", MessageBoxButtons.OK)
            Exit Sub
        End If
        'do not allow trailing or leading spaces
        If TextBoxPrefix.Text.Length <> TextBoxPrefix.Text.Trim.Length Then
            MessageBox.Show("Leading and lagging spaces are not allowed.", "Global edit", MessageBoxButtons.OK)
            TextBoxPrefix.Focus()
            Exit Sub
        End If
        If TextBoxReplaceWith.Text.Length <> TextBoxReplaceWith.Text.Trim.Length Then
            MessageBox.Show("Leading and lagging spaces are not allowed.", "Global edit", MessageBoxButtons.OK)
            TextBoxReplaceWith.Focus()
            Exit Sub
        End If
        ' if TextBoxPrefix is blank...
        If TextBoxPrefix.Text = "" Then
            'give warning
            Dim ret As DialogResult = MessageBox.Show("Do you wish to leave the criteria field blank?", _
                                                      "Global edit", MessageBoxButtons.YesNoCancel, _
                                                      MessageBoxIcon.Question)
            ' The dialog offers Yes, No and Cancel; both No and Cancel return the user to the
            ' criteria box, and only Yes continues with empty criteria.
            If ret <> System.Windows.Forms.DialogResult.Yes Then
                TextBoxPrefix.Focus()
                Exit Sub
            End If
        End If
        If TextBoxReplaceWith.Text = "" Then
            'give warning
            Dim msg As String = ""
            msg = "The Replace string is blank. The field value will be removed and left blank. Are you sure you want to proceed?"
            Dim ret As DialogResult = MessageBox.Show(msg, "Global edit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Only an explicit No aborts; Yes goes on, and the field is set to an empty string.
            If ret = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        'give last warning
        Dim msg1 As String = "STOP! Do not continue unless you have a current backup of the database. The action cannot be undone or reversed. Make sure that no one is using the database during the process. Is the database backed up and do you wish to proceed?"
        Dim ret1 As DialogResult = MessageBox.Show(msg1, "IMPORTANT", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If ret1 = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        'call global edit procedure
        EditGlobalFull()

    End Sub

    ''' <summary>
    ''' Searches, confirms, then updates row by row; it shows a message box for each updated row and
    ''' closes the form once all rows are done.
    ''' </summary>
    Public Sub EditGlobalFull()

        Dim fd_name As String = ComboBoxFields.SelectedItem 'selected field name for the updates
        Dim prefix As String = TextBoxPrefix.Text.Trim 'the search string or prefix to be replaced, trimmed
        Dim newprefix As String = TextBoxReplaceWith.Text 'the string or prefix to replace "prefix" or search string
        ' This works as a column index because Load adds the combo items in schema order; the
        ' DataTable from SELECT * must list its columns in that same order.
        Dim column_num As Integer = ComboBoxFields.SelectedIndex 'the column index number is based on the FIELD that was chosen in the ComboBoxFields
        Dim old_fd_value As String = ""
        Dim new_fd_value As String = ""
        Dim Id_value As Integer = -1
        Dim upField As String 'sub-string to update one given field
        Dim prefixcheck As Boolean = False
        Dim msg As String = ""
        Dim selectvalue As String = Nothing 'parameter value for text-type searches

        LabelSQL.Text = "" 'sql command string display on label

        'look up field type
        Dim fieldtype As String = tableschema(1, ComboBoxFields.SelectedIndex)

        If fieldtype <> "System.String" Then
            ' The "Prefix=" keyword is rejected for non-text fields before any SQL is built.
            If prefix.StartsWith("Prefix=", System.StringComparison.CurrentCultureIgnoreCase) = True Then
                MessageBox.Show("Prefix option is available only for text-type fields.", "Global edit", MessageBoxButtons.OK)
                Exit Sub
            End If
        End If

        Select Case fieldtype
            Case "System.String"
                ' "Prefix=" is 7 characters long, so "Prefix=AB" gives selectvalue "AB%" and
                ' prefix "AB", and LIKE matches every value that starts with AB.
                If prefix.StartsWith("Prefix=", System.StringComparison.CurrentCultureIgnoreCase) = True Then
                    sql = "SELECT * FROM [" & tablename & "] WHERE [" & fd_name & "] LIKE ?"
                    selectvalue = prefix.Substring(7).Trim & "%"
                    prefixcheck = True
                    prefix = prefix.Substring(7).Trim 'prefix=XYZ to XYZ only
                    newprefix = newprefix.Trim
                Else
                    ' Without the keyword, text fields need an exact match on the whole value,
                    ' passed as a parameter.
                    sql = "SELECT * FROM [" & tablename & "] WHERE [" & fd_name & "] = ?"
                    selectvalue = prefix
                End If
            Case "System.DateTime"
                ' Date criteria go into the SQL text as a literal between hash characters, with no
                ' parameter.
                sql = "SELECT * FROM [" & tablename & "] WHERE [" & fd_name & "] = #" & prefix & "#"
            Case "System.Boolean"
                ' Only True or False is accepted, in any case, for the criteria and the replacement,
                ' because the values go into the SQL without quotes.
                If (prefix.ToUpper = "TRUE" Or prefix.ToUpper = "FALSE") And (newprefix.ToUpper = "TRUE" Or newprefix.ToUpper = "FALSE") Then
                    'no quotes
                Else
                    MessageBox.Show("Text must be indicated as True or False", "Global edit", MessageBoxButtons.OK)
                    Exit Sub
                End If
                ' The checked True or False is placed in the SQL text without quotes.
                sql = "SELECT * FROM [" & tablename & "] WHERE [" & fd_name & "] = " & prefix
            Case Else
                ' Numeric and other types are also placed in the SQL text as typed, without
                ' quotes.
                sql = "SELECT * FROM [" & tablename & "] WHERE [" & fd_name & "] = " & prefix
        End Select

        If TextBoxSQLExtension.Text <> "" Then
            ' The extension follows after a single space, so it has to begin with its own AND, as
            ' the samples from LinkLabel1 show.
            sql &= " " & TextBoxSQLExtension.Text '(no And at the beginning!)
        End If
        ' The label shows the final SQL; for text searches it still shows the ? placeholder rather
        ' than the value.
        LabelSQL.Text = sql

        Cursor = Cursors.WaitCursor

        ' fill table
        Try
            With cn_global
                ' make sure database connection is not open
                .Close()
                .ConnectionString = connectionstring
                .Open()

                'contact database
                da_global = New OleDbDataAdapter(sql, cn_global)
                ' Only the String case sets selectvalue, so only that case binds a parameter;
                ' OleDb binds parameters to the ? marks by position.
                If selectvalue IsNot Nothing Then da_global.SelectCommand.Parameters.AddWithValue("?", selectvalue)

                ds_global = New DataSet
                ' The rows are stored in the DataSet under the table name, and the update loop
                ' reads them back from there.
                da_global.Fill(ds_global, tablename)

                'table has all records from "WHERE" condition
                tb_global = ds_global.Tables(tablename)

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ' A failed search edits nothing, not even the rows of an earlier search.
            Cursor = Cursors.Default
            Exit Sub
        End Try

        'number of matches: 
        Cursor = Cursors.Default
        ' After "No matches", only No leaves early; Yes carries on, the loop runs zero times, both
        ' connections are closed and the form closes.
        If tb_global.Rows.Count = 0 Then
            If MessageBox.Show("No matches", "Global edit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Try
                    cn_global.Close()
                Catch ex As Exception
                End Try
                Exit Sub
            End If
        Else
            If MessageBox.Show(tb_global.Rows.Count & " record(s) may be edited. OK to proceed?", "Global edit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                cn_global.Close()
                Exit Sub
            End If
        End If

        ' The update connection opens only after the user has approved the match count.
        cn_update.ConnectionString = connectionstring
        cn_update.Open()
        cmd_update = New OleDbCommand
        cmd_update.Connection = cn_update
        Cursor = Cursors.WaitCursor

        For i = 0 To tb_global.Rows.Count - 1
            ' The old value and the key are read from the filled table, and VB converts the column
            ' values to String and Integer on assignment.
            old_fd_value = ds_global.Tables(tablename).Rows(i).Item(column_num) 'based on the actual value
            Id_value = ds_global.Tables(tablename).Rows(i).Item(Id_index)
            new_fd_value = newprefix 'new value (can be a replacement prefix or the complete replacement value)

            'further prepare the new_fd_value
            If prefixcheck = True Then
                ' With prefix "AB", newprefix "XY" and old value "ABC123", Substring(2) keeps
                ' "C123" and the result is "XYC123". The first prefix.Length characters are
                ' dropped whatever their case, because LIKE matched them.
                new_fd_value = newprefix & old_fd_value.Substring(prefix.Length) 'this updates only the portion after the first ocurrence of the search string!
                upField = "[" & fd_name & "]=?"
            ElseIf fieldtype = "System.Boolean" Then
                ' The Boolean replacement goes into the SQL text instead of a parameter, which
                ' matches the skipped parameter further down.
                upField = "[" & fd_name & "]= " & new_fd_value
            Else
                upField = "[" & fd_name & "]=?"
            End If

            Dim updated_fd_value As String = new_fd_value 'for further processing
            ' These substitutes are only for the confirmation message; the stored value stays the
            ' empty string.
            If new_fd_value = "" Then updated_fd_value = "[field will be blank]"

            Dim origin_fd_value As String = old_fd_value 'for further processing
            If old_fd_value = "" Then origin_fd_value = "[blank]"

            ' Only the first row gets this sample confirmation; later rows are updated without
            ' asking again.
            If i = 0 Then 'give warning
                msg = "Validate:" & vbNewLine & "In column '" & fd_name & "'" & vbNewLine & origin_fd_value & vbNewLine & " will be replaced with " & vbNewLine & updated_fd_value
                msg &= vbNewLine & vbNewLine & "Do you have a safe and current backup of the database?"
                Cursor = Cursors.Default
                If MessageBox.Show(msg, "Global edit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Try
                        cn_update.Close()
                    Catch ex As Exception
                    End Try
                    Try
                        cn_global.Close()
                    Catch ex As Exception
                    End Try
                    Exit Sub
                End If
            End If

            'perform the updates
            Dim upStmt As String = "UPDATE [" & tablename & "] SET " & upField & " WHERE [" & Id_name & "] = " & Id_value

            ' The Id value is joined into the statement as a number, while the field value is
            ' bound as the single ? parameter.
            cmd_update.CommandText = upStmt
            ' The same command object is reused for every row, so the parameter from the previous
            ' row must be removed first.
            cmd_update.Parameters.Clear()
            If fieldtype <> "System.Boolean" Then cmd_update.Parameters.AddWithValue("?", new_fd_value)

            Try
                Dim result As Integer = cmd_update.ExecuteNonQuery()
                ' did the operation update the database?
                Cursor = Cursors.Default
                ' Success is reported once per row, so updating N rows shows N message boxes.
                MessageBox.Show("Record updated", "Update", MessageBoxButtons.OK)
                Cursor = Cursors.WaitCursor
            Catch ex As Exception
                Cursor = Cursors.Default
                ' An error stops the loop, but rows already updated stay changed because each
                ' UPDATE runs on its own.
                MessageBox.Show(ex.Message, "Entry error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Try
                    cn_update.Close()
                Catch ex1 As Exception

                End Try
                Try
                    cn_global.Close()
                Catch ex1 As Exception

                End Try
                Exit Sub
            End Try

        Next 'next row

        ' Normal completion closes both connections; close errors are ignored, so the form still
        ' closes.
        Try
            cn_update.Close()
        Catch ex As Exception

        End Try

        Try
            cn_global.Close()
        Catch ex As Exception

        End Try

        Cursor = Cursors.Default

        Me.Close()

    End Sub

    Private Sub FormGlobal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Fills the combo from row 0 of tableschema in index order, which is what ties
        ' SelectedIndex to tableschema and to column_num.
        For i = 0 To nrcolumns - 1
            ComboBoxFields.Items.Add(tableschema(0, i))
        Next

        Dim info As String = "Current database: " & xmlsetupfile
        info &= vbNewLine & vbNewLine
        info &= "This function allows you to edit all records in the database. You can " & vbNewLine
        info &= "edit the entire field or just replace a prefix. For the prefix, use the 'Prefix=' keyword, "
        info &= "for example 'Prefix=XYZ'. Matches are not case-sensitive." & vbNewLine
        info &= "A sample of the first conversion will be shown for your validation."
        Label3.Text = info

    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ' Sample text for TextBoxSQLExtension; each sample starts with AND because the text is
        ' appended straight after the WHERE condition.
        Dim msg As String = vbNewLine & "AND [XYZnumber] = 12345"
        msg &= vbNewLine & "AND [XYZnumber] >= 12345"
        msg &= vbNewLine & "AND [XYZdate] => #01/01/2014#"
        msg &= vbNewLine & "AND [XYZtxt] = 'sometext'"
        msg &= vbNewLine & "AND [XYZtxt] LIKE 'sometext%'"
        msg &= vbNewLine & "AND [XYZyesno] = True"
        msg &= vbNewLine & vbNewLine & "Note:  dates must always be encapsulated in hash characters."
        msg &= vbNewLine & vbNewLine & "Easy, but you need some basic SQL knowledge." & vbNewLine & "Suggestion: Run a search and look at the SQL string."
        MessageBox.Show(msg, "Samples of extended SQL string. Optional", MessageBoxButtons.OK)

    End Sub

End Class
