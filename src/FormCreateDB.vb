Imports System.Data.OleDb
Imports System.Xml

''' <summary>
''' Builds a new database: the .mdb file, its table (the autonumber key Idx, the document path
''' DOC, then the fields entered here) and the XML setup file beside it, which then opens it.
''' </summary>
Public Class FormCreateDB

    ''' <summary>
    ''' Each row's text box, type list and size box share one index from 0 to 9, which
    ''' ButtonCreate_Click uses to pair a field's name, type and size.
    ''' </summary>
    Dim tbname(9) As TextBox
    Dim cbtype(9) As ComboBox
    Dim tbsize(9) As TextBox
    ''' <summary>
    ''' The Jet type of each entry of the type list, in the same order.
    ''' </summary>
    Dim jettypes() As String = {"TEXT", "LONG", "SINGLE", "DATETIME", "BIT"}

    ''' <summary>
    ''' Builds the ten field rows at run time inside Panel1, each one 24 pixels below the last.
    ''' </summary>
    Private Sub FormCreateDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim info As String = "Select the database file (.mdb) and enter the table name and the fields."
        info = info & vbCrLf & "The key field (Idx) and the document link field (DOC) are added"
        info = info & vbCrLf & "automatically. The XML setup file is created beside the database."
        LabelHeader.Text = info

        For i As Integer = 0 To 9
            tbname(i) = New TextBox
            tbname(i).Left = 10
            tbname(i).Top = 4 + i * 24
            tbname(i).Width = 200
            Panel1.Controls.Add(tbname(i))

            cbtype(i) = New ComboBox
            cbtype(i).Left = 220
            cbtype(i).Top = 4 + i * 24
            cbtype(i).Width = 130
            ' DropDownList stops typed entries, so SelectedIndex always stays from 0 to 4 and can
            ' index jettypes directly.
            cbtype(i).DropDownStyle = ComboBoxStyle.DropDownList
            ' This order must match jettypes: entry 0 "Text" becomes TEXT, entry 2 "Decimal
            ' number" becomes SINGLE, and entry 4 "Yes/No" becomes BIT.
            cbtype(i).Items.AddRange(New String() {"Text", "Whole number", "Decimal number", "Date", "Yes/No"})
            cbtype(i).SelectedIndex = 0
            Panel1.Controls.Add(cbtype(i))

            ' The size applies to text fields only.
            tbsize(i) = New TextBox
            tbsize(i).Left = 360
            tbsize(i).Top = 4 + i * 24
            tbsize(i).Width = 50
            tbsize(i).Text = "50"
            Panel1.Controls.Add(tbsize(i))
        Next

    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        SaveFileDialog1.Filter = "MDB files (*.mdb)|*.mdb"
        SaveFileDialog1.FilterIndex = 1
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then TextBoxDatabase.Text = SaveFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Checks the inputs and builds the column list. Then it creates the .mdb and its table, writes
    ''' the XML setup file, and opens the new database through opendatabase_init.
    ''' </summary>
    Private Sub ButtonCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreate.Click

        Dim dbfile As String = TextBoxDatabase.Text.Trim
        Dim table As String = TextBoxTablename.Text.Trim
        If dbfile = "" Then
            MessageBox.Show("Field must not be blank.", "Error", MessageBoxButtons.OK)
            TextBoxDatabase.Focus()
            Exit Sub
        End If
        If table = "" Then
            MessageBox.Show("Field must not be blank.", "Error", MessageBoxButtons.OK)
            TextBoxTablename.Focus()
            Exit Sub
        End If

        ' Rows without a name are left out; at least one field is needed.
        Dim fields As String = "[Idx] COUNTER PRIMARY KEY, [DOC] TEXT(255)"
        Dim nrfields As Integer = 0
        For i As Integer = 0 To 9
            If tbname(i).Text.Trim <> "" Then
                ' The name goes in brackets, so a name with spaces still works. For example,
                ' "Client no" with "Whole number" adds ", [Client no] LONG".
                fields = fields & ", [" & tbname(i).Text.Trim & "] " & jettypes(cbtype(i).SelectedIndex)
                ' Only TEXT gets a size. Val reads the leading number of the size text, so "30"
                ' gives TEXT(30) and "abc" gives TEXT(0).
                If cbtype(i).SelectedIndex = 0 Then fields = fields & "(" & Val(tbsize(i).Text) & ")"
                nrfields += 1
            End If
        Next
        ' Idx and DOC are always in the list, so only the rows the user named are counted here.
        If nrfields = 0 Then
            MessageBox.Show("Field must not be blank.", "Error", MessageBoxButtons.OK)
            tbname(0).Focus()
            Exit Sub
        End If

        Dim cs As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dbfile & ";Persist Security Info=False"
        ' The setup file has the database's path and base name, so C:\data\archive.mdb gives
        ' C:\data\archive.xml.
        Dim xmlfile As String = IO.Path.ChangeExtension(dbfile, ".xml")
        Try
            ' The file must exist before the OleDbConnection below can open it. The call fails
            ' when the file already exists, and the Catch then handles it.
            CreateObject("ADOX.Catalog").Create(cs)
            Dim cnx As New OleDbConnection(cs)
            cnx.Open()
            Dim cmd As New OleDbCommand("CREATE TABLE [" & table & "] (" & fields & ")", cnx)
            cmd.ExecuteNonQuery()
            cnx.Close()

            ' The elements that Setup writes; the ones not known yet stay empty.
            Dim names() As String = {"Connection", "Tablename", "IdName", "ImgName", "DirSubstitution", "SearchLineup", "QueryLineup", "Patterns", "Mask", "Block", "DropdownList", "Default", "OrderBy"}
            ' Only the first four names get values. The loop writes the other nine elements as
            ' empty strings, which opendatabase_init reads back as "".
            Dim values() As String = {cs, table, "Idx", "DOC"}
            Dim myWriter As New XmlTextWriter(xmlfile, System.Text.Encoding.UTF8)
            myWriter.WriteStartDocument()
            myWriter.WriteStartElement("Setup")
            For i As Integer = 0 To names.GetUpperBound(0)
                If i <= values.GetUpperBound(0) Then myWriter.WriteElementString(names(i), values(i)) Else myWriter.WriteElementString(names(i), "")
            Next
            myWriter.WriteEndDocument()
            myWriter.Flush()
            myWriter.Close()
        Catch ex As Exception
            ' Any failure shows its message and leaves this form open. A database file made before
            ' the failure stays on disk.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' Opened as from the open menu.
        xmlsetupfile = xmlfile
        istutorial = False
        ' opendatabase_init reads the global xmlsetupfile set just above. On failure it shows its
        ' own message, and this form closes in either case.
        opendatabase_init()
        Me.Close()

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
