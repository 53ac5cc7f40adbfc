' Maps the tab-separated fields of a chosen text file onto the columns of the current table and
' inserts each line as a row over OleDb. On load, the first line of the file is listed with
' 1-based ordinals, and one number box is built for each column in tableschema; the user types
' which ordinal feeds each column. The Test button checks the numbers and previews lines.
' TextBoxImportFile holds the file name that OK requires only after a preview is accepted, and
' typing in any number box clears it again. OK opens the shared connection, calls insertrecord for
' each non-empty line and logs rejected lines to a file in tempfolder, until the file ends or the
' user aborts.
Imports System.Data.OleDb
Imports System.IO

Public Class FormImport
    ''' <summary>
    ''' Index i of tb_item and lb_field matches column i of tableschema. The box holds the 1-based
    ''' field ordinal the user typed, and the label text is the column name later bracketed into the
    ''' INSERT statement.
    ''' </summary>
    Private tb_item(nrcolumns - 1) As TextBox
    Private lb_field(nrcolumns - 1) As Label
    ''' <summary>
    ''' Counts how many lines past the first Button1 has shown; it only grows, so each click moves
    ''' one line further.
    ''' </summary>
    Private specimennumber As Integer = 0
    ''' <summary>
    ''' Opened by ButtonOK_Click before any call to insertrecord and closed after the last line;
    ''' insertrecord relies on it being open.
    ''' </summary>
    Dim cn_insert As New System.Data.OleDb.OleDbConnection
    Dim cmd As New OleDbCommand
    Dim filename As String
    Private Sub FormImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim myLabel As String
        myLabel = "Current database: " & xmlsetupfile
        myLabel = myLabel & vbNewLine & vbNewLine & "This function imports the data of a Tab-Separated-Value (TSV) file to "
        myLabel = myLabel & vbNewLine & "the currently open database. "
        myLabel = myLabel & vbNewLine & "Enter the ordinal number of the tab-separated items (first value = 1)."
        Label1.Text = myLabel
        OpenFileDialog1.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        OpenFileDialog1.Title = "Please select the import text file"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            filename = OpenFileDialog1.FileName
            Dim sr As StreamReader = New StreamReader(filename)
            Dim lne As String = ""
            ' An empty file gives no line; it is listed as one empty item.
            lne = "" & sr.ReadLine()
            sr.Close()
            ' The ordinal shown is the split index plus one, so "1. " is items(0); the same
            ' numbers are typed into the boxes and reduced by one in insertrecord and
            ' ButtonTest_Click.
            Dim items() As String = lne.Split(vbTab)
            For i As Integer = 0 To items.GetUpperBound(0)
                ListBox1.Items.Add((i + 1) & ". " & items(i))

            Next


        Else
            ' Without an import file there is nothing to map, test or import.
            Me.Close()
        End If

        Dim k As Integer = 0
        ' Rows are 24 pixels apart, so column i sits at Top 4 + 24*i, and k always equals i here.
        ' The column named by Id_name gets a hidden box, which stays empty and is therefore
        ' skipped on insert, leaving that column out of the INSERT.
        For i = 0 To nrcolumns - 1
            tb_item(k) = New TextBox
            tb_item(k).Left = 86
            tb_item(k).Top = 4 + k * 24
            tb_item(k).Width = 60
            tb_item(k).Height = 20
            tb_item(k).Tag = i
            PanelIndexing.Controls.Add(tb_item(k))
            tb_item(k).Visible = True

            lb_field(k) = New Label
            lb_field(k).Left = 4
            lb_field(k).Top = 4 + k * 24
            lb_field(k).Width = 80
            lb_field(k).Height = 20
            lb_field(k).Text = tableschema(0, i)
            PanelIndexing.Controls.Add(lb_field(k))
            lb_field(k).Visible = True
            If tableschema(0, i).ToUpper = Id_name.ToUpper Then
                tb_item(k).Visible = False
                lb_field(k).Enabled = False
            End If
            ' Every box shares the keypress filter, which also clears the passed-test marker.
            AddHandler tb_item(k).KeyPress, AddressOf Me.TextBoxMaster_KeyPress
            k = k + 1
        Next
        tb_item(0).Focus()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim checkstring As String = ""
        Dim errorslogged As Boolean = False
        Dim timeid As Long = Now.Ticks
        ' The tick count gives each run its own log file name in tempfolder.
        Dim importerrorlogpath As String = tempfolder & "\importerrorlog" & timeid.ToString & ".txt"
        For i = 0 To tb_item.GetUpperBound(0)
            checkstring = checkstring & tb_item(i).Text.Trim
        Next
        If checkstring = "" Then
            MessageBox.Show("Please specify the fields.", "Error", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' TextBoxImportFile is filled only by a confirmed test and emptied by any edit of a
        ' number, so an empty box means the current mapping was never previewed.
        If TextBoxImportFile.Text = "" Then
            MessageBox.Show("You must run a test before you can import. Please click on the 'Test' button.", "Database import", MessageBoxButtons.OK)
            Exit Sub
        End If
        Dim msgtext As String = "STOP! Do not continue unless you have a current backup of the database. The action cannot be undone or reversed. Make sure that no one is using the database during the process. Is the database backed up and do you wish to proceed?"
        If MessageBox.Show(msgtext, "IMPORTANT", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim importline As String = ""
        Try
            cn_insert.ConnectionString = connectionstring
            cn_insert.Open()
        Catch ex As Exception
            MessageBox.Show("Cannot open database.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The log is made only when the import starts, so a refused import leaves none open.
        Dim fs As FileStream = New FileStream(importerrorlogpath, FileMode.Create)
        Dim w As StreamWriter = New StreamWriter(fs)

        Dim completeimport As Boolean = True

        Dim sr1 As StreamReader = New StreamReader(filename)
        Dim ck As Integer = -1
        ' insertrecord returns 0 for a stored row, 1 for a line to log and skip, and 2 when the
        ' user chose to stop. Code 2 logs the line and leaves the loop, so later lines are not
        ' read. Empty lines are passed over without a call.
        Do While sr1.Peek() <> -1

            importline = sr1.ReadLine()
            If importline <> "" Then
                ck = insertrecord(importline)
                If ck = 2 Then
                    ' Each logged line is preceded by a blank line, so entries in the log are
                    ' separated by empty lines.
                    w.WriteLine(vbNewLine & importline)
                    errorslogged = True
                    completeimport = False

                    Exit Do
                ElseIf ck = 1 Then
                    errorslogged = True
                    w.WriteLine(vbNewLine & importline)

                End If
            End If

        Loop
        ' The log is closed even when no line failed, so an empty log file remains in tempfolder
        ' after a run without errors.
        sr1.Close()
        w.Close()
        fs.Close()
        cn_insert.Close()
        Dim fnl As String = ""
        If errorslogged Then
            fnl = vbNewLine + vbNewLine + "Errors have been posted to the error log in  " + tempfolder + "." + vbNewLine + vbNewLine
        End If
        If completeimport = True Then
            MessageBox.Show("Import competed. " + fnl, "Database import", MessageBoxButtons.OK)
            Me.Close()
        Else
            MessageBox.Show("Import aborted. " + fnl, "Database import", MessageBoxButtons.OK)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds an INSERT from the mapped fields of one line and runs it on cn_insert. A line with
    ''' fewer than three tab-separated fields returns 1 at once with no prompt, so ButtonOK logs it
    ''' silently. Every failure path resets the cursor and asks whether to continue: No gives 2 and
    ''' Yes gives 1.
    ''' </summary>
    Function insertrecord(ByVal linetext As String) As Integer

        Dim items() As String = linetext.Split(vbTab)
        If items.GetUpperBound(0) < 2 Then Return 1
        Dim columnlist As String = ""
        Dim valuelist As String = ""
        Dim thisfield As String = ""
        Dim errormessage As String = ""
        Dim placeholders As String = ""
        Dim parametervalues As New List(Of Object)


        Dim sqlstatement As String
        Dim rowcount As Integer

        columnlist = ""
        valuelist = ""
        Me.Cursor = Cursors.WaitCursor

        Try

            For i = 0 To nrcolumns - 1
                thisfield = ""
                If tb_item(i).Text <> "" Then
                    ' The typed ordinal is 1-based, so "3" reads items(2). An ordinal past the
                    ' line's last field raises an exception that falls to the outer Catch and
                    ' prompts the user.
                    thisfield = items(CDbl(tb_item(i).Text) - 1)
                    ' The value is converted to its column type here, before the quoting below.
                    ' The statement sends only these converted values through the ? placeholders.
                    ' The quoted text in valuelist appears only in the error messages.
                    parametervalues.Add(fieldvalue(thisfield, tableschema(1, i)))
                    If thisfield.IndexOf("'") > -1 Then
                        thisfield = thisfield.Replace("'", "''")
                    End If

                    If tableschema(1, i) = "System.DateTime" Then
                        thisfield = "#" & thisfield & "#"
                    End If
                    If tableschema(1, i) = "System.String" Then
                        thisfield = "'" & thisfield & "'"

                    End If
                    ' OleDb binds ? placeholders by position, so columnlist, placeholders and
                    ' parametervalues are appended together in column order and must stay aligned.
                    columnlist = columnlist & "[" & lb_field(i).Text & "],"
                    valuelist = valuelist & thisfield & ","
                    placeholders = placeholders & "?,"
                End If

            Next

            ' Drops the trailing comma. With no mapped column the length is zero, Substring
            ' throws, and the outer Catch reports it.
            columnlist = columnlist.Substring(0, columnlist.Length - 1)
            valuelist = valuelist.Substring(0, valuelist.Length - 1)
            placeholders = placeholders.Substring(0, placeholders.Length - 1)

            sqlstatement = "INSERT INTO [" + tablename & "] (" & columnlist & ") VALUES (" & placeholders & ")"

            Application.DoEvents()
            ' A new command for each record keeps parameters from earlier lines out of this one.
            cmd = New OleDbCommand
            cmd.Connection = Me.cn_insert
            cmd.CommandText = sqlstatement
            For Each parametervalue As Object In parametervalues
                cmd.Parameters.AddWithValue("?", parametervalue)
            Next
            ' An exception from ExecuteNonQuery, such as a constraint violation, is caught by the
            ' outer Catch and not the inner one; the inner block handles only a zero row count.
            rowcount = cmd.ExecuteNonQuery()
            Try
                If rowcount < 1 Then
                    Me.Cursor = Cursors.Default

                    errormessage = valuelist & " item could not be imported for unspecified reason." + vbNewLine + vbNewLine
                    Dim finalexmessage As String = "The error record is being posted to the error log in  " + tempfolder + "." + vbNewLine + vbNewLine
                    If MessageBox.Show(errormessage + finalexmessage + "Do you wish to continue?", "*Databasename import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Return 2
                    Else
                        Return 1
                    End If
                Else
                    Return 0

                End If


            Catch ex As Exception
                Me.Cursor = Cursors.Default

                errormessage = valuelist & vbNewLine & ex.Message & vbNewLine + vbNewLine
                Dim finalexmessage As String = "The error record is being posted to the error log in " + tempfolder + "." + vbNewLine + vbNewLine


                If MessageBox.Show(errormessage + finalexmessage + "Do you wish to continue?", "**Databasename import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return 2
                Else
                    Return 1
                End If


            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errormessage = valuelist + vbNewLine + ex.Message + vbNewLine + vbNewLine
            Dim finalexmessage As String = "The error record is being posted to the error log in " + tempfolder + "." + vbNewLine + vbNewLine


            If MessageBox.Show(errormessage + finalexmessage + "Do you wish to continue?", "***Databasename import", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return 2
            Else
                Return 1
            End If

        End Try
    End Function

    ''' <summary>
    ''' Type names from column 1 of tableschema, e.g. "System.Int32", resolve through Type.GetType;
    ''' a name it cannot resolve, or String, passes the text through unchanged. Conversion uses the
    ''' invariant culture, so "12.5" becomes 12.5 for System.Double whatever the machine locale.
    ''' Text that does not parse raises an exception, which insertrecord turns into a prompt.
    ''' </summary>
    Private Function fieldvalue(ByVal text As String, ByVal typename As String) As Object
        Dim fieldtype As Type = Type.GetType(typename)
        If fieldtype Is Nothing OrElse fieldtype Is GetType(String) Then Return text
        Return Convert.ChangeType(text, fieldtype, Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub TextBoxMaster_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMaster.KeyPress
        Dim keychar As String = e.KeyChar
        'This numeric test enables the user to be able to press keys, e.g. to cut & paste etc.
        If Not IsNumeric(keychar) And Not Asc(keychar) = Keys.Back Then
            e.Handled = True
        Else
            TextBoxImportFile.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Validates the ordinals, then previews the mapped fields of each non-empty line in turn.
    ''' </summary>
    Private Sub ButtonTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTest.Click
        Dim k As Integer = 0
        Dim testline As String
        Dim idvalue As String = ""
        Dim verifyid As String = ""
        Dim checkstring As String = ""
        For i = 0 To tb_item.GetUpperBound(0)
            checkstring = checkstring & tb_item(i).Text.Trim
        Next
        If checkstring = "" Then
            MessageBox.Show("Please specify the fields.", "Error", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Every box is compared against every other: with two boxes both holding "2", the count
        ' for the first reaches 2 and the duplicate message stops the test. A "0" anywhere is
        ' refused because ordinals start at 1.
        For j = 0 To tb_item.GetUpperBound(0)
            idvalue = tb_item(j).Text

            k = 0
            For i = 0 To tb_item.GetUpperBound(0)
                verifyid = tb_item(i).Text.Trim
                If verifyid = "0" Then
                    MessageBox.Show("Zero is not allowed.", "Error", MessageBoxButtons.OK)
                    Exit Sub
                End If

                If verifyid = idvalue And Not idvalue.Trim = "" Then
                    k = k + 1
                    If k > 1 Then
                        MessageBox.Show("There is a duplicate number.", "Error", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                End If


            Next

        Next
        testline = ""
        Dim printable As String = ""
        Dim sr As StreamReader = New StreamReader(filename)
        Do While sr.Peek() <> -1
            testline = sr.ReadLine()
            If testline <> "" Then
                printable = ""
                Dim items() As String = testline.Split(vbTab)


                For i = 0 To tb_item.GetUpperBound(0)
                    idvalue = ""
                    ' Val skips blank boxes, whose column is shown with an empty value.
                    If Val(tb_item(i).Text) >= 1 Then
                        Try

                            ' An ordinal beyond the line's field count throws here; the marker is
                            ' cleared, so OK stays blocked until a test passes.
                            idvalue = items(CDbl(tb_item(i).Text) - 1)

                        Catch ex As Exception
                            Dim errormessage As String
                            errormessage = "Import text line: " & testline & vbNewLine
                            errormessage = errormessage & "'" & idvalue & "' has incompatible value in field " & "'" & lb_field(i).Text & "'" & " ."
                            MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK)
                            TextBoxImportFile.Text = ""
                            sr.Close()
                            Exit Sub
                        End Try

                    End If

                    printable = printable & vbNewLine & lb_field(i).Text & ":  " & idvalue

                Next
                If MessageBox.Show(printable & vbNewLine + vbNewLine + "OK to test the next line? Run at least two tests. Press 'Cancel' button when you are satisfied with the test and wish to start the import.", "Testing database import", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Do
                TextBoxImportFile.Text = filename
            End If

        Loop

        sr.Close()
    End Sub

    ''' <summary>
    ''' Shows the next sample line in the list: the first click reads two lines and lists the
    ''' second, and each later click reads one line further. Past the end, ReadLine returns Nothing,
    ''' Split then throws and the Catch only beeps; the counter keeps rising, so further clicks beep
    ''' as well.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Reads the dialog's file name again rather than using the form field of the same
            ' name.
            Dim filename As String = OpenFileDialog1.FileName
            Dim sr As StreamReader = New StreamReader(filename)

            specimennumber = specimennumber + 1
            Dim line As String = ""
            For i = 0 To specimennumber
                line = sr.ReadLine
            Next
            sr.Close()
            Dim items() As String = line.Split(vbTab)
            ListBox1.Items.Clear()
            For i As Integer = 0 To items.GetUpperBound(0)
                ListBox1.Items.Add((i + 1) & ". " & items(i))

            Next

        Catch ex As Exception
            Beep()
        End Try
    End Sub


End Class
