Imports System.Reflection

''' <summary>
''' The search screen's jobs, on a database made through New database: search, detail, edit
''' cell, delete, view, linked applications and last SQL.
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' Every image file, and every path the tests expect back from the DOC column, the viewer or
    ''' the linked applications, is built from this folder. Changing it moves all of them together.
    ''' </summary>
    Private Shared ReadOnly Images As String = IO.Path.Combine(UI.Folder, "scans")

    ''' <summary>
    ''' A real PNG image file in the scans folder (or a subfolder of it).
    ''' </summary>
    Private Shared Function Image(ByVal name As String) As String
        ' The path is combined first and its parent folder is created afterwards. That lets a name
        ' with a subfolder, such as Combine("moved", "report3.png"), work, and creating a folder
        ' that already exists does nothing.
        Dim file As String = IO.Path.Combine(Images, name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
        ' A blank 40×30 bitmap saved as PNG gives a real, readable image file. Using disposes the
        ' bitmap once it is saved. Each call rewrites the file, so calling Records again rewrites
        ' all three images.
        Using b As New Bitmap(40, 30)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        ' The full path is returned because it is stored as the record's link value and later
        ' compared exactly against what the grid, the detail dialog and the viewer report.
        Return file
    End Function

    ''' <summary>
    ''' Four records with text, whole-number, decimal, date and yes/no values; the first three
    ''' link to real image files, the fourth to a missing one and has no date.
    ''' </summary>
    Private Shared Function Records() As Object()()
        ' Each array holds values in the column order the detail test shows: DOC, Title, Pages,
        ' Price, Filed, Done. Idx follows insertion order, so Invoice Alpha has Idx 1 and Letter
        ' Beta has Idx 2. The apostrophe in O'Brien memo carries a quote into criteria values.
        ' Missing.png is never written, so viewing it or running an application on it hits the
        ' missing-file path.
        Return {New Object() {Image("inv1.png"), "Invoice Alpha", 12, 19.5F, #1/15/2024#, True},
                New Object() {Image("letter2.png"), "Letter Beta", 3, 2.25F, #3/2/2024#, False},
                New Object() {Image("report3.png"), "Alpha report", 40, 100.75F, #12/31/2023#, True},
                New Object() {IO.Path.Combine(Images, "missing.png"), "O'Brien memo", 1, 0.5F, Nothing, False}}
    End Function

    ''' <summary>
    ''' Makes the database, optionally changes its setup file and opens it again, and opens the
    ''' search screen from the main window.
    ''' </summary>
    Private Shared Function OpenSearch(ByVal name As String, Optional ByVal setup As Func(Of String, String) = Nothing, Optional ByVal rows()() As Object = Nothing) As FormSearch
        ' If(rows, Records()) evaluates Records only when no rows are given, so a custom row set
        ' writes no image files. The returned value is the path of the setup file that the
        ' optional setup function rewrites.
        Dim xml As String = NewDatabase(name, If(rows, Records()))
        If setup IsNot Nothing Then
            ' The setup function receives the whole file text and returns new text. Tests edit it
            ' with plain Replace on empty elements such as "<OrderBy />", so a pattern that is not
            ' found silently leaves the setup unchanged.
            IO.File.WriteAllText(xml, setup(IO.File.ReadAllText(xml)))
            ' The database is opened again so the rewritten setup takes effect. The assert stops
            ' the test if reopening returns False.
            Assert.True(opendatabase_init())
        End If
        ' The search screen is reached through the main window's button, as a user would reach it.
        ' The form returned is whatever frmSearch holds after that click.
        Main.ButtonMenuSearch.PerformClick()
        Return frmSearch
    End Function

    ''' <summary>
    ''' Fills the criteria rows from the top, each as "field|option|value|AND or OR", clears the
    ''' others, and clicks Search. Returns the titles listed, in grid order.
    ''' </summary>
    Private Shared Function Search(ByVal f As FormSearch, ByVal ParamArray rows() As String) As String
        ' Before each search, all four criteria rows get a blank value and the first option. Field
        ' and AND/OR choices are not reset, so rows left unused keep their old field but have an
        ' empty value. With no strings at all, every row is blank.
        For i As Integer = 0 To 3
            tbCriteria(i).Text = ""
            cbOptions(i).SelectedIndex = 0
        Next
        ' Each string fills the criteria row at the same position. For example, "Pages|MORE THAN /
        ' EQUAL|40|OR" sets the field to Pages, the option to MORE THAN / EQUAL, the value to 40
        ' and the joiner to OR. "Filed|IS NULL|" splits into three parts, the last one empty, so
        ' the value box is cleared.
        For i As Integer = 0 To rows.Length - 1
            Dim p() As String = rows(i).Split("|"c)
            cbFields(i).SelectedItem = p(0)
            cbOptions(i).SelectedItem = p(1)
            tbCriteria(i).Text = p(2)
            ' The joiner part is optional. Without it, that row's AND/OR box keeps its earlier
            ' selection.
            If p.Length > 3 Then cbAndOr(i).SelectedItem = p(3)
        Next
        f.ButtonSearch.PerformClick()
        ' Titles are read from the grid whether or not the search ran, so a refused or failed
        ' search returns whatever the grid then shows.
        Return Titles(f)
    End Function

    Private Shared Function Titles(ByVal f As FormSearch) As String
        ' The Title cell of every grid row is joined with commas in display order, so expected
        ' strings check both which records appear and their order. An empty grid gives "".
        Return String.Join(",", f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Title").Value)))
    End Function

    ''' <summary>
    ''' A user's click on a grid cell, or on a row header (which selects the row) when column is Nothing.
    ''' </summary>
    Private Shared Sub Click(ByVal g As DataGridView, ByVal column As String, ByVal row As Integer)
        ' Row header click: the row is marked selected first. Nothing is cleared, so successive
        ' calls build a multi-row selection, as the delete test needs.
        If column Is Nothing Then
            g.Rows(row).Selected = True
            Dim m As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
            ' OnRowHeaderMouseClick is protected, so it is invoked through reflection to raise
            ' RowHeaderMouseClick. Column index -1 is the header position. If the method name
            ' changes, GetMethod returns Nothing and the call throws.
            GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellMouseEventArgs(-1, row, 0, 0, m)})
        Else
            ' Cell click: the selection is cleared and CurrentCell is set, so a later action sees
            ' only that cell and no whole row. The delete test relies on this to get its "select
            ' one or more rows" refusal.
            g.ClearSelection()
            g.CurrentCell = g.Rows(row).Cells(column)
            ' OnCellClick is raised with the column's index and the same row, so CellClick
            ' handlers see the position that CurrentCell already holds.
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(g.Columns(column).Index, row)})
        End If
    End Sub

    Private Shared Sub ClickLabel(ByVal l As Label)
        ' Label has no PerformClick, so the protected Control.OnClick is invoked through
        ' reflection to raise the label's Click event.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(l, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub PercentListsAllInTheSetupSortOrder()
        UI.Run(Sub()
                   ' Filling the setup's empty OrderBy with "Title DESC" makes the first listing
                   ' run from O'Brien memo down to Alpha report.
                   Dim f As FormSearch = OpenSearch("sorted", Function(x) x.Replace("<OrderBy />", "<OrderBy>Title DESC</OrderBy>"))
                   Assert.Equal("O'Brien memo,Letter Beta,Invoice Alpha,Alpha report", Search(f, "Title|STARTS WITH|%"))
                   Assert.Equal("Records listed: 4", f.LabelCount.Text)
                   ' A '%' criterion builds no WHERE clause at all. Only the table and the setup
                   ' sort appear in the statement.
                   Assert.Equal("SELECT * FROM [Docs] ORDER BY [Title] DESC", lastsql)
                   ' Assigning orderby directly changes the sort of the next search without
                   ' touching the setup file. Pages ascending gives 1, 3, 12, 40, and '%' lists
                   ' everything under INCLUDES and on the DOC field too.
                   orderby = "Pages"
                   Assert.Equal("O'Brien memo,Letter Beta,Invoice Alpha,Alpha report", Search(f, "DOC|INCLUDES|%"))
                   orderby = "Price DESC"
                   ' Price DESC orders 100.75, 19.5, 2.25, 0.5. '*' lists all records just as '%'
                   ' does.
                   Assert.Equal("Alpha report,Invoice Alpha,Letter Beta,O'Brien memo", Search(f, "Title|STARTS WITH|*"))
               End Sub)
    End Sub

    <Fact>
    Public Sub EachOptionOnTextNumberDateAndYesNo()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("options")
                   Assert.Equal("Letter Beta", Search(f, "Title|IS EXACTLY|Letter Beta"))
                   Assert.Equal("Invoice Alpha,Letter Beta,Alpha report", Search(f, "Title|IS NOT|O'Brien memo"))
                   ' INCLUDES ignores case: "alpha" matches both "Invoice Alpha" and "Alpha
                   ' report".
                   Assert.Equal("Invoice Alpha,Alpha report", Search(f, "Title|INCLUDES|alpha"))
                   ' STARTS WITH is tied to the start of the text: "Alpha" matches "Alpha report"
                   ' but not "Invoice Alpha".
                   Assert.Equal("Alpha report", Search(f, "Title|STARTS WITH|Alpha"))
                   Assert.Equal("Invoice Alpha,Letter Beta,O'Brien memo", Search(f, "Title|STARTS NOT WITH|Alpha"))
                   ' The comparison includes equality: Invoice Alpha's 12 counts alongside Alpha
                   ' report's 40.
                   Assert.Equal("Invoice Alpha,Alpha report", Search(f, "Pages|MORE THAN / EQUAL|12"))
                   Assert.Equal("Letter Beta,O'Brien memo", Search(f, "Pages|LESS THAN / EQUAL|3"))
                   Assert.Equal("Invoice Alpha,Alpha report,O'Brien memo", Search(f, "Pages|IS NOT|3"))
                   Assert.Equal("Letter Beta", Search(f, "Price|IS EXACTLY|2.25"))
                   ' Dates are typed month/day/year, the same way as the literals in Records.
                   Assert.Equal("Alpha report", Search(f, "Filed|IS EXACTLY|12/31/2023"))
                   ' Invoice Alpha is dated exactly 1/15/2024 and is included. O'Brien memo has no
                   ' date and is not listed.
                   Assert.Equal("Invoice Alpha,Letter Beta", Search(f, "Filed|MORE THAN / EQUAL|1/15/2024"))
                   ' IS NULL needs no value. Only the fourth record lacks a Filed date.
                   Assert.Equal("O'Brien memo", Search(f, "Filed|IS NULL|"))
                   ' The yes/no field takes the "0 or 1" option, and 1 picks the records stored as
                   ' True.
                   Assert.Equal("Invoice Alpha,Alpha report", Search(f, "Done|0 or 1|1"))
                   ' With OR on the second row, Letter Beta matches by title and Alpha report by
                   ' its 40 pages.
                   Assert.Equal("Letter Beta,Alpha report", Search(f, "Title|STARTS WITH|Letter", "Pages|MORE THAN / EQUAL|40|OR"))
                   ' With AND, the INCLUDES "alpha" matches (12 and 40 pages) are cut to the one
                   ' with at most 12 pages.
                   Assert.Equal("Invoice Alpha", Search(f, "Title|INCLUDES|alpha", "Pages|LESS THAN / EQUAL|12|AND"))
                   Assert.Equal("Records listed: 1", f.LabelCount.Text)
                   ' The fields and options chosen are saved to a settings file and loaded back.
                   Dim saved As String = IO.Path.Combine(UI.Folder, "searchsetup.xml")
                   ' Three rows are saved, then four different rows are set up before loading. The
                   ' fields and options read back must therefore come from the file, not from the
                   ' screen.
                   Search(f, "Title|STARTS WITH|Alpha", "Filed|LESS THAN / EQUAL|1/1/2024", "Done|0 or 1|1")
                   f.writexmlfile(saved)
                   Search(f, "Pages|IS NOT|3", "Title|IS EXACTLY|x", "Price|INCLUDES|2", "Filed|IS NULL|")
                   Assert.True(f.readxmlfile(saved))
                   Assert.Equal({"Title", "Filed", "Done"}, cbFields.Take(3).Select(Function(c) c.Text))
                   Assert.Equal({"STARTS WITH", "LESS THAN / EQUAL", "0 or 1"}, cbOptions.Take(3).Select(Function(c) c.Text))
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusesNoCriteriaBadDatesAndBadNumbers()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("refused")
                   ' lastsql is emptied so the final assert shows that none of the refused
                   ' searches built a statement.
                   lastsql = ""
                   Search(f)
                   Assert.True(Saw("Search: You must specify at least one search criteria. The '%' wildcard character will list all records."))
                   ' 31/31/2023 has neither a valid month nor a valid day, so the date check
                   ' refuses it.
                   Search(f, "Filed|IS EXACTLY|31/31/2023")
                   Assert.True(Saw("Search: Incorrect date format"))
                   Search(f, "Pages|MORE THAN / EQUAL|1-2")
                   Assert.True(Saw("Search: Incorrect number format"))
                   ' A bad number in the second row refuses the whole search, although the first
                   ' row alone is valid.
                   Search(f, "Title|INCLUDES|memo", "Price|IS EXACTLY|2.2.5")
                   ' Four refusals must give exactly four "Search: " messages, one each and none
                   ' repeated.
                   Assert.Equal(4, Said.FindAll(Function(s) s.StartsWith("Search: ")).Count)
                   Assert.Equal("", lastsql)
                   ' No search has succeeded on this freshly made database, so the grid stays
                   ' empty.
                   Assert.Equal(0, f.DataGridView1.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub ExclamationRunsTheSqlTypedInCustomSearch()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("custom")
                   ' This normal search supplies the statement that Recall brings back in the
                   ' custom search dialog.
                   Search(f, "Title|IS EXACTLY|Letter Beta")
                   Dim recalled As String = ""
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     Dim c As FormCustomSearch = CType(d, FormCustomSearch)
                                                     ' Recall fills the text box with the last statement,
                                                     ' which is captured before being replaced by the
                                                     ' typed one.
                                                     c.ButtonRecall.PerformClick()
                                                     recalled = c.TextBox1.Text
                                                     c.TextBox1.Text = "SELECT * FROM [Docs] WHERE [Pages] < 5 ORDER BY [Pages]"
                                                     c.ButtonOK.PerformClick()
                                                 End Sub))
                   ' A '!' value opens the custom search dialog and runs its statement instead of
                   ' building one. Pages < 5 ordered by Pages gives O'Brien memo (1) then Letter
                   ' Beta (3).
                   Assert.Equal("O'Brien memo,Letter Beta", Search(f, "Title|IS EXACTLY|!"))
                   ' The built statement has two spaces around the bracketed field and the text
                   ' value in single quotes.
                   Assert.Equal("SELECT * FROM [Docs] WHERE  [Title]  = 'Letter Beta'", recalled)
                   Assert.Equal("Records listed: 2", f.LabelCount.Text)
                   ' A mistyped statement is reported and lists nothing.
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     ' [Nope] is not a column, so running this statement
                                                     ' fails.
                                                     CType(d, FormCustomSearch).TextBox1.Text = "SELECT * FROM [Docs] WHERE [Nope] = 1"
                                                     CType(d, FormCustomSearch).ButtonOK.PerformClick()
                                                 End Sub))
                   Assert.Equal("", Search(f, "Title|IS EXACTLY|!"))
                   Assert.True(Said.Exists(Function(m) m.StartsWith("Error: ")))
               End Sub)
    End Sub

    <Fact>
    Public Sub LastSqlIsShownAndCopied()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("lastsql")
                   Search(f, "Pages|MORE THAN / EQUAL|12")
                   ' The label's message is answered Yes, and the statement is then expected on
                   ' the clipboard.
                   UI.Answer("Yes")
                   ClickLabel(f.LabelLastSQL)
                   ' MORE THAN / EQUAL becomes >= with the number unquoted, and the bracketed
                   ' field has two spaces on each side.
                   Assert.True(Saw("Last SQL string: SELECT * FROM [Docs] WHERE  [Pages]  >= 12"))
                   Assert.Equal("SELECT * FROM [Docs] WHERE  [Pages]  >= 12", Clipboard.GetText())
               End Sub)
    End Sub

    <Fact>
    Public Sub DetailShowsTheRowAndCopiesALineOrACell()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("detail")
                   Search(f, "Title|STARTS WITH|Letter")
                   ' Any cell of the row picks the record that Detail shows. Here it is the only
                   ' row, Letter Beta.
                   Click(f.DataGridView1, "Pages", 0)
                   Dim shown As String = ""
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     Dim m As FormMessage = CType(d, FormMessage)
                                                     ' Column 0 of the detail grid holds field names and
                                                     ' column 1 holds values. All seven lines, Idx
                                                     ' through Done, are read as name=value pairs.
                                                     shown = String.Join(";", Enumerable.Range(0, 7).Select(Function(i) m.DataGridView1(0, i).Value & "=" & m.DataGridView1(1, i).Value))
                                                     ' Closing with Button1 is followed by the whole
                                                     ' record on the clipboard as tab-separated values,
                                                     ' as the next asserts show.
                                                     m.Button1.PerformClick()
                                                 End Sub))
                   f.ButtonDetail.PerformClick()
                   Dim doc As String = IO.Path.Combine(Images, "letter2.png")
                   ' The expected date text is made with CStr, so it follows the culture the test
                   ' runs under rather than a fixed format.
                   Assert.Equal("Idx=2;DOC=" & doc & ";Title=Letter Beta;Pages=3;Price=2.25;Filed=" & CStr(#3/2/2024#) & ";Done=False", shown)
                   Assert.Equal(String.Join(Microsoft.VisualBasic.ControlChars.Tab, {"2", doc, "Letter Beta", "3", "2.25", CStr(#3/2/2024#), "False"}), Clipboard.GetText())
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     Dim m As FormMessage = CType(d, FormMessage)
                                                     m.DataGridView1.CurrentCell = m.DataGridView1(1, 2)
                                                     m.ButtonCell.PerformClick()
                                                     m.ButtonClose.PerformClick()
                                                 End Sub))
                   f.ButtonDetail.PerformClick()
                   Assert.Equal("Letter Beta", Clipboard.GetText())
               End Sub)
    End Sub

    ''' <summary>
    ''' Edit → Edit cell on the clicked cell, answered in FormEdit with the new value, then the
    ''' given answers.
    ''' </summary>
    Private Shared Sub EditCell(ByVal f As FormSearch, ByVal column As String, ByVal row As Integer, ByVal value As String, ByVal ParamArray more() As Object)
        ' The click chooses the cell that Edit cell changes, and this must happen before the menu
        ' item is used.
        Click(f.DataGridView1, column, row)
        ' Answers are registered in the order the dialogs appear: FormEdit first, then any later
        ' questions passed in more, such as "Yes" to the blank-to-Null question. The menu click
        ' comes last, after all answers are in place.
        UI.Answer(New Action(Of Form)(Sub(d)
                                          CType(d, FormEdit).MaskedTextBox1.Text = value
                                          CType(d, FormEdit).ButtonOK.PerformClick()
                                      End Sub))
        UI.Answer(more)
        f.EditCellToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' How many handles this process holds open on database files.
    ''' </summary>
    Private Shared Function OpenHandles() As Integer
        ' Each entry in /proc/<pid>/fd is a symbolic link to an open file, so ls -l lists one line
        ' ending in the target path per handle. Lines ending in .mdb are counted. This depends on
        ' Linux's /proc and on the ls command.
        Dim info As New ProcessStartInfo("ls", "-l /proc/" & Process.GetCurrentProcess().Id & "/fd") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Return Process.Start(info).StandardOutput.ReadToEnd().Split(Microsoft.VisualBasic.ControlChars.Lf).Count(Function(l) l.EndsWith(".mdb"))
    End Function

    <Fact>
    Public Sub EditCellUpdatesTheRecordAndTheGridButNotTheId()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("edit")
                   Search(f, "Title|STARTS WITH|%")
                   ' The count before the edit is compared with the count after it, so the edit
                   ' must not leave an extra handle open on the database file.
                   Dim held As Integer = OpenHandles()
                   EditCell(f, "Title", 1, "Letter Gamma")
                   Assert.True(Saw("Update: Record updated"))
                   Assert.Equal(held, OpenHandles())
                   ' Scalar reads the table directly, confirming the new title reached the
                   ' database and not just the grid.
                   Assert.Equal("Letter Gamma", Scalar("SELECT [Title] FROM [Docs] WHERE [Idx] = 2"))
                   Assert.Equal("Invoice Alpha,Letter Gamma,Alpha report,O'Brien memo", Titles(f))
                   ' An Idx cell is refused with a message before any FormEdit dialog opens, so no
                   ' answer is registered for this attempt.
                   Click(f.DataGridView1, "Idx", 1)
                   f.EditCellToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Edit data: The Id value cannot be changed."))
                   Assert.Equal(1, Said.FindAll(Function(m) m.StartsWith("Edit cell: ")).Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub EditCellChecksPatternAndYesNoAndBlanksToNull()
        UI.Run(Sub()
                   ' Patterns and Mask hold one semicolon-separated slot per field. ";;[A-Z]*"
                   ' puts the pattern in the third slot, Title, after Idx and DOC.
                   ' ";;;;;00/00/0000" puts the mask in the sixth slot, Filed.
                   Dim f As FormSearch = OpenSearch("editrules", Function(x) x.Replace("<Patterns />", "<Patterns>;;[A-Z]*</Patterns>").Replace("<Mask />", "<Mask>;;;;;00/00/0000</Mask>"))
                   Search(f, "Title|STARTS WITH|%")
                   EditCell(f, "Title", 0, "lower case")
                   Assert.True(Saw("Edit data: Text does not match pattern ([A-Z]*)."))
                   EditCell(f, "Done", 0, "maybe")
                   Assert.True(Saw("Edit data: The value must be 'True' or 'False'."))
                   ' The yes/no check ignores case: "true" is accepted and stored as True, while
                   ' "maybe" was refused.
                   EditCell(f, "Done", 1, "true")
                   Assert.Equal(True, Scalar("SELECT [Done] FROM [Docs] WHERE [Idx] = 2"))
                   Dim mask As String = ""
                   Click(f.DataGridView1, "Filed", 0)
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     mask = CType(d, FormEdit).MaskedTextBox1.Mask
                                                     ' With the mask 00/00/0000, the eight digits fill in
                                                     ' as 03/04/2024, which is stored as March 4, 2024.
                                                     CType(d, FormEdit).MaskedTextBox1.Text = "03042024"
                                                     CType(d, FormEdit).ButtonOK.PerformClick()
                                                 End Sub))
                   f.EditCellToolStripMenuItem.PerformClick()
                   Assert.Equal("00/00/0000", mask)
                   Assert.Equal(#3/4/2024#, Scalar("SELECT [Filed] FROM [Docs] WHERE [Idx] = 1"))
                   ' An empty value triggers the question about a Null field. The extra "Yes"
                   ' answers it, so Pages becomes DBNull while Title stays unchanged.
                   EditCell(f, "Pages", 0, "", "Yes")
                   Assert.True(Saw("Edit: The field will be blank (Null). OK to proceed?"))
                   Assert.Equal(DBNull.Value, Scalar("SELECT [Pages] FROM [Docs] WHERE [Idx] = 1"))
                   Assert.Equal("Invoice Alpha", Scalar("SELECT [Title] FROM [Docs] WHERE [Idx] = 1"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeletesTheSelectedRowsAfterTheQuestion()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("delete")
                   Search(f, "Title|STARTS WITH|%")
                   ' Header clicks select rows 1 and 3, Letter Beta and O'Brien memo, and keep
                   ' both selected.
                   Click(f.DataGridView1, Nothing, 1)
                   Click(f.DataGridView1, Nothing, 3)
                   UI.Answer("Yes")
                   f.DeleteRecordToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Delete record: You have selected 2 rows."))
                   Assert.Equal("Invoice Alpha,Alpha report", Titles(f))
                   ' Both the grid and the table lose the two deleted records.
                   Assert.Equal(2, Scalar("SELECT COUNT(*) FROM [Docs]"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRefusesNoRowAndMoreThanFifty()
        UI.Run(Sub()
                   ' 51 records, one more than the limit. The link is Nothing, so no image files
                   ' are needed.
                   Dim many = Enumerable.Range(1, 51).Select(Function(i) New Object() {Nothing, "Doc " & i, i, 1.0F, #1/1/2024#, False}).ToArray()
                   Dim f As FormSearch = OpenSearch("deletemany", Nothing, many)
                   Search(f, "Title|STARTS WITH|Doc")
                   ' A cell click clears all selection, leaving no whole row selected for Delete.
                   Click(f.DataGridView1, "Title", 0)
                   f.DeleteRecordToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Delete: You must select one or more rows."))
                   For Each r As DataGridViewRow In f.DataGridView1.Rows
                       r.Selected = True
                   Next
                   f.DeleteRecordToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Delete: For cautionary reasons there is a limit of 50 deletes."))
                   ' Deselecting index 50 leaves exactly 50 rows, which the limit accepts, so the
                   ' question is asked.
                   f.DataGridView1.Rows(50).Selected = False
                   ' Answering No deletes nothing, so the table still holds 51 records.
                   UI.Answer("No")
                   f.DeleteRecordToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Delete record: You have selected 50 rows."))
                   Assert.Equal(51, Scalar("SELECT COUNT(*) FROM [Docs]"))
               End Sub)
    End Sub

    ''' <summary>
    ''' The file the integrated viewer was last asked to open.
    ''' </summary>
    Private Shared Function Viewed() As String
        ' openfilename is a private field of FormViewer, read through reflection from frmView. If
        ' the field is renamed, GetField returns Nothing and this throws.
        Return CStr(GetType(FormViewer).GetField("openfilename", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmView))
    End Function

    <Fact>
    Public Sub ViewOpensTheRecordsFileInTheIntegratedViewer()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("view")
                   Search(f, "Title|STARTS WITH|%")
                   ' With the box checked, View opens the record's file in frmView and shows it.
                   f.CheckBoxViewer.Checked = True
                   Click(f.DataGridView1, "Pages", 1)
                   f.ButtonView.PerformClick()
                   Assert.True(frmView.Visible)
                   Assert.Equal(IO.Path.Combine(Images, "letter2.png"), Viewed())
                   ' "Open file: " messages come only from a missing file, so their absence shows
                   ' the file was found.
                   Assert.False(Said.Exists(Function(m) m.StartsWith("Open file: ")))
                   frmView.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewSubstitutesTheDirAndReportsMissingFilesAndNoDocField()
        UI.Run(Sub()
                   Dim moved As String = Image(IO.Path.Combine("moved", "report3.png"))
                   ' DirSubstitution is set to the "moved" folder with a trailing backslash. The
                   ' file of the third row is then opened from that folder, and only report3.png
                   ' exists there.
                   Dim f As FormSearch = OpenSearch("subst", Function(x) x.Replace("<DirSubstitution />", "<DirSubstitution>" & IO.Path.GetDirectoryName(moved) & "\</DirSubstitution>"))
                   Search(f, "Title|STARTS WITH|%")
                   f.CheckBoxViewer.Checked = True
                   Click(f.DataGridView1, "Title", 2)
                   f.ButtonView.PerformClick()
                   Assert.Equal(moved, Viewed())
                   Click(f.DataGridView1, "Title", 0)
                   f.ButtonView.PerformClick()
                   ' inv1.png has no copy in the moved folder, so it is reported as missing under
                   ' its original stored path.
                   Assert.True(Saw("Open file: " & IO.Path.Combine(Images, "inv1.png")))
                   Assert.True(Saw("The file specified in the column does not exist"))
                   ' With DirSubstitution emptied, missing.png is checked at its own stored path.
                   DirSubstitution = ""
                   Click(f.DataGridView1, "Title", 3)
                   f.ButtonView.PerformClick()
                   Assert.True(Saw("Open file: " & IO.Path.Combine(Images, "missing.png")))
                   Assert.Equal(2, Said.FindAll(Function(m) m.Contains("does not exist")).Count)
                   ' Failed opens leave the viewer on the last file it did open.
                   Assert.Equal(moved, Viewed())
                   frmView.Hide()
                   ' Once ImgName names Scan instead of DOC, View reports that no link field is
                   ' set up.
                   f = OpenSearch("nodoc", Function(x) x.Replace("<ImgName>DOC</ImgName>", "<ImgName>Scan</ImgName>"))
                   Search(f, "Title|STARTS WITH|%")
                   Click(f.DataGridView1, Nothing, 0)
                   f.ButtonView.PerformClick()
                   Assert.True(Saw("Missing field name: The database does not include an 'image file link' field name"))
               End Sub)
    End Sub

    ''' <summary>
    ''' An executable script that writes its arguments to name.out.
    ''' </summary>
    Private Shared Function Script(ByVal name As String) As String
        Dim file As String = IO.Path.Combine(UI.Folder, name & ".sh")
        ' The script writes all its arguments, in order, to a .out file beside it. Lf line endings
        ' keep sh from seeing stray carriage returns.
        IO.File.WriteAllText(file, "#!/bin/sh" & Microsoft.VisualBasic.ControlChars.Lf & "echo ""$@"" > """ & IO.Path.ChangeExtension(file, ".out") & """" & Microsoft.VisualBasic.ControlChars.Lf)
        ' WaitForExit ensures the script is executable before it is saved or run.
        Process.Start("chmod", "+x """ & file & """").WaitForExit()
        Return file
    End Function

    ''' <summary>
    ''' Path and switch of each row of FormApps.
    ''' </summary>
    Private Shared Function AppRows(ByVal form As Form) As TextBox()
        ' The text boxes come in Panel1's control order and are used in pairs: path then switch
        ' for each application. Index 4 is therefore the third application's path.
        Return CType(form, FormApps).Panel1.Controls.OfType(Of TextBox)().ToArray()
    End Function

    <Fact>
    Public Sub LinkedApplicationsAreSavedShownAndRunOnTheFile()
        UI.Run(Sub()
                   Dim first As String = Script("first"), second As String = Script("second")
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     AppRows(d)(0).Text = first
                                                     AppRows(d)(1).Text = "/x"
                                                     AppRows(d)(4).Text = second
                                                     CType(d, FormApps).ButtonOK.PerformClick()
                                                 End Sub))
                   Main.AddLinkedApplicationsToolStripMenuItem.PerformClick()
                   Dim shown As String = ""
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     ' Six boxes cover three applications. The second
                                                     ' slot was left empty, which gives the "||" in the
                                                     ' expected text.
                                                     shown = String.Join("|", AppRows(d).Take(6).Select(Function(t) t.Text))
                                                     CType(d, FormApps).ButtonClose.PerformClick()
                                                 End Sub))
                   Main.AddLinkedApplicationsToolStripMenuItem.PerformClick()
                   Assert.Equal(first & "|/x|||" & second & "|", shown)
                   ' A save that fails says why, and the dialog stays open.
                   Dim saved As String = setup4
                   ' This path's folder does not exist, so saving fails. setup4 is restored right
                   ' after so later reads and saves use the real file.
                   setup4 = IO.Path.Combine(UI.Folder, "none", "setu4.xml")
                   UI.Answer(New Action(Of Form)(Sub(d)
                                                     CType(d, FormApps).ButtonOK.PerformClick()
                                                     CType(d, FormApps).ButtonClose.PerformClick()
                                                 End Sub))
                   Main.AddLinkedApplicationsToolStripMenuItem.PerformClick()
                   setup4 = saved
                   Assert.StartsWith("Error: ", Said.Last())
                   Dim f As FormSearch = OpenSearch("apps")
                   Search(f, "Title|STARTS WITH|%")
                   Click(f.DataGridView1, "Title", 0)
                   f.ButtonApps.PerformClick()
                   ' Only items whose Available is True are listed. Item text is the script name
                   ' without folder or extension, then a space and the switch, so the second
                   ' script with no switch reads "second ".
                   Dim listed = f.ContextMenuStripApps.Items.Cast(Of ToolStripItem)().Where(Function(i) i.Available).Select(Function(i) i.Text)
                   Assert.Equal({"first /x", "second "}, listed)
                   ' The application set in the third slot appears as App3, so this runs the
                   ' second script, and App1 runs the first.
                   f.App3ToolStripMenuItem.PerformClick()
                   f.App1ToolStripMenuItem.PerformClick()
                   f.ContextMenuStripApps.Close()
                   For Each name As String In {"first", "second"}
                       Dim out As String = IO.Path.Combine(UI.Folder, name & ".out")
                       Dim n As Integer = 0
                       ' Scripts run as separate processes, so each .out file is polled for up to
                       ' 100 × 50 ms, which is 5 seconds.
                       While Not IO.File.Exists(out) AndAlso n < 100
                           Threading.Thread.Sleep(50)
                           n += 1
                       End While
                   Next
                   ' The extra pause lets the script finish writing after the file first appears.
                   Threading.Thread.Sleep(100)
                   Dim inv As String = IO.Path.Combine(Images, "inv1.png")
                   ' The switch comes before the file path in the arguments passed to the
                   ' application.
                   Assert.Equal("/x " & inv, IO.File.ReadAllText(IO.Path.Combine(UI.Folder, "first.out")).Trim())
                   Assert.Equal(inv, IO.File.ReadAllText(IO.Path.Combine(UI.Folder, "second.out")).Trim())
               End Sub)
    End Sub

    <Fact>
    Public Sub AppsSayNoneAreSetUpOrThatTheFileIsMissing()
        UI.Run(Sub()
                   Dim f As FormSearch = OpenSearch("noapps")
                   Search(f, "Title|STARTS WITH|%")
                   ' With setup4 deleted, no linked applications are set up.
                   IO.File.Delete(setup4)
                   Click(f.DataGridView1, "Title", 3)
                   f.ButtonApps.PerformClick()
                   Assert.True(Saw("Linked applications: You have not set up any linked applications."))
                   ' The file's App0 is the first slot and shows as App1 in the menu. An empty
                   ' AppSW0 means no switch.
                   IO.File.WriteAllText(setup4, "<Setup><App0>" & Script("third") & "</App0><AppSW0 /></Setup>")
                   f.ButtonApps.PerformClick()
                   ' Row 3 links to missing.png, so the application is not run and the missing
                   ' file is reported.
                   f.App1ToolStripMenuItem.PerformClick()
                   f.ContextMenuStripApps.Close()
                   Assert.True(Saw("Open file: " & IO.Path.Combine(Images, "missing.png") & " file does not exist"))
               End Sub)
    End Sub

End Class
