' Runs the SQL typed into TextBoxSQL against Module1.connectionstring over OLE DB and turns each
' result row into one line of tab-separated text. ButtonSample_Click shows the first six lines in
' a message box, while ButtonExport_Click writes every line to a file chosen in SaveFileDialog1.
' Both handlers format rows the same way: the first field is trimmed, tabs inside it become
' spaces, and the later fields are appended untrimmed after a tab separator with their own tabs
' replaced. Load fills in a default query for the whole table, and the link shows example queries.
Imports System.Data.OleDb
Imports System.IO


Public Class FormExport


    ''' <summary>
    ''' Sets the explanatory label and the default query, so a user can preview or export without
    ''' typing any SQL.
    ''' </summary>
    Private Sub FormExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim prompt As String

        prompt = "Current database: " & Module1.xmlsetupfile
        prompt = prompt & vbCrLf & vbCrLf
        prompt = prompt & "This function will create a Tab-value-separated text file (TVS). "
        prompt = prompt & vbCrLf & "Optionally, change the SQL string. By default, all records will be exported. "
        prompt = prompt & vbCrLf & "Ending spaces are trimmed. You will be prompted to enter the output file name."

        Label1.Text = prompt

        ' Square brackets keep a table name that contains spaces or reserved words valid in the
        ' query.
        TextBoxSQL.Text = "SELECT * FROM [" & Module1.tablename & "]"
        TextBoxSQL.SelectionStart = 0


    End Sub


    ''' <summary>
    ''' Builds the same lines that the export writes, but only for the first six rows, so the output
    ''' can be checked before a file is written.
    ''' </summary>
    Private Sub ButtonSample_Click(sender As Object, e As EventArgs) Handles ButtonSample.Click

        Dim sqlstring As String
        Dim allrecords As String
        Dim cpt As Integer
        Dim oledbadapter As OleDbDataAdapter
        Dim r As DataRow
        Dim columnvalue As String
        Dim position As Integer
        Dim ds As DataSet

        sqlstring = TextBoxSQL.Text

        Dim table As DataTable

        Dim myConnection As New OleDbConnection(Module1.connectionstring)
        Try
            ' If the connection cannot open, the error is shown and nothing else runs.
            myConnection.Open()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try


        table = New DataTable()

        '*****  SELECT QUERY *****
        oledbadapter = New OleDbDataAdapter(sqlstring, myConnection)
        ds = New DataSet()
        Try
            ' A bad SQL string fails here, and the connection is closed before the handler leaves.
            oledbadapter.Fill(ds)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myConnection.Close()
            Exit Sub
        End Try
        ' Only the first result set that Fill returns is used.
        table = ds.Tables(0)
        '******************************

        If ds.Tables(0).Rows.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("No records found. Please refine query string.", "Export", System.Windows.Forms.MessageBoxButtons.OK)
            myConnection.Close()
            Exit Sub
        End If

        allrecords = ""
        cpt = 0


        ' Loop through the rows.
        With table
            For Each r In table.Rows
                ' cpt starts at 0 and goes up after each row, so rows run with cpt 0 through 5,
                ' and the loop stops on the seventh row when cpt is 6.
                If cpt > 5 Then Exit For
                ' A NULL value gives an empty field, as it does for the fields after the first.
                columnvalue = "" & r.Item(0)

                Try
                    ' Trim removes whitespace from both ends, and only from the first field.
                    columnvalue = columnvalue.Trim()
                Catch ex As Exception
                End Try

                Dim part1 As String
                Dim part2 As String

                Try
                    ' Every tab is replaced, e.g. "a<tab>b<tab>c" becomes "a b c".
                    Do While columnvalue.IndexOf(ControlChars.Tab) > -1
                        position = columnvalue.IndexOf(ControlChars.Tab)
                        ' For "a<tab>b", position is 1, part1 is "a" and part2 is "b", so the
                        ' value becomes "a b"; the loop repeats until IndexOf returns -1.
                        part1 = columnvalue.Substring(0, position)
                        part2 = columnvalue.Substring(position + 1)
                        columnvalue = part1 & " " & part2
                    Loop
                Catch ex As Exception
                End Try

                ' With a single column, the line is just the cleaned first field, with no tab
                ' added.
                If table.Columns.Count = 1 Then
                    allrecords = allrecords & columnvalue & ControlChars.CrLf

                Else
                    ' Multi field
                    For counter = 1 To table.Columns.Count - 1
                        ' Fields after the first are appended without trimming; a tab in them becomes
                        ' a space, as in the first.
                        columnvalue = columnvalue & ControlChars.Tab & Replace("" & r.Item(counter), ControlChars.Tab, " ")
                    Next
                    ' For a row (" x ", "y ", "z"), the line is "x<tab>y <tab>z", because only the
                    ' first field was trimmed.
                    allrecords = allrecords & columnvalue & ControlChars.CrLf

                End If

                cpt = cpt + 1
            Next
        End With

        '***************************************************
        table = Nothing

        ' The text is shown in the message box as it was built, with CRLF between rows.
        System.Windows.Forms.MessageBox.Show(allrecords, "Sample of first few records to be exported. Please review.", System.Windows.Forms.MessageBoxButtons.OK)

        ' The connection is closed on every path that got past Open, including the early exits
        ' above.
        myConnection.Close()

    End Sub

    ''' <summary>
    ''' Asks for the file name first, so cancelling the dialog touches neither the database nor the
    ''' file system.
    ''' </summary>
    Private Sub ButtonExport_Click(sender As Object, e As EventArgs) Handles ButtonExport.Click

        Dim sqlstring As String
        Dim allrecords As String
        Dim cpt As Integer
        Dim oledbadapter As OleDbDataAdapter
        Dim r As DataRow
        Dim columnvalue As String
        Dim position As Integer
        Dim ds As DataSet
        Dim objWriter As System.IO.StreamWriter
        Dim filename As String

        SaveFileDialog1.Filter = "All files (*.*)|*.*|Text files (*.txt)|*.txt"
        SaveFileDialog1.InitialDirectory = Directory.GetCurrentDirectory()
        SaveFileDialog1.AddExtension = True
        ' FilterIndex is 1-based, so 2 selects the Text files entry, and AddExtension then appends
        ' .txt when the name typed has no extension.
        SaveFileDialog1.FilterIndex = 2

        ' Any result other than OK, such as Cancel, ends the export here.
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        filename = SaveFileDialog1.FileName
        sqlstring = TextBoxSQL.Text

        Dim table As DataTable

        Dim myConnection As New OleDbConnection(Module1.connectionstring)
        Try
            myConnection.Open()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End Try


        table = New DataTable()

        '*****  SELECT QUERY *****
        oledbadapter = New OleDbDataAdapter(sqlstring, myConnection)
        ds = New DataSet()
        Try
            ' On a query error, the handler leaves before any file has been created.
            oledbadapter.Fill(ds)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            myConnection.Close()
            Exit Sub
        End Try
        table = ds.Tables(0)
        '******************************

        If ds.Tables(0).Rows.Count = 0 Then
            ' An empty result also ends the handler before the writer is created, so no file is
            ' written.
            System.Windows.Forms.MessageBox.Show("No records found. Please refine query string.", "Export", System.Windows.Forms.MessageBoxButtons.OK)
            myConnection.Close()
            Exit Sub
        End If

        ' The writer is created only after the query has returned rows, and it replaces any
        ' existing file of that name.
        objWriter = New System.IO.StreamWriter(filename)

        allrecords = ""
        cpt = 0

        ' Loop through the rows.
        With table
            ' Unlike the sample, this loop has no row limit and writes each row as soon as it is
            ' built.
            For Each r In table.Rows
                columnvalue = "" & r.Item(0)

                Try
                    columnvalue = columnvalue.Trim()
                Catch ex As Exception
                End Try

                Dim part1 As String
                Dim part2 As String

                Try
                    Do While columnvalue.IndexOf(ControlChars.Tab) > -1
                        position = columnvalue.IndexOf(ControlChars.Tab)
                        part1 = columnvalue.Substring(0, position)
                        part2 = columnvalue.Substring(position + 1)
                        columnvalue = part1 & " " & part2
                    Loop
                Catch ex As Exception
                End Try

                If table.Columns.Count = 1 Then
                    objWriter.WriteLine(columnvalue)
                Else
                    ' Multi field
                    For counter = 1 To table.Columns.Count - 1
                        ' Fields after the first are appended without trimming; a tab in them becomes
                        ' a space, as in the first.
                        columnvalue = columnvalue & ControlChars.Tab & Replace("" & r.Item(counter), ControlChars.Tab, " ")
                    Next
                    objWriter.WriteLine(columnvalue)
                End If

                ' cpt counts the lines written and is reported to the user at the end.
                cpt = cpt + 1
            Next
        End With
        '***************************************************

        table = Nothing
        myConnection.Close()

        Me.Cursor = Cursors.Default
        ' Closing the writer flushes buffered text to disk, and this happens before the count is
        ' reported.
        objWriter.Close()
        System.Windows.Forms.MessageBox.Show(cpt & " records exported", "Export", System.Windows.Forms.MessageBoxButtons.OK)


    End Sub


    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click

        ' Closes only this form; the connection has already been closed in each handler that
        ' opened it.
        Close()

    End Sub


    ''' <summary>
    ''' Shows example queries in the same bracketed form that the default query uses, as a guide for
    ''' editing TextBoxSQL.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim prompt As String

        prompt = "Examples of SQL strings:"
        prompt = prompt & vbCrLf & vbCrLf
        prompt = prompt & "SELECT * FROM [MyTable]"
        prompt = prompt & vbCrLf & vbCrLf
        prompt = prompt & "SELECT * FROM [MyTable] WHERE [FieldX] LIKE 'ABC%'"
        prompt = prompt & vbCrLf & vbCrLf
        prompt = prompt & "SELECT * FROM [MyTable] WHERE [FieldX] LIKE 'ABC%' AND [FieldY] LIKE 'XYZ%' "
        prompt = prompt & vbCrLf & vbCrLf
        prompt = prompt & "SELECT [FieldA], [FieldB], [FieldC] FROM [MyTable] "

        prompt = prompt & vbCrLf & vbCrLf
        prompt = prompt & "If unsure, go to the Search window, run an equivalent Search, then click on 'Last SQL string' link."

        System.Windows.Forms.MessageBox.Show(prompt, "SQL examples", System.Windows.Forms.MessageBoxButtons.OK)

    End Sub

End Class
