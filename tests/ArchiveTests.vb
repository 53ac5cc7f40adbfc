Imports System.Reflection

Public Class ArchiveTests
    Implements IDisposable

    ''' <summary>
    ''' Every folder handed out by Docs during one test, in order, so that Dispose can empty them
    ''' all; Docs reads the newest entry back through Last().
    ''' </summary>
    Private ReadOnly folders As New List(Of String)

    ''' <summary>
    ''' A database whose setup file gives Title a pattern, a text default and a drop-down list,
    ''' Pages the default REPEAT, Price a VERIFY double entry and Filed a date mask with the default
    ''' TODAY; Done is the yes/no column. Returns its archive screen (see OpenArchive).
    ''' </summary>
    Private Function ArchiveScreen(ByVal name As String, ByVal ParamArray rows()() As Object) As FormIndexing
        ' NewDatabase writes the setup file, and its path is returned here; the text edits below
        ' go into that file before anything opens it.
        Dim xml As String = NewDatabase(name, rows)
        Dim text As String = IO.File.ReadAllText(xml)
        ' Each list is split on ';', and its n-th entry belongs to field n. So "[A-Z]*" at
        ' position 2 sets the Title pattern, VERIFY at position 4 sets Price, and the mask at
        ' position 5 sets Filed. Replace changes nothing unless the file holds exactly these empty
        ' elements.
        text = text.Replace("<Patterns />", "<Patterns>;;[A-Z]*;;VERIFY</Patterns>").Replace("<Mask />", "<Mask>;;;;;00/00/0000</Mask>")
        ' Defaults follow the same positions: Memo on field 2, REPEAT on field 3 and TODAY on
        ' field 5. "Memo|Letter" at position 2 gives the Title drop-down its two choices.
        text = text.Replace("<Default />", "<Default>;;Memo;REPEAT;;TODAY</Default>").Replace("<DropdownList />", "<DropdownList>;;Memo|Letter</DropdownList>")
        IO.File.WriteAllText(xml, text)
        Return OpenArchive(xml)
    End Function

    ''' <summary>
    ''' Opens the database of a setup file and returns its archive screen as the Archive button opens
    ''' it, with the integrated viewer chosen and the last viewer closed.
    ''' </summary>
    Private Function OpenArchive(ByVal xml As String) As FormIndexing
        ' The previous test's viewer is closed first, so frmView.Text and the picture in the
        ' assertions come only from files opened in this test.
        frmView.Close()
        ' The setup path must be set before opendatabase_init reads it.
        xmlsetupfile = xml
        opendatabase_init()
        Main.ButtonMenuArchive.PerformClick()
        ' This is ticked after the Archive click, so the choice applies to the screen that click
        ' has just shown.
        frmIndexing.CheckBoxViewer.Checked = True
        Return frmIndexing
    End Function

    ''' <summary>
    ''' A fresh folder for the documents of one test, emptied after it: Mono's file dialog opens in
    ''' the last folder used (a deleted one makes it fail), and images there are a risk to the next
    ''' dialog (see Pick).
    ''' </summary>
    Private Function Docs(ByVal name As String) As String
        ' The name is made unique by the test's own suffix. A repeated name reuses the folder,
        ' whose files an earlier Dispose has already removed.
        folders.Add(IO.Path.Combine(UI.Folder, "docs-" & name))
        ' CreateDirectory does nothing to a folder that already exists, and its FullName gives the
        ' absolute path for the dialog.
        Return IO.Directory.CreateDirectory(folders.Last()).FullName
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the files at the top level of each folder are removed; the folders stay, so the
        ' dialog's last folder still exists for the next test.
        For Each file As String In folders.SelectMany(Function(f) IO.Directory.GetFiles(f))
            IO.File.Delete(file)
        Next
    End Sub

    ''' <summary>
    ''' Picks a file in Mono's file dialog once it has made the thumbnails of the images in its
    ''' folder: its thumbnail thread deadlocks with an Open clicked while it runs.
    ''' </summary>
    Private Function Pick(ByVal file As String) As Action(Of Form)
        Return Sub(d)
                   ' This pumps the message loop for a full second instead of sleeping, so the
                   ' dialog keeps painting and its thumbnail work can finish before Open is
                   ' pressed.
                   Dim until As DateTime = DateTime.Now.AddSeconds(1)
                   While DateTime.Now < until
                       Application.DoEvents()
                   End While
                   ' The dialog's controls are nested in panels, so the whole tree is flattened
                   ' into this list before the search.
                   Dim all As New List(Of Control)
                   ' The lambda refers to its own variable; by the time the first call runs, the
                   ' variable already holds the lambda, so the recursion visits every descendant
                   ' depth-first.
                   Dim walk As Action(Of Control) = Sub(c)
                                                        For Each k As Control In c.Controls
                                                            all.Add(k)
                                                            walk(k)
                                                        Next
                                                    End Sub
                   walk(d)
                   ' The file name box is taken to be the first editable combo box, as opposed to
                   ' a fixed list such as the file-type filter. It gets the full path, so the
                   ' folder shown does not matter. First throws if no such box exists.
                   all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file
                   ' The Open button is found by its caption, so the lookup depends on the
                   ' dialog's English text.
                   all.OfType(Of Button).First(Function(c) c.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Holds or releases Ctrl (and Shift) as Mono's X11 keyboard state, which ModifierKeys reads.
    ''' </summary>
    Private Sub Hold(ByVal ParamArray held() As Keys)
        ' XplatUI keeps its platform driver in a private static field. Reflection reaches it
        ' because no public API sets the modifier state that ModifierKeys reports.
        Dim driver As Object = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetField("driver", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim keyboard As Object = driver.GetType().GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' key_state_table is indexed by virtual key code, so the Keys values below serve directly
        ' as indexes into it.
        Dim state() As Byte = CType(keyboard.GetType().GetField("key_state_table", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(keyboard), Byte())
        ' Both modifiers are written on every call. Keys left out of held are cleared, so Hold()
        ' with no arguments releases Ctrl and Shift alike.
        For Each k As Keys In {Keys.ControlKey, Keys.ShiftKey}
            ' 0x80, the high bit, marks a key as down; 0 marks it up.
            state(k) = If(held.Contains(k), CByte(&H80), CByte(0))
        Next
    End Sub

    ''' <summary>
    ''' A key typed into a field, as its KeyPress handler receives it.
    ''' </summary>
    Private Sub Press(ByVal field As Control, ByVal key As Char)
        ' OnKeyPress is protected, so it is invoked by reflection. The field's KeyPress handlers
        ' then run with the given character, with no real key event and no change to the text.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(field, {New KeyPressEventArgs(key)})
    End Sub

    ''' <summary>
    ''' Enters a field, types the text and leaves it (its Validating event), and returns the messages
    ''' shown.
    ''' </summary>
    Private Function Leave(ByVal field As Integer, ByVal text As String) As String
        ' Focus comes first so the field's Enter handling runs before the text is set, as when a
        ' user tabs in and types.
        tb(field).Focus()
        tb(field).Text = text
        ' Messages from earlier steps are dropped, so the result holds only what this validation
        ' said; it is "" when the value passes.
        Said.Clear()
        ' OnValidating is raised directly with a fresh CancelEventArgs, so the field's checks run
        ' without focus having to move to a real next control.
        GetType(Control).GetMethod("OnValidating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tb(field), {New ComponentModel.CancelEventArgs()})
        Return String.Join(" / ", Said)
    End Function

    <Fact>
    Public Sub ArchivesADocumentThroughViewFile()
        UI.Run(Sub()
                   Dim f As FormIndexing = ArchiveScreen("j12")
                   ' The TIFF has three pages, which is where "page 1 of 3" in the viewer's title
                   ' comes from.
                   Dim tif As String = ViewerTests.MakeTiff(IO.Path.Combine(Docs("j12"), "a.tif"), 3)
                   ' The answer is queued before the click, because the Open button shows the
                   ' dialog modally and the click returns only after Pick has chosen the file.
                   UI.Answer(Pick(tif))
                   f.ButtonOpenImage.PerformClick()
                   Assert.Equal(tif & "  page 1 of 3", frmView.Text)
                   ' Field 3 stays empty because REPEAT has no earlier record to copy. Field 5
                   ' gets today's date from TODAY, and the yes/no field reads "False".
                   Assert.Equal({"", tif, "Memo", "", "", DateTime.Now.ToShortDateString, "False"}, tb.Select(Function(t) t.Text))
                   tb(2).Focus()
                   ' The Title field is focused first so its drop-down list applies; choosing
                   ' "Letter" from the list replaces the Memo default.
                   f.ListBox1.SelectedItem = "Letter"
                   tb(3).Focus()
                   tb(3).Text = "12"
                   ' Both answers are for Price's VERIFY check, which asks for the value twice
                   ' when the field is entered. Matching entries leave 9.5 in the field.
                   UI.Answer("9.5", "9.5")
                   tb(4).Focus()
                   f.PanelIndexing.Controls.OfType(Of CheckBox).Single().Checked = True
                   Assert.Equal({"Letter", "12", "9.5", "True"}, {tb(2).Text, tb(3).Text, tb(4).Text, tb(6).Text})
                   f.ButtonConfirm.PerformClick()
                   Assert.True(f.LabelPosted.Visible)
                   Assert.Equal(tif, Scalar("SELECT [DOC] FROM [Docs]"))
                   Assert.Equal("Letter", Scalar("SELECT [Title] FROM [Docs]"))
                   Assert.Equal(12, Scalar("SELECT [Pages] FROM [Docs]"))
                   ' The price comes back as a Single, so the expected value is written 9.5F; a
                   ' Double 9.5 would not equal it.
                   Assert.Equal(9.5F, Scalar("SELECT [Price] FROM [Docs]"))
                   Assert.Equal(DateTime.Today, Scalar("SELECT [Filed] FROM [Docs]"))
                   Assert.Equal(True, Scalar("SELECT [Done] FROM [Docs]"))
                   ' The stored file loads its record for updating.
                   UI.Answer(Pick(tif))
                   ' Opening the same file again finds it in the DOC column and loads that record
                   ' for updating, which is why Update is enabled afterwards.
                   f.ButtonOpenImage.PerformClick()
                   Assert.Equal("Letter", tb(2).Text)
                   Assert.True(f.PanelIndexing.Controls.OfType(Of CheckBox).Single().Checked)
                   Assert.True(f.ButtonUpdate.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChecksEachFieldOnLeavingIt()
        UI.Run(Sub()
                   Dim f As FormIndexing = ArchiveScreen("checks")
                   ' Field 3 is Pages, a whole number: text is refused first, then a fractional
                   ' value.
                   Assert.Equal("Edit data: Text must be numeric.", Leave(3, "abc"))
                   Assert.Equal("Edit data: Decimal values are not allowed.", Leave(3, "12.4"))
                   ' "12.0" has no fractional part, so it passes where "12.4" failed.
                   Assert.Equal("", Leave(3, "12.0"))
                   Assert.Equal("Edit data: Text must be a valid date.", Leave(5, "13/45/2026"))
                   ' "12/3" does not fill the 00/00/0000 mask, so the field is refused as
                   ' incomplete, not as an invalid date. An empty masked field passes.
                   Assert.Contains("Please complete the field", Leave(5, "12/3"))
                   Assert.Equal("", Leave(5, ""))
                   Assert.Equal("Edit data: Text does not match pattern ([A-Z]*).", Leave(2, "letter"))
                   ' Fifty-one characters of a letter the pattern accepts isolate the size check
                   ' from the pattern check.
                   Assert.Equal("Edit data: Number of characters exceed the maximum field size.", Leave(2, New String("A"c, 51)))
                   Assert.Equal("", Leave(2, "Letter"))
                   ' A VERIFY field refuses a second entry that differs, twice.
                   UI.Answer("1.5", "2.5", "1.5", "2.5")
                   tb(4).Focus()
                   Assert.True(Saw("Incorrect entry. Go back to the field and re-enter the data."))
                   Assert.Equal("", tb(4).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AsksForDataWhenNothingIsEntered()
        UI.Run(Sub()
                   ' An unticked yes/no field is no data.
                   Dim xml As String = NewDatabase("empty")
                   Main.ButtonMenuArchive.PerformClick()
                   ' No field has been filled and the yes/no box is unticked, so the Confirm click
                   ' is refused.
                   frmIndexing.ButtonConfirm.PerformClick()
                   Assert.True(Saw("Please enter the data."))
                   Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM [Docs]")))
                   ' A table whose setup names an image file field that it lacks takes a record too.
                   IO.File.WriteAllText(xml, IO.File.ReadAllText(xml).Replace("<ImgName>DOC<", "<ImgName>Scan<"))
                   Dim f As FormIndexing = OpenArchive(xml)
                   tb(2).Text = "Letter"
                   f.ButtonConfirm.PerformClick()
                   Assert.Equal("Letter", Scalar("SELECT [Title] FROM [Docs]"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PutsBackPlainDefaultsAndRepeatsAYesNoField()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("defaults")
                   ' Mask "999" goes on field 3 and the plain defaults "none" and "1" go on fields
                   ' 2 and 3. Neither default is REPEAT or TODAY, so Clear writes these texts
                   ' back.
                   IO.File.WriteAllText(xml, IO.File.ReadAllText(xml).Replace("<Mask />", "<Mask>;;;999</Mask>").Replace("<Default />", "<Default>;;none;1</Default>"))
                   Dim f As FormIndexing = OpenArchive(xml)
                   Assert.Equal({"none", "1"}, {tb(2).Text, tb(3).Text})
                   tb(2).Text = "urgent"
                   tb(3).Text = "3"
                   f.ButtonClear.PerformClick()
                   Assert.Equal({"none", "1"}, {tb(2).Text, tb(3).Text})
                   Dim done As CheckBox = f.PanelIndexing.Controls.OfType(Of CheckBox).Single()
                   done.Checked = True
                   f.ButtonConfirm.PerformClick()
                   Assert.Equal(True, Scalar("SELECT [Done] FROM [Docs]"))
                   ' Focus goes to the yes/no field's position, field 6, so Repeat acts on that
                   ' field and brings back the True just stored.
                   tb(6).Focus()
                   f.ButtonRepeat.PerformClick()
                   Assert.True(done.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub StoresAMarkedFileUnderTheNameWithoutTheMarker()
        UI.Run(Sub()
                   Dim f As FormIndexing = ArchiveScreen("marked")
                   Dim folder As String = Docs("marked")
                   ' "[[P]]" is the marker; a file called "note[[P]]1.png" is stored as
                   ' "note1.png" in the same folder.
                   Dim png As String = ViewerTests.MakePng(IO.Path.Combine(folder, "note[[P]]1.png"))
                   UI.Answer(Pick(png))
                   f.ButtonOpenImage.PerformClick()
                   ' The viewer shows a copy under tempfiles, by a path joined with "\".
                   Assert.Equal(png, frmView.Text)
                   Assert.NotNull(frmView.PictureBox1.Image)
                   Dim stored As String = IO.Path.Combine(folder, "note1.png")
                   ' The path field already shows the stored name, without the marker, before
                   ' anything is confirmed.
                   Assert.Equal(stored, tb(1).Text)
                   f.ButtonConfirm.PerformClick()
                   Assert.Equal(stored, Scalar("SELECT [DOC] FROM [Docs]"))
                   Assert.True(IO.File.Exists(stored))
                   ' Confirming renames the file on disk: the stored name exists and the marked
                   ' one is gone.
                   Assert.False(IO.File.Exists(png))
                   ' The next record, with no file, is stored as it is.
                   tb(2).Text = "Letter"
                   f.ButtonConfirm.PerformClick()
                   Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM [Docs]")))
                   ' The second record is stored with no file at all, and no insert error is shown
                   ' for it.
                   Assert.False(Saw("Insert: "))
               End Sub)
    End Sub

    <Fact>
    Public Sub NextFileStepsThroughTheFolderAndBackWithCtrl()
        UI.Run(Sub()
                   Dim f As FormIndexing = ArchiveScreen("next")
                   Dim folder As String = Docs("next")
                   ' The files are made out of name order, so the steps below can only come from
                   ' the folder's sorted names: a.png, b.tif, c.tif.
                   ViewerTests.MakeTiff(IO.Path.Combine(folder, "c.tif"), 1)
                   ViewerTests.MakePng(IO.Path.Combine(folder, "a.png"))
                   ViewerTests.MakeTiff(IO.Path.Combine(folder, "b.tif"), 2)
                   UI.Answer(Pick(IO.Path.Combine(folder, "b.tif")))
                   f.ButtonOpenImage.PerformClick()
                   ' Starting at b.tif, Next moves forward to c.tif, and the viewer switches with
                   ' the field.
                   f.ButtonNextImage.PerformClick()
                   Assert.Equal(IO.Path.Combine(folder, "c.tif"), tb(1).Text)
                   Assert.Equal(IO.Path.Combine(folder, "c.tif"), frmView.Text)
                   Try
                       Hold(Keys.ControlKey)
                       ' With Ctrl held, Next steps backward: c.tif to b.tif, then to a.png.
                       f.ButtonNextImage.PerformClick()
                       Assert.Equal(IO.Path.Combine(folder, "b.tif"), tb(1).Text)
                       f.ButtonNextImage.PerformClick()
                   Finally
                       ' Hold() releases the keys even when an assertion fails; the table is
                       ' shared state, and a stuck Ctrl would change later tests.
                       Hold()
                   End Try
                   Assert.Equal(IO.Path.Combine(folder, "a.png"), tb(1).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateWritesChangedFieldsAndBlanksAsNull()
        UI.Run(Sub()
                   Dim tif As String = IO.Path.Combine(Docs("update"), "u.tif")
                   ' The one row holds DOC, Title, Pages, Price, Filed and Done in that order. The
                   ' file is made after the database, at the path the row already names.
                   Dim f As FormIndexing = ArchiveScreen("update", New Object() {tif, "Old", 5, 2.5, #3/4/2026#, True})
                   ViewerTests.MakeTiff(tif, 1)
                   UI.Answer(Pick(tif))
                   f.ButtonOpenImage.PerformClick()
                   ' The stored date 4 March 2026 shows as "03/04/2026", month first, to fit the
                   ' mask.
                   Assert.Equal({"Old", "5", "03/04/2026"}, {tb(2).Text, tb(3).Text, tb(5).Text})
                   tb(2).Text = "New"
                   ' An empty Pages field is written as NULL on update.
                   tb(3).Text = ""
                   f.ButtonUpdate.PerformClick()
                   Assert.True(Saw("Record updated"))
                   Assert.Equal("New", Scalar("SELECT [Title] FROM [Docs]"))
                   Assert.Equal(DBNull.Value, Scalar("SELECT [Pages] FROM [Docs]"))
                   ' Filed was not edited, and it keeps its stored value.
                   Assert.Equal(#3/4/2026#, Scalar("SELECT [Filed] FROM [Docs]"))
                   ' An emptied masked date is written as NULL too.
                   tb(5).Text = ""
                   f.ButtonUpdate.PerformClick()
                   Assert.False(Saw("Entry error"))
                   Assert.Equal(DBNull.Value, Scalar("SELECT [Filed] FROM [Docs]"))
               End Sub)
    End Sub

    <Fact>
    Public Sub OpensARecordByItsPrimaryKey()
        UI.Run(Sub()
                   ' Two rows go in, so their primary keys are expected to be 1 and 2; key "2"
                   ' opens the second row.
                   Dim f As FormIndexing = ArchiveScreen("key", New Object() {"x.tif", "First", 1, 1, Nothing, False}, New Object() {"y.tif", "Second", 2, 2, Nothing, True})
                   ' Each call builds a dialog answer that types the key into FormInput and
                   ' presses OK.
                   Dim key = Function(k As String) New Action(Of Form)(Sub(d)
                                                                           CType(d, FormInput).TextBox1.Text = k
                                                                           CType(d, FormInput).ButtonOK.PerformClick()
                                                                       End Sub)
                   UI.Answer(key("2"))
                   f.OpenByPrimaryKeyToolStripMenuItem.PerformClick()
                   ' Field 0 shows the key, and the yes/no field of the second row reads "True".
                   Assert.Equal({"2", "y.tif", "Second", "True"}, {tb(0).Text, tb(1).Text, tb(2).Text, tb(6).Text})
                   Assert.True(f.ButtonUpdate.Enabled)
                   UI.Answer(key("99"))
                   f.OpenByPrimaryKeyToolStripMenuItem.PerformClick()
                   Assert.True(Saw("No record found."))
               End Sub)
    End Sub

    <Fact>
    Public Sub LooksUpAnotherDatabaseAndFillsTheField()
        UI.Run(Sub()
                   ' Pages 12 and 4 make the prefix search "1" match only the first row.
                   Dim other As String = NewDatabase("source", New Object() {"s.tif", "Annual report", 12, 1, #3/4/2026#, False}, New Object() {"t.tif", "Budget", 4, 1, Nothing, False})
                   ' Its table name has a space.
                   Scalar("ALTER TABLE [Docs] RENAME TO [Old Docs]")
                   IO.File.WriteAllText(other, IO.File.ReadAllText(other).Replace("<Tablename>Docs<", "<Tablename>Old Docs<"))
                   Dim f As FormIndexing = ArchiveScreen("lookup")
                   Dim found As New List(Of String)
                   tb(2).Focus()
                   ' The first answer gives the dialog the other database's setup file; the second
                   ' drives the lookup form that follows.
                   UI.Answer(other, New Action(Of Form)(Sub(d)
                                                                       Dim l As FormLookup = CType(d, FormLookup)
                                                                       ' By prefix, also on a number; a date is found by the exact search after it.
                                                                       For Each search As String() In {({"Title", "Ann"}), ({"Pages", "1"}), ({"Filed", "03/04/2026"}), ({"Title", "Zed"})}
                                                                           l.ListBoxSearchField.SelectedItem = search(0)
                                                                           l.TextBoxSearchString1.Text = search(1)
                                                                           l.ButtonSearch1.PerformClick()
                                                                           ' For each search, the values of column 2 in the
                                                                           ' result rows are joined with "|". The new-row line
                                                                           ' at the grid's end is skipped, so a search with no
                                                                           ' hits adds "".
                                                                           found.Add(String.Join("|", l.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(2).Value)))
                                                                       Next
                                                                       l.ListBoxSearchField.SelectedItem = "Title"
                                                                       l.TextBoxSearchString1.Text = "Ann"
                                                                       l.ButtonSearch1.PerformClick()
                                                                       ' A click on row 0, column 2 is raised by
                                                                       ' reflection, and it copies "Annual report" into the
                                                                       ' focused Title field.
                                                                       GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(l.DataGridView1, {New DataGridViewCellEventArgs(2, 0)})
                                                                   End Sub))
                   f.DatabaseLookupToolStripMenuItem.PerformClick()
                   Assert.Equal({"Annual report", "Annual report", "Annual report", ""}, found)
                   Assert.Equal("Annual report", tb(2).Text)
                   ' Main is enabled again once the lookup form closes.
                   Assert.True(Main.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearUndoRepeatFilePathDatePickerAndCtrlShortcuts()
        UI.Run(Sub()
                   Dim f As FormIndexing = ArchiveScreen("tools")
                   Dim folder As String = Docs("tools")
                   Dim tif As String = ViewerTests.MakeTiff(IO.Path.Combine(folder, "t.tif"), 3)
                   UI.Answer(Pick(tif))
                   f.ButtonOpenImage.PerformClick()
                   ' Undo gives back the text the field had on entry; Clear the defaults.
                   tb(2).Focus()
                   tb(2).Text = "Letter"
                   ' Undo restores "Memo", the text Title held when it was focused, not an empty
                   ' field.
                   f.ButtonUndo.PerformClick()
                   Assert.Equal("Memo", tb(2).Text)
                   tb(3).Focus()
                   tb(3).Text = "7"
                   tb(5).Text = "01/02/2026"
                   f.ButtonClear.PerformClick()
                   ' Clear empties field 3, since REPEAT has no record yet, and puts today's date
                   ' back in field 5.
                   Assert.Equal({"", DateTime.Now.ToShortDateString}, {tb(3).Text, tb(5).Text})
                   ' The file-path item fills the current field.
                   tb(2).Focus()
                   UI.Answer(Pick(tif))
                   f.FilePathToolStripMenuItem.PerformClick()
                   Assert.Equal(tif, tb(2).Text)
                   ' The date picker fills a masked date.
                   tb(5).Focus()
                   f.ButtonDatePicker.PerformClick()
                   Assert.True(f.MonthCalendar1.Visible)
                   f.MonthCalendar1.SetDate(#3/7/2026#)
                   ' SetDate alone does not raise the selection event, so OnDateSelected is
                   ' invoked to fill the focused date field.
                   GetType(MonthCalendar).GetMethod("OnDateSelected", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.MonthCalendar1, {New DateRangeEventArgs(#3/7/2026#, #3/7/2026#)})
                   Assert.Equal("03/07/2026", tb(5).Text)
                   ' Ctrl+Z, Ctrl+S, Ctrl+I, Ctrl+P, Ctrl+Shift+P, Ctrl+R and Ctrl+D typed in a field.
                   Try
                       Hold(Keys.ControlKey)
                       tb(2).Focus()
                       tb(2).Text = "Bill"
                       ' Character 26 is Ctrl+Z. It restores the tif path that field 2 held on
                       ' entry, filled there by the file-path item.
                       Press(tb(2), Convert.ToChar(26))
                       Assert.Equal(tif, tb(2).Text)
                       tb(2).Text = "Letter"
                       tb(3).Focus()
                       tb(3).Text = "7"
                       ' Character 9 with Ctrl is Ctrl+I, which posts the record. Field 3 keeps
                       ' "7" afterwards because of its REPEAT default.
                       Press(tb(3), Convert.ToChar(9))
                       Assert.True(f.LabelPosted.Visible)
                       Assert.Equal("7", tb(3).Text)
                       tb(2).Focus()
                       tb(2).Text = ""
                       ' Ctrl+S (19) refills the emptied Title with "Letter", the value of the
                       ' record just posted.
                       Press(tb(2), Convert.ToChar(19))
                       Assert.Equal("Letter", tb(2).Text)
                       ' Ctrl+P (16) shows the next page, and adding Shift goes back one page.
                       Press(tb(2), Convert.ToChar(16))
                       Assert.EndsWith("page 2 of 3", frmView.Text)
                       Hold(Keys.ControlKey, Keys.ShiftKey)
                       Press(tb(2), Convert.ToChar(16))
                       Assert.EndsWith("page 1 of 3", frmView.Text)
                       Hold(Keys.ControlKey)
                       ' Ctrl+R (18) and Ctrl+D (4) change how the viewer sizes the picture.
                       Press(tb(2), Convert.ToChar(18))
                       Assert.Equal(New Size(300, 200), frmView.PictureBox1.Size)
                       Press(tb(2), Convert.ToChar(4))
                       Assert.Equal("fit", frmView.sizemethod)
                   Finally
                       Hold()
                   End Try
                   Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM [Docs]")))
               End Sub)
    End Sub

End Class
