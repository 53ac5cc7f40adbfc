''' <summary>
''' Exercises the setup screen and the connection-string and blank-XML commands through the main
''' form's menu items and buttons. It then checks the shared settings (pattern, defaults, blocked,
''' listspecs, mask, the lineups, orderby, DirSubstitution), the XML file on disk and the messages
''' in Said. Each test starts from NewDatabase, and where a setting must start non-empty, the XML
''' text is edited on disk before it is used. The row function turns a column number into that
''' column's five editors on Panel1 and relies on the panel's fixed control order, so any change to
''' that layout shifts every index the tests use. For column 2 it skips 5 + 2 × 7 + 2 = 21 controls
''' and takes the next five.
''' </summary>
Public Class SetupTests

    ''' <summary>
    ''' The editors of one column's row on the setup screen: pattern, mask, default, block, list.
    ''' </summary>
    Private Function row(ByVal column As Integer) As Control()
        ' Panel1 holds five header labels, then seven controls a column: number, name and the five.
        Return frmSetup.Panel1.Controls.Cast(Of Control)().Skip(5 + column * 7 + 2).Take(5).ToArray()
    End Function

    ''' <summary>
    ''' Saves edits in four different columns plus the lineups, order and scan folder. It then
    ''' checks the shared settings, the archive fields and a reopened setup screen, so the round
    ''' trip through the XML file is covered end to end.
    ''' </summary>
    <Fact>
    Public Sub SaveWritesTheSpecsAndReopens()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("setup")
                   ' The mask spec is a semicolon-separated list: five semicolons put 00/00/0000
                   ' in slot 5, which row(5)(1) shows below. The substitution gets the trailing
                   ' backslash that saving demands.
                   Dim text As String = IO.File.ReadAllText(xml).Replace("<Mask />", "<Mask>;;;;;00/00/0000</Mask>").Replace("<DirSubstitution />", "<DirSubstitution>D:\Scans\</DirSubstitution>")
                   IO.File.WriteAllText(xml, text)
                   ' The XML was changed on disk, so the database is opened again to pick up the
                   ' new values before Setup is shown.
                   opendatabase_init()
                   Main.SetupToolStripMenuItem.PerformClick()
                   Assert.Equal("00/00/0000", row(5)(1).Text)
                   Assert.Equal("D:\Scans\", frmSetup.TextBoxDirSubstitution.Text)
                   Assert.Equal("DOC", frmSetup.ComboBoxImgField.SelectedItem)

                   ' Each edit uses a different column and a different editor, so every assertion
                   ' after the save can only be met by its own edit.
                   row(2)(0).Text = "##*"
                   row(3)(2).Text = "TODAY"
                   CType(row(4)(3), CheckBox).Checked = True
                   row(2)(4).Text = "A|B"
                   ' Clearing the mask that was loaded checks that an empty value is written back
                   ' rather than the old one kept.
                   row(5)(1).Text = ""
                   frmSetup.TextBoxSearchLineup.Text = "3|4"
                   frmSetup.TextBoxQueryLineup.Text = "3*|3"
                   frmSetup.ComboBoxOrderby.SelectedItem = "Title DESC"
                   UI.Answer(xml)
                   frmSetup.ButtonSave.PerformClick()
                   ' A successful save closes the setup screen and leaves frmSetup Nothing.
                   Assert.Null(frmSetup)
                   ' Each spec array holds one slot per column, seven here, with only the edited
                   ' column changed.
                   Assert.Equal({"", "", "##*", "", "", "", ""}, pattern)
                   Assert.Equal({"", "", "", "TODAY", "", "", ""}, defaults)
                   Assert.True(blocked(4))
                   ' listspecs stays a single string with one semicolon-separated slot per column,
                   ' A|B in slot 2.
                   Assert.Equal(";;A|B;;;;", listspecs)
                   Assert.Equal("", mask(5))
                   Assert.Equal("3|4", searchfields)
                   Assert.Equal("3*|3", queryfields)
                   Assert.Equal("Title DESC", orderby)
                   Assert.Equal("D:\Scans\", DirSubstitution)

                   ' The archive fields take the new specs; Setup opens again.
                   Main.ButtonMenuArchive.PerformClick()
                   ' The TODAY default of column 3 is entered as today's short date, and the mask
                   ' cleared in column 5 is gone.
                   Assert.Equal(Now.ToShortDateString, tb(3).Text)
                   Assert.Equal("", tb(5).Mask)
                   Main.SetupToolStripMenuItem.PerformClick()
                   ' The reopened screen is filled from the saved pattern, not from the controls
                   ' edited before.
                   Assert.Equal("##*", row(2)(0).Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Invalid lineups are refused with a message as their box loses focus. A Dir substitution
    ''' without a trailing backslash blocks Save, and closing without saving keeps the database
    ''' open.
    ''' </summary>
    <Fact>
    Public Sub LineupsAndDirSubstitutionAreChecked()
        UI.Run(Sub()
                   NewDatabase("lineups")
                   Main.SetupToolStripMenuItem.PerformClick()
                   ' Focusing the box and then another one makes the box lose focus, which is when
                   ' its lineup is checked.
                   Dim leave = Sub(box As TextBox, value As String)
                                   box.Text = value
                                   box.Focus()
                                   frmSetup.TextBoxDirSubstitution.Focus()
                               End Sub
                   ' Six values are left across the two lineups and five messages are expected in
                   ' this order, so exactly one of the six is accepted.
                   leave(frmSetup.TextBoxSearchLineup, "1|2|3|4|5")
                   leave(frmSetup.TextBoxSearchLineup, "1|3|1")
                   leave(frmSetup.TextBoxSearchLineup, "2|9")
                   leave(frmSetup.TextBoxSearchLineup, "2|3*")
                   frmSetup.TextBoxSearchLineup.Text = ""
                   leave(frmSetup.TextBoxQueryLineup, "2|3*|3")
                   leave(frmSetup.TextBoxQueryLineup, "0|1")
                   frmSetup.TextBoxQueryLineup.Text = ""
                   Assert.Equal({"Fields lineup: Error:  Number of items must not exceed four (4).",
                                 "Fields lineup: Error: Duplicate field number",
                                 "Fields lineup: Error:  Incompatible row number",
                                 "Fields lineup: Error:  Incompatible row number",
                                 "Fields lineup: Error:  Incompatible row number"}, Said)

                   ' Without the final backslash, Save shows the message and the form stays open.
                   frmSetup.TextBoxDirSubstitution.Text = "D:\Scans"
                   frmSetup.ButtonSave.PerformClick()
                   Assert.True(Saw("Dir substitution string must end with a  '\'"))
                   Assert.NotNull(frmSetup)

                   ' After Button1 the unsaved pattern edit is gone and the blank pattern of the
                   ' new database shows again.
                   row(2)(0).Text = "##"
                   frmSetup.Button1.PerformClick()
                   Assert.Equal("", row(2)(0).Text)
                   ' Closing without saving still leaves the database opened.
                   frmSetup.ButtonClose.PerformClick()
                   Assert.Null(frmSetup)
                   Assert.True(databaseopened)
               End Sub)
    End Sub

    ''' <summary>
    ''' Runs the change-connection command on refused strings, which leave the XML as it was, and on
    ''' an accepted one. The accepted string rewrites the Connection element while the table name,
    ''' order and lineups survive.
    ''' </summary>
    <Fact>
    Public Sub ChangeConnectionStringRewritesTheChosenFile()
        UI.Run(Sub()
                   Dim xml As String = NewDatabase("moved")
                   IO.File.WriteAllText(xml, IO.File.ReadAllText(xml).Replace("<OrderBy />", "<OrderBy>Title</OrderBy>").Replace("<QueryLineup />", "<QueryLineup>3|4</QueryLineup>"))
                   Dim moved As String = IO.Path.Combine(UI.Folder, "elsewhere.mdb")
                   IO.File.Copy(IO.Path.ChangeExtension(xml, ".mdb"), moved)
                   ' Types a connection string into the fix form and presses OK; when OK refuses
                   ' and the form is still visible, Cancel closes it so the command ends and the
                   ' next case can start.
                   Dim fix = Sub(connection As String)
                                 UI.Answer(New Action(Of Form)(Sub(f)
                                                                   CType(f, FormFixXML).TextBoxConnectionString.Text = connection
                                                                   CType(f, FormFixXML).ButtonOK.PerformClick()
                                                                   If f.Visible Then CType(f, FormFixXML).ButtonCancel.PerformClick()
                                                               End Sub))
                             End Sub
                   ' Cancelling the file dialog ends the command alone.
                   UI.Answer("Yes", "Cancel")
                   Main.ChangeConnectionStringToolStripMenuItem.PerformClick()
                   UI.Answer("Yes", xml)
                   ' A source still holding the placeholder is refused with a request to change
                   ' it.
                   fix("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=xxxxxxxx;Persist Security Info=False")
                   Main.ChangeConnectionStringToolStripMenuItem.PerformClick()
                   UI.Answer("Yes", xml)
                   ' A well-formed source naming an absent file is refused as a missing database
                   ' file.
                   fix("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UI.Folder & "/none.mdb")
                   Main.ChangeConnectionStringToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Please change the 'xxxxxxx' in the connection string"))
                   Assert.True(Saw("none.mdb databasefile does not exist"))
                   ' A string without "Source=", or a source without ".mdb", is refused as a missing file.
                   For Each connection As String In {"abc", "Data Source=a"}
                       UI.Answer("Yes", xml)
                       fix(connection)
                       Main.ChangeConnectionStringToolStripMenuItem.PerformClick()
                   Next
                   ' Each string in the loop must give one database-file error; the two message
                   ' prefixes differ.
                   Assert.Equal(2, Said.Where(Function(m) m.StartsWith("Error:  databasefile") OrElse m.StartsWith("Error: a databasefile")).Count())
                   ' None of the refused strings reached the XML file.
                   Assert.DoesNotContain("elsewhere", IO.File.ReadAllText(xml))

                   UI.Answer("Yes", xml)
                   ' elsewhere.mdb is a copy of the real database, so this source is accepted.
                   fix("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & moved & ";Persist Security Info=False")
                   Main.ChangeConnectionStringToolStripMenuItem.PerformClick()
                   Assert.True(Saw("Connection string: Done"))
                   Dim text As String = IO.File.ReadAllText(xml)
                   Assert.Contains("Data Source=" & moved & ";", text)
                   Assert.Contains("<Tablename>Docs</Tablename>", text)
                   Assert.Contains("<OrderBy>Title</OrderBy>", text)
                   ' The lineups are written back in order: the empty SearchLineup as an empty
                   ' element, next to the preset QueryLineup.
                   Assert.Contains("<SearchLineup /><QueryLineup>3|4</QueryLineup><Patterns />", text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Creating a blank XML file reads the table name from the chosen .mdb into the fix form and
    ''' writes it with a connection string built from that path. The tablename of the open database
    ''' stays unchanged.
    ''' </summary>
    <Fact>
    Public Sub BlankXmlFileFindsTheTableName()
        UI.Run(Sub()
                   Dim mdb As String = IO.Path.ChangeExtension(NewDatabase("blankxml"), ".mdb")
                   ' After the tutorial, tablename is Documents, unlike the Docs table in mdb, so
                   ' the last checks can tell the two apart.
                   Main.TutorialToolStripMenuItem.PerformClick()
                   Dim xml As String = IO.Path.Combine(UI.Folder, "blank2.xml")
                   ' The first attempt cancels the file dialog and creates nothing.
                   UI.Answer("Yes", "Cancel")
                   Main.CreateBlankXMLFileToolStripMenuItem.PerformClick()
                   Dim table As String = ""
                   ' The form action records the table name the fix form found before pressing OK;
                   ' xml is the file the result is read from below.
                   UI.Answer("Yes", mdb, New Action(Of Form)(Sub(f)
                                                                 table = CType(f, FormFixXML).TextBoxTablename.Text
                                                                 CType(f, FormFixXML).ButtonOK.PerformClick()
                                                             End Sub), xml)
                   Main.CreateBlankXMLFileToolStripMenuItem.PerformClick()
                   Assert.Equal("Docs", table)
                   Assert.Equal("Documents", tablename)
                   Assert.True(Saw("Connection string: Done"))
                   ' The written file ends with the connection built from the mdb path and the
                   ' found table name.
                   Assert.Contains("<Connection>Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb & ";Persist Security Info=False</Connection><Tablename>Docs</Tablename></Setup>", IO.File.ReadAllText(xml))
               End Sub)
    End Sub

End Class
