''' <summary>
''' Checks the operations forms against a small database: a custom SQL statement, import of a
''' tab-separated file with column mapping and an error log, export with a sample, and global edit.
''' Each test builds its database with NewDatabase and drives a form by clicking its buttons. It
''' queues replies with UI.Answer in the order the modal windows will open. It then checks the
''' outcome with Scalar queries on the database and with the message texts kept in Said.
''' </summary>
Public Class OperationsTests

    ''' <summary>
    ''' Rows follow NewDatabase's order {DOC, Title, Pages, Price, Filed, Done}; the third row's
    ''' Nothing Price is stored as DBNull, and the date literals are month/day.
    ''' </summary>
    Private Shared ReadOnly rows()() As Object = {
        New Object() {"C:\a.tif", "Alpha one", 3, 1.5F, #1/5/2026#, True},
        New Object() {"C:\b.tif", "Beta two", 8, 2.25F, #2/1/2026#, False},
        New Object() {"C:\c.tif", "Alpha three", 1, Nothing, #3/9/2026#, False}}

    <Fact>
    Public Sub CustomOperationRunsOneStatement()
        UI.Run(Sub()
                   NewDatabase("custom", rows)
                   Dim stayed As Boolean
                   ' Replies go to windows in opening order: "OK" for the first message, the
                   ' action for FormCustom, then "Yes" for the confirmation. Rows filed on or
                   ' after 2/1/2026 are the second and third, so 2 are processed and 1 remains.
                   UI.Answer("OK", New Action(Of Form)(Sub(f)
                                                           Dim form As FormCustom = CType(f, FormCustom)
                                                           form.TextBoxSQL.Text = "DELETE FROM [Docs] WHERE [Filed] >= #2/1/2026#"
                                                           form.ButtonOK.PerformClick()
                                                       End Sub), "Yes")
                   Main.CustomOperationToolStripMenuItem.PerformClick()
                   Assert.True(Saw("2 records have been processed."))
                   Assert.Equal(1, Scalar("SELECT COUNT(*) FROM [Docs]"))

                   Said.Clear()
                   UI.Answer("OK", New Action(Of Form)(Sub(f)
                                                           Dim form As FormCustom = CType(f, FormCustom)
                                                           ' An unknown table gives an error as the fourth
                                                           ' recorded window, after the first message,
                                                           ' FormCustom and the confirmation. FormCustom stays
                                                           ' visible, so the action closes it after noting
                                                           ' that.
                                                           form.TextBoxSQL.Text = "DELETE FROM [Nowhere]"
                                                           form.ButtonOK.PerformClick()
                                                           stayed = form.Visible
                                                           form.Close()
                                                       End Sub), "Yes")
                   Main.CustomOperationToolStripMenuItem.PerformClick()
                   Assert.True(stayed)
                   Assert.StartsWith("Error: ", Said(3))
                   Assert.Contains("Nowhere", Said(3))
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportMapsTestsAndLogsRejectedLines()
        UI.Run(Sub()
                   NewDatabase("import")
                   Dim file As String = IO.Path.Combine(UI.Folder, "import.txt")
                   ' Two good lines, one with too few columns and one whose Pages value is not a
                   ' number.
                   IO.File.WriteAllLines(file, {"Gamma" & vbTab & "C:\g.tif" & vbTab & "7" & vbTab & "01/31/2026",
                                                "Epsilon" & vbTab & "C:\e.tif" & vbTab & "2" & vbTab & "03/31/2026",
                                                "short line",
                                                "Delta" & vbTab & "C:\d.tif" & vbTab & "many" & vbTab & "02/28/2026"})
                   UI.Answer(file)
                   Dim form As New FormImport
                   form.Show()
                   ' Each column's box is followed by its label: DOC, Title, Pages, Price, Filed, Done.
                   Dim boxes() As Control = form.PanelIndexing.Controls.OfType(Of TextBox).ToArray()
                   ' By the results asserted below, boxes 1, 2, 3 and 5 map DOC, Title, Pages and
                   ' Filed. Title set to column 0 is refused, and then column 2 is refused as a
                   ' duplicate of DOC's 2.
                   boxes(1).Text = "2"
                   boxes(2).Text = "0"
                   form.ButtonTest.PerformClick()
                   boxes(2).Text = "2"
                   form.ButtonTest.PerformClick()
                   ' Skip(1) passes over the file dialog answered when the form opened.
                   Assert.Equal({"Error: Zero is not allowed.", "Error: There is a duplicate number."}, Said.Skip(1))

                   ' Final mapping: DOC from file column 2, Title from 1, Pages from 3 and Filed
                   ' from 4.
                   boxes(2).Text = "1"
                   boxes(3).Text = "3"
                   boxes(5).Text = "4"
                   ' "OK" and "Cancel" answer the test run's windows, and the two "Yes" replies
                   ' confirm the import.
                   UI.Answer("OK", "Cancel")
                   form.ButtonTest.PerformClick()
                   UI.Answer("Yes", "Yes")
                   form.ButtonOK.PerformClick()
                   Assert.True(Saw("Import competed."))
                   ' Only Gamma and Epsilon are stored; the short line and the "many" line are
                   ' rejected.
                   Assert.Equal(2, Scalar("SELECT COUNT(*) FROM [Docs]"))
                   Assert.Equal("C:\e.tif", Scalar("SELECT [DOC] FROM [Docs] WHERE [Title] = 'Epsilon' AND [Filed] = #3/31/2026#"))
                   Dim log As String = IO.Directory.GetFiles(tempfolder, "importerrorlog*.txt").Single()
                   ' The log shows each rejected line preceded by an empty line.
                   Assert.Equal({"", "short line", "", "Delta" & vbTab & "C:\d.tif" & vbTab & "many" & vbTab & "02/28/2026"}, IO.File.ReadAllLines(log))

                   ' Without a chosen file the dialog closes; an empty file lists one empty item.
                   UI.Answer("Cancel")
                   form = New FormImport
                   form.Show()
                   ' Cancelling the file dialog disposes the form during Show.
                   Assert.True(form.IsDisposed)
                   IO.File.WriteAllText(file, "")
                   UI.Answer(file)
                   form = New FormImport
                   form.Show()
                   ' An empty file still lists one numbered, empty item.
                   Assert.Equal({"1. "}, form.ListBox1.Items.Cast(Of String)())
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportShowsASampleAndWritesEveryRecord()
        UI.Run(Sub()
                   NewDatabase("export", rows)
                   Dim form As New FormExport
                   form.Show()
                   form.ButtonSample.PerformClick()
                   Assert.StartsWith("Sample of first few records", Said(0))
                   ' The sample starts each record with Idx (1 here), then DOC, Title and Pages.
                   Assert.Contains("1" & vbTab & "C:\a.tif" & vbTab & "Alpha one" & vbTab & "3", Said(0))

                   Dim file As String = IO.Path.Combine(UI.Folder, "export.txt")
                   form.TextBoxSQL.Text = "SELECT * FROM [Docs] WHERE [Title] LIKE 'Alpha%'"
                   UI.Answer(file)
                   form.ButtonExport.PerformClick()
                   Assert.True(Saw("2 records exported"))
                   Dim lines() As String = IO.File.ReadAllLines(file)
                   Assert.Equal(2, lines.Length)
                   ' There is one line per matching record with no header; the third record's
                   ' Price is NULL, so its fifth field is empty.
                   Assert.Equal({"3", "C:\c.tif", "Alpha three", "1", ""}, lines(1).Split(vbTab).Take(5))
                   ' A query of some columns gives those columns, in the sample and the file; a NULL
                   ' first value gives an empty field.
                   form.TextBoxSQL.Text = "SELECT [Price], [Title], [Pages] FROM [Docs] WHERE [Title] LIKE 'Alpha%'"
                   form.ButtonSample.PerformClick()
                   ' Price comes first, so the Alpha three line, whose Price is NULL, starts with
                   ' a tab.
                   Assert.Contains(vbTab & "Alpha one" & vbTab & "3" & vbCrLf & vbTab & "Alpha three" & vbTab & "1" & vbCrLf, Said.Last())
                   file = IO.Path.Combine(UI.Folder, "export3.txt")
                   UI.Answer(file)
                   form.ButtonExport.PerformClick()
                   lines = IO.File.ReadAllLines(file)
                   ' Skip(1) leaves out the Price text of 1.5, whose format is not checked.
                   Assert.Equal({"Alpha one", "3"}, lines(0).Split(vbTab).Skip(1))
                   Assert.Equal({"", "Alpha three", "1"}, lines(1).Split(vbTab))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub GlobalEditReplacesValuesAndPrefixes()
        UI.Run(Sub()
                   NewDatabase("global", rows)
                   ' Each call opens a fresh FormGlobal, sets field, criteria and replacement, and
                   ' clicks OK; with no queued replies each message gets its first button.
                   Dim edit = Sub(field As String, criteria As String, replacement As String)
                                  Dim form As New FormGlobal
                                  form.Show()
                                  form.ComboBoxFields.SelectedItem = field
                                  form.TextBoxPrefix.Text = criteria
                                  form.TextBoxReplaceWith.Text = replacement
                                  form.ButtonOK.PerformClick()
                                  form.Dispose()
                              End Sub
                   edit("Title", "Beta two", "Gamma two")
                   Assert.Equal(1, Scalar("SELECT COUNT(*) FROM [Docs] WHERE [Title] = 'Gamma two'"))
                   ' "Prefix=alpha" matches both Alpha titles despite the case and gives "Omega
                   ' one" and "Omega three".
                   edit("Title", "Prefix=alpha", "Omega")
                   Assert.Equal(2, Scalar("SELECT COUNT(*) FROM [Docs] WHERE [Title] LIKE 'Omega %'"))
                   edit("Done", "False", "True")
                   ' Two False rows become True, and together with the first row that makes 3.
                   Assert.Equal(3, Scalar("SELECT COUNT(*) FROM [Docs] WHERE [Done] = True"))
                   edit("Title", "Nothing like it", "X")
                   Assert.True(Saw("Global edit: No matches"))
                   ' Pages is numeric, so the prefix form is refused with a message.
                   edit("Pages", "Prefix=3", "4")
                   Assert.True(Saw("Prefix option is available only for text-type fields."))

                   ' A failed search after a declined one edits none of the declined rows.
                   Dim declined As New FormGlobal
                   declined.Show()
                   declined.ComboBoxFields.SelectedItem = "Title"
                   declined.TextBoxPrefix.Text = "Prefix=Omega"
                   declined.TextBoxReplaceWith.Text = "Zeta"
                   ' "Yes" answers the first question and "No" declines the edit, so no row
                   ' becomes Zeta.
                   UI.Answer("Yes", "No")
                   declined.ButtonOK.PerformClick()
                   declined.TextBoxSQLExtension.Text = "AND [Nowhere] = 1"
                   ' The extension names a column that does not exist; the queued replies cover
                   ' the windows this second click may open.
                   UI.Answer("Yes", "OK", "Yes", "Yes")
                   declined.ButtonOK.PerformClick()
                   declined.Dispose()
                   Assert.Equal(0, Scalar("SELECT COUNT(*) FROM [Docs] WHERE [Title] LIKE 'Zeta%'"))
               End Sub)
    End Sub

End Class
