''' <summary>
''' Checks how the program creates, opens and fails to open an Access database by driving its own
''' forms and menu items on the helper's single UI thread. Each test makes its database with
''' NewDatabase, which opens it. It then reads the program's shared state, such as databaseopened,
''' xmlsetupfile, tableschema and the per-column setting arrays, to see what the create or open path
''' set. The helper's timer answers modal messages and records them in Said, and that record is how
''' refusals are counted.
''' </summary>
Public Class DatabaseTests

    <Fact>
    Public Sub NewDatabaseOpensWithJetTypes()
        UI.Run(Sub()
                   NewDatabase("built")
                   Assert.True(databaseopened)
                   Assert.Equal(IO.Path.Combine(UI.Folder, "built.xml"), xmlsetupfile)
                   ' tableschema is read as a grid: row 0 holds the column names and row 1 the
                   ' .NET type names.
                   Dim names = Enumerable.Range(0, nrcolumns).Select(Function(i) tableschema(0, i))
                   Dim types = Enumerable.Range(0, nrcolumns).Select(Function(i) tableschema(1, i))
                   ' Idx and DOC are expected ahead of the five fields that NewDatabase types in,
                   ' so Title sits at column 2.
                   Assert.Equal({"Idx", "DOC", "Title", "Pages", "Price", "Filed", "Done"}, names)
                   Assert.Equal({"System.Int32", "System.String", "System.String", "System.Int32", "System.Single", "System.DateTime", "System.Boolean"}, types)
                   ' Row 2 holds the size, and column 2 (Title) reports the text length of 50.
                   Assert.Equal("50", tableschema(2, 2))
                   Assert.Equal(0, Id_index)
                   Assert.Equal(1, IMG_index)
                   Assert.True(Main.ButtonMenuOpt.Enabled)
                   Assert.True(Main.SetupToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub NewDatabaseRefusesBlankNames()
        UI.Run(Sub()
                   Dim form As New FormCreateDB
                   form.Show()
                   ' The first click has both boxes empty, the second has only the path, and the
                   ' third has path and table name but no field names; each must give the same
                   ' refusal, hence the count of three.
                   form.ButtonCreate.PerformClick()
                   form.TextBoxDatabase.Text = IO.Path.Combine(UI.Folder, "blank.mdb")
                   form.ButtonCreate.PerformClick()
                   form.TextBoxTablename.Text = "T"
                   form.ButtonCreate.PerformClick()
                   Assert.Equal(3, Said.FindAll(Function(s) s.Contains("Field must not be blank.")).Count)
                   Assert.False(IO.File.Exists(form.TextBoxDatabase.Text))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpensThroughItsSetupFile()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("specs")
                   Dim text As String = IO.File.ReadAllText(xml)
                   ' Each empty element is replaced with a semicolon-separated list with one
                   ' position per column in tableschema order, so ";;##*" sets column 2 (Title)
                   ' and ";;;;;00/00/0000" sets column 5 (Filed).
                   text = text.Replace("<Patterns />", "<Patterns>;;##*</Patterns>").Replace("<Mask />", "<Mask>;;;;;00/00/0000</Mask>")
                   text = text.Replace("<Default />", "<Default>;;;;;TODAY;True</Default>").Replace("<Block />", "<Block>;;;True</Block>")
                   text = text.Replace("<DropdownList />", "<DropdownList>;;A|B</DropdownList>").Replace("<OrderBy />", "<OrderBy>Title DESC</OrderBy>")
                   IO.File.WriteAllText(xml, text)
                   ' An .mdb picked in the open dialog leads to the setup file beside it.
                   UI.Answer(IO.Path.ChangeExtension(xml, ".mdb"))
                   Main.OpenNewDatabaseToolStripMenuItem.PerformClick()
                   Assert.True(databaseopened)
                   ' Slashes are normalised because the program may build the path with
                   ' backslashes.
                   Assert.Equal(xml, xmlsetupfile.Replace("\", "/"))
                   Assert.Equal("##*", pattern(2))
                   Assert.Equal("00/00/0000", mask(5))
                   Assert.Equal({"", "", "", "", "", "TODAY", "True"}, defaults)
                   ' ";;;True" puts True at index 3 (Pages), and every other position reads False.
                   Assert.Equal({False, False, False, True, False, False, False}, blocked)
                   Assert.Equal("A|B", listspecs.Split(";"c)(2))
                   Assert.Equal("Title DESC", orderby)
                   Assert.Equal("SELECT * FROM [Docs]", querystring)
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingDatabaseLeavesNothingOpen()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("gone")
                   ' Only the .mdb goes; the setup file stays, so the open finds its settings but
                   ' not its database.
                   IO.File.Delete(IO.Path.ChangeExtension(xml, ".mdb"))
                   xmlsetupfile = xml
                   Assert.False(opendatabase_init())
                   Assert.True(Saw("Cannot open the database"))
                   Assert.False(databaseopened)
                   Assert.Null(cn)
                   Assert.False(Main.ButtonMenuOpt.Enabled)
                   ' A failed open must not recreate the missing database file.
                   Assert.False(IO.File.Exists(IO.Path.ChangeExtension(xml, ".mdb")))
               End Sub)
    End Sub

End Class
