' Lets the user edit a table's setup and save it as an XML file. On load the form reads shared
' settings: column names from tableschema, the chosen Id, image and sort fields, and
' semicolon-separated per-column spec strings. From these it builds one row of editors per column
' inside Panel1. Saving packs the row editors back into those spec strings, writes every setting
' to a user-chosen XML file and points xmlsetupfile at it. It then reruns opendatabase_init, so
' the new file only stays current if that call succeeds. Both the save and close paths go through
' that call, and the lineup boxes check their pipe-separated input when focus leaves them.
Imports System.IO
Imports System.Xml
Imports System.Text.Encoding
Public Class FormSetup
    ''' <summary>
    ''' Parallel arrays of dynamically created row controls, one slot per table column; element k of
    ''' each array belongs to the same row, and the save and reset handlers rely on that shared
    ''' index to read and clear a column's settings.
    ''' </summary>
    Dim lb_field(nrcolumns - 1) As Label, lb_nr(nrcolumns - 1) As Label
    ''' <summary>
    ''' Per-column editors for pattern, mask, default value and dropdown list text; their contents
    ''' are joined into the matching spec strings on save.
    ''' </summary>
    Dim tb_pattern(nrcolumns - 1) As TextBox, tb_mask(nrcolumns - 1) As TextBox, tb_default(nrcolumns - 1) As TextBox, tb_list(nrcolumns - 1) As TextBox
    ''' <summary>
    ''' Per-column block flags; any non-empty block entry checks the box on load, and a checked box
    ''' is saved as the text of CStr(True).
    ''' </summary>
    Dim ck_blocked(nrcolumns - 1) As CheckBox

    ''' <summary>
    ''' Builds the whole editing grid at run time, so every column-dependent control is created here
    ''' rather than in the designer; the spec strings are applied only after all rows exist, because
    ''' they index into the row arrays.
    ''' </summary>
    Private Sub FormSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer, maxsize As Drawing.Size, lb() As Label, startrow As Integer, x As Integer
        Dim tmp_field As Exception, tmpImg_field As Exception, tmpOrderby As Exception
        Dim tbfont As Font
        Dim pattern_arr() As String, mask_arr() As String, block_arr() As String, default_arr() As String, list_arr() As String
        ' Empty names fall back to fixed defaults before the combo boxes try to select them, so a
        ' first-time setup still preselects these names when the table has such columns.
        If Img_name = "" Then Img_name = "DOC"
        If Id_name = "" Then Id_name = "Idx"

        ComboBoxIdField.Refresh()
        ComboBoxImgField.Refresh()
        ComboBoxOrderby.Refresh()
        ' The sort combo gets two entries per column, the plain name and the name followed by "
        ' DESC", so with three columns it holds six items in ascending/descending pairs.
        For i = 0 To nrcolumns - 1
            ComboBoxIdField.Items.Add(tableschema(0, i))
            ComboBoxImgField.Items.Add(tableschema(0, i))
            ComboBoxOrderby.Items.Add(tableschema(0, i))
            ComboBoxOrderby.Items.Add(tableschema(0, i) + " DESC")
        Next
        ' Each selection is wrapped in its own Try so that a problem selecting one stored name
        ' does not stop the others or abort the load; the exception is ignored.
        Try
            ComboBoxIdField.SelectedItem = Id_name
        Catch tmp_field
        End Try
        Try
            ComboBoxImgField.SelectedItem = Img_name
        Catch tmpImg_field
        End Try
        Try
            ComboBoxOrderby.SelectedItem = orderby
        Catch tmpOrderby
        End Try


        TextBoxConnectionstring.Text = connectionstring
        LabelTablename.Text = xmlsetupfile + "    Table: " + tablename
        TextBoxSearchLineup.Text = searchfields
        TextBoxQueryLineup.Text = queryfields
        TextBoxDirSubstitution.Text = DirSubstitution
        ' A zero maximum height with a fixed width lets the label wrap long file paths onto more
        ' lines instead of running past the panel edge.
        maxsize.Width = Panel1.Width
        maxsize.Height = 0
        LabelTablename.MaximumSize = maxsize

        SaveFileDialog1.Filter = "XML file|*.xml"
        SaveFileDialog1.FileName = xmlsetupfile

        ' Column headings are placed at fixed offsets to sit roughly above the editor columns
        ' created in the loop below.
        ReDim lb(4)
        lb(0) = New Label()
        lb(1) = New Label()
        lb(2) = New Label()
        lb(3) = New Label()
        lb(4) = New Label()
        lb(0).Text = "Pattern"
        lb(1).Text = "Mask"
        lb(2).Text = "Default"
        lb(3).Text = "Block"
        lb(4).Text = "Dropdown list"
        lb(0).Top = 4
        lb(1).Top = 4
        lb(2).Top = 4
        lb(3).Top = 4
        lb(4).Top = 4
        lb(0).Left = 90
        lb(1).Left = 90 + 80
        lb(2).Left = 90 + 80 * 2 + 2
        lb(3).Left = 90 + 80 * 2 + 106
        lb(4).Left = 400

        lb(0).Width = 80
        lb(1).Width = 80
        lb(2).Width = 80
        lb(3).Width = 16 * 2 + 8
        lb(4).Width = 80 * 2

        lb(0).Visible = True
        lb(1).Visible = True
        lb(2).Visible = True
        lb(3).Visible = True
        lb(4).Visible = True

        Panel1.Controls.Add(lb(0))
        Panel1.Controls.Add(lb(1))
        Panel1.Controls.Add(lb(2))
        Panel1.Controls.Add(lb(3))
        Panel1.Controls.Add(lb(4))

        ' With no columns the panel is hidden and no row controls are created, so the spec loops
        ' below find nothing to fill only if the spec strings are empty too.
        If nrcolumns > 0 Then
            startrow = 0
            tbfont = New Font("Courier New", 8.25)
            ' startrow and i begin at 0 and both advance once per pass, so they always hold the
            ' same value; the row top is 30 + 22 * startrow, for example 74 pixels for the third
            ' column.
            For i = 0 To nrcolumns - 1
                lb_nr(startrow) = New Label()
                lb_nr(startrow).Left = 0
                lb_nr(startrow).Top = 30 + startrow * 22
                lb_nr(startrow).Width = 20
                ' Row numbers shown to the user are one-based, matching the numbers typed into the
                ' lineup boxes.
                lb_nr(startrow).Text = CStr(i + 1)
                lb_nr(startrow).ForeColor = Color.FromArgb(255, 12, 95, 161)
                Panel1.Controls.Add(lb_nr(startrow))
                lb_nr(startrow).Visible = True


                lb_field(startrow) = New Label()
                lb_field(startrow).Left = 20
                lb_field(startrow).Top = 30 + startrow * 22
                lb_field(startrow).Width = 70
                lb_field(startrow).Text = tableschema(0, i)
                Panel1.Controls.Add(lb_field(startrow))
                lb_field(startrow).Visible = True


                tb_pattern(startrow) = New TextBox()
                tb_pattern(startrow).Left = 90
                tb_pattern(startrow).Top = 30 + startrow * 22
                tb_pattern(startrow).Width = 80
                tb_pattern(startrow).Height = 16
                ' Tag records the zero-based column index on every editor in the row, so a handler
                ' given only the control can find its column.
                tb_pattern(startrow).Tag = i
                tb_pattern(startrow).Font = tbfont
                ' The current Id column's editors are disabled; its row stays visible but cannot
                ' take pattern, mask, default, block or list settings. The comparison ignores
                ' case.
                If tableschema(0, startrow).ToUpper = Id_name.ToUpper Then
                    tb_pattern(startrow).Enabled = False
                End If
                ' TabStop is turned off on all generated editors, so tabbing moves between the
                ' form's fixed controls and skips the grid.
                tb_pattern(startrow).TabStop = False

                Panel1.Controls.Add(tb_pattern(startrow))
                tb_pattern(startrow).Visible = True

                tb_mask(startrow) = New TextBox()
                tb_mask(startrow).Left = 90 + 80 + 2
                tb_mask(startrow).Top = 30 + startrow * 22
                tb_mask(startrow).Width = 80
                tb_mask(startrow).Height = 16
                tb_mask(startrow).Tag = i
                tb_mask(startrow).Font = tbfont
                If tableschema(0, startrow).ToUpper = Id_name.ToUpper Then
                    tb_mask(startrow).Enabled = False
                End If
                tb_mask(startrow).TabStop = False

                Panel1.Controls.Add(tb_mask(startrow))
                tb_mask(startrow).Visible = True

                tb_default(startrow) = New TextBox()
                tb_default(startrow).Left = 90 + 80 * 2 + 4
                tb_default(startrow).Top = 30 + startrow * 22
                tb_default(startrow).Width = 100
                tb_default(startrow).Height = 16
                tb_default(startrow).Tag = i
                tb_default(startrow).Font = tbfont
                If tableschema(0, startrow).ToUpper = Id_name.ToUpper Then
                    tb_default(startrow).Enabled = False
                End If
                tb_default(startrow).TabStop = False

                Panel1.Controls.Add(tb_default(startrow))
                tb_default(startrow).Visible = True

                ck_blocked(startrow) = New CheckBox()
                ck_blocked(startrow).Left = 90 + 80 * 2 + 120
                ck_blocked(startrow).Top = 30 + startrow * 22
                ck_blocked(startrow).Width = 20
                ck_blocked(startrow).Height = 16
                ck_blocked(startrow).Tag = i
                If tableschema(0, startrow).ToUpper = Id_name.ToUpper Then
                    ck_blocked(startrow).Enabled = False
                End If
                ck_blocked(startrow).TabStop = False

                Panel1.Controls.Add(ck_blocked(startrow))
                ck_blocked(startrow).Visible = True

                tb_list(startrow) = New TextBox()
                tb_list(startrow).Left = 400
                tb_list(startrow).Top = 30 + startrow * 22
                tb_list(startrow).Width = 500
                tb_list(startrow).Height = 16
                tb_list(startrow).Tag = i
                tb_list(startrow).Font = tbfont
                If tableschema(0, startrow).ToUpper = Id_name.ToUpper Then
                    tb_list(startrow).Enabled = False
                End If
                tb_list(startrow).TabStop = False

                Panel1.Controls.Add(tb_list(startrow))
                tb_list(startrow).Visible = True

                startrow += 1
            Next
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If

        ' Each spec string holds one semicolon-separated entry per row in column order; entry x
        ' fills row x, so "A;;B" sets rows 1 and 3 and leaves row 2 empty.
        If patternspecs <> "" Then
            pattern_arr = patternspecs.Split(";")
            For x = 0 To pattern_arr.GetUpperBound(0)
                tb_pattern(x).Text = pattern_arr(x)
            Next
        End If
        If maskspecs <> "" Then
            mask_arr = maskspecs.Split(";")
            For x = 0 To mask_arr.GetUpperBound(0)
                tb_mask(x).Text = mask_arr(x)
            Next
        End If
        ' Only emptiness matters here: any non-empty entry checks the box, whatever its text.
        If blockspecs <> "" Then
            block_arr = blockspecs.Split(";")
            For x = 0 To block_arr.GetUpperBound(0)
                If block_arr(x) = "" Then ck_blocked(x).Checked = False Else ck_blocked(x).Checked = True
            Next
        End If
        If defaultspecs <> "" Then
            default_arr = defaultspecs.Split(";")
            For x = 0 To default_arr.GetUpperBound(0)
                tb_default(x).Text = default_arr(x)
            Next
        End If
        If listspecs <> "" Then
            list_arr = listspecs.Split(";")
            For x = 0 To list_arr.GetUpperBound(0)
                tb_list(x).Text = list_arr(x)
            Next

        End If
        ' The Id and image pickers are locked only while they still hold the default names and the
        ' matching index is not -1.
        If Id_name = "Idx" And Id_index > -1 Then
            ComboBoxIdField.Enabled = False
        End If
        If Img_name = "DOC" And IMG_index > -1 Then
            ComboBoxImgField.Enabled = False
        End If
        ' Sets a fixed form size, then widens the form and the panel when the parent window is at
        ' least 688 pixels tall.
        Me.Width = 510
        Me.Height = 622
        If FormMDI.Height >= 688 Then
            Me.Width = 530
            Panel1.Width = 510
        End If
    End Sub

    ''' <summary>
    ''' Saving happens in three stages: rebuild the spec strings from the grid, write the XML file,
    ''' then reinitialise the database with the new file. A failure at the dialog or writer stage
    ''' returns before xmlsetupfile changes.
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim xmlfile As String, with_specs As Boolean = False
        Dim t As Integer = 0
        Dim tmpxml As String, myWriter As System.Xml.XmlTextWriter, ev As Exception

        ' Every row contributes one entry followed by ";", so positions are kept even for blank
        ' rows. With three rows and a pattern only on row 2, the loop builds ";A;;" and the trim
        ' below gives ";A;". This is the same layout the load loop splits.
        patternspecs = ""
        For t = 0 To tb_pattern.GetUpperBound(0)
            If tb_pattern(t).Text.Trim <> "" Then
                patternspecs += tb_pattern(t).Text.Trim + ";"
                with_specs = True
            Else
                patternspecs += ";"
            End If
        Next
        ' The trailing separator is dropped only when some row had text; if every row was blank
        ' the string becomes empty, and on the next load the empty check skips the fill loop.
        If with_specs Then
            patternspecs = patternspecs.Substring(0, patternspecs.Length - 1)
        Else
            patternspecs = ""
        End If
        with_specs = False

        maskspecs = ""
        For t = 0 To tb_mask.GetUpperBound(0)
            If tb_mask(t).Text.Trim <> "" Then
                maskspecs += tb_mask(t).Text.Trim + ";"
                with_specs = True
            Else
                maskspecs += ";"
            End If
        Next
        If with_specs Then
            maskspecs = maskspecs.Substring(0, maskspecs.Length - 1)
        Else
            maskspecs = ""
        End If
        with_specs = False

        defaultspecs = ""
        For t = 0 To tb_default.GetUpperBound(0)
            If tb_default(t).Text.Trim <> "" Then
                defaultspecs += tb_default(t).Text.Trim + ";"
                with_specs = True
            Else
                defaultspecs += ";"
            End If
        Next
        If with_specs Then
            defaultspecs = defaultspecs.Substring(0, defaultspecs.Length - 1)
        Else
            defaultspecs = ""
        End If
        with_specs = False

        ' A checked row stores the text of CStr(True), an unchecked one stores an empty entry; on
        ' load only that difference between empty and non-empty is read back.
        blockspecs = ""
        For t = 0 To ck_blocked.GetUpperBound(0)
            If ck_blocked(t).Checked = True Then
                blockspecs += CStr(ck_blocked(t).Checked) + ";"
                with_specs = True
            Else
                blockspecs += ";"
            End If

        Next
        If with_specs Then
            blockspecs = blockspecs.Substring(0, blockspecs.Length - 1)
        Else
            blockspecs = ""
        End If
        with_specs = False

        listspecs = ""
        For t = 0 To tb_list.GetUpperBound(0)
            If tb_list(t).Text.Trim <> "" Then
                listspecs += tb_list(t).Text.Trim + ";"
                with_specs = True
            Else
                listspecs += ";"
            End If
        Next
        If with_specs Then
            listspecs = listspecs.Substring(0, listspecs.Length - 1)
        Else
            listspecs = ""
        End If

        ' The substitution path is trimmed and must end with a backslash, so that a file name can
        ' follow it directly. The check runs before the save dialog, so a bad value never reaches
        ' the file.
        TextBoxDirSubstitution.Text = TextBoxDirSubstitution.Text.Trim
        If TextBoxDirSubstitution.Text <> "" Then
            If Not TextBoxDirSubstitution.Text.EndsWith("\") Then
                MessageBox.Show("Dir substitution string must end with a  '\'", "Error", MessageBoxButtons.OK)
                TextBoxDirSubstitution.Focus()
                Exit Sub
            End If
        End If

        xmlfile = ""
        SaveFileDialog1.Title = "Save Setup file with same directory as the database but with .xml extension"
        ' Cancelling the dialog or returning an empty name ends the save without writing anything.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlfile = SaveFileDialog1.FileName
            If xmlfile = "" Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        Try
            ' The file is written as UTF-8 with a single Setup root element and one child element
            ' per setting, in a fixed order.
            myWriter = New System.Xml.XmlTextWriter(xmlfile, System.Text.Encoding.UTF8)
            myWriter.WriteStartDocument()
            myWriter.WriteStartElement("Setup")

            myWriter.WriteStartElement("Connection")
            myWriter.WriteString(connectionstring)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Tablename")
            myWriter.WriteString(tablename)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("IdName")
            ' SelectedItem is written as text; when nothing is selected in a combo, its element is
            ' written with no text.
            myWriter.WriteString(ComboBoxIdField.SelectedItem)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("ImgName")
            myWriter.WriteString(ComboBoxImgField.SelectedItem)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("DirSubstitution")
            myWriter.WriteString(TextBoxDirSubstitution.Text)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("SearchLineup")
            myWriter.WriteString(TextBoxSearchLineup.Text)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("QueryLineup")
            myWriter.WriteString(TextBoxQueryLineup.Text)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Patterns")
            myWriter.WriteString(patternspecs)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Mask")
            myWriter.WriteString(maskspecs)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Block")
            myWriter.WriteString(blockspecs)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("DropdownList")
            myWriter.WriteString(listspecs)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("Default")
            myWriter.WriteString(defaultspecs)
            myWriter.WriteEndElement()

            myWriter.WriteStartElement("OrderBy")
            myWriter.WriteString(ComboBoxOrderby.SelectedItem)
            myWriter.WriteEndElement()


            myWriter.WriteEndElement()
            myWriter.WriteEndDocument()
            myWriter.Flush()
            myWriter.Close()
        Catch ev
            MessageBox.Show(ev.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        ' The previous file name is kept so it can be restored if opendatabase_init reports
        ' failure for the new file.
        tmpxml = xmlsetupfile
        xmlsetupfile = xmlfile

        If Not opendatabase_init() Then
            ' Restoring happens only when there was a previous file name; otherwise xmlsetupfile
            ' keeps the new path even though the reload failed.
            If tmpxml <> "" Then
                xmlsetupfile = tmpxml
            End If
        End If
        ' The chosen sort, Id and image fields are copied into the shared settings after the
        ' reload attempt, whatever its result.
        orderby = ComboBoxOrderby.SelectedItem
        Id_name = ComboBoxIdField.SelectedItem
        Img_name = ComboBoxImgField.SelectedItem
        Me.Close()
    End Sub


    ''' <summary>
    ''' Closing without saving still runs opendatabase_init with the current file name, restoring
    ''' that same name on failure. Any exception from it is swallowed so the form always closes.
    ''' </summary>
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Dim tmpxml As String, ev As Exception

        tmpxml = xmlsetupfile
        Try
            If Not opendatabase_init() Then
                If tmpxml <> "" Then
                    xmlsetupfile = tmpxml
                End If
            End If
        Catch ev

        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the setup inputs for a fresh start. The Id, image and sort pickers go back to the
    ''' stored shared values rather than being cleared, and the query lineup and connection string
    ''' text are left as they are.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim t As Integer
        ComboBoxIdField.SelectedItem = Id_name
        ComboBoxImgField.SelectedItem = Img_name
        TextBoxSearchLineup.Text = ""
        ComboBoxOrderby.SelectedItem = orderby
        TextBoxDirSubstitution.Text = ""
        TextBoxConnectionstring.Focus()
        ' Clearing the dialog's file name means the next save does not propose the previous setup
        ' file.
        SaveFileDialog1.FileName = ""

        For t = 0 To nrcolumns - 1
            tb_pattern(t).Text = ""
            tb_mask(t).Text = ""
            tb_list(t).Text = ""
            tb_default(t).Text = ""
            ck_blocked(t).Checked = False
        Next
    End Sub


    ''' <summary>
    ''' Checks the search lineup when focus leaves the box: up to four distinct column numbers from
    ''' 1 to nrcolumns, separated by pipes. An empty or all-blank box is accepted without checks.
    ''' </summary>
    Private Sub TextBoxSearchLineup_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearchLineup.Leave
        Try
            If TextBoxSearchLineup.Text.Trim <> "" Then
                Dim arrstr() As String
                Dim ubnd As Integer, result As String, tocheckstr As String
                result = ""
                ' A pipe is appended so the split always ends with an empty element, and the upper
                ' bound equals the number of items. For example "2|3|8|4" becomes five elements
                ' with upper bound 4, and "1|2|3|4|5" gives 5, which is rejected.
                tocheckstr = TextBoxSearchLineup.Text.Trim + "|"
                arrstr = tocheckstr.Split("|")
                ubnd = arrstr.GetUpperBound(0)
                If ubnd > 4 Then
                    result = "Error:  Number of items must not exceed four (4)."
                ElseIf arrstr.GetUpperBound(0) < 1 Then
                    result = "Error:  Incorrect syntax. Sample: 1|2|3|4"
                Else
                    ' Only the real items, indexes 0 to ubnd - 1, are checked, so the empty
                    ' element added by the extra pipe is ignored. Each item must be numeric and
                    ' between 1 and nrcolumns; a failing item overwrites result with the same
                    ' message.
                    For t As Integer = 0 To ubnd - 1
                        If arrstr(t) = "" Then
                            result = "Error:  Incompatible row number"
                        ElseIf arrstr(t).Trim = "" Then
                            result = "Error:  Incompatible row number"
                        ElseIf Not IsNumeric(arrstr(t)) Then
                            result = "Error:  Incompatible row number"
                        ElseIf arrstr(t) = "" Then
                            result = "Error:  Incompatible row number"
                        ElseIf CDbl(arrstr(t)) > nrcolumns Or CDbl(arrstr(t)) = 0 Then
                            result = "Error:  Incompatible row number"
                        End If
                    Next
                End If
                If result <> "" Then
                    MessageBox.Show(result, "Fields lineup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' On error focus returns to the box, but the text is kept so the user can
                    ' correct it.
                    TextBoxSearchLineup.Focus()
                Else
                    ' Items are converted with Val only after they passed validation. Every pair
                    ' of positions is then compared, so a repeated number such as "1|2|1" is
                    ' reported and leaves the handler at the first match.
                    Dim fieldnumbers(ubnd - 1) As Integer
                    For t As Integer = 0 To ubnd - 1
                        fieldnumbers(t) = Val(arrstr(t))
                    Next

                    For t As Integer = 0 To ubnd - 1
                        For t1 As Integer = 0 To ubnd - 1
                            If t <> t1 Then
                                If fieldnumbers(t) = fieldnumbers(t1) Then
                                    MessageBox.Show("Error: Duplicate field number", "Fields lineup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    TextBoxSearchLineup.Focus()
                                    Exit Sub
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub TextBoxOrderby_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The link labels only show fixed help text for the setting next to them and change no state.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim msg As String
        msg = "Optional:" + vbNewLine + "Select the field used for the primary sorting in the query result table. "
        msg += vbNewLine + "For descending sorting order, pick the 'DESC' keyword. "
        MessageBox.Show(msg, "Optional Sort order", MessageBoxButtons.OK)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim msg As String
        msg = "Column lineup (optional):  This option refers to the order in which the first four columns are displayed in the query result table. "
        msg += "Specify up to four (4) column ordinal numbers, the first column is number 1. Separate the numbers by a vertical line (pipe character). "
        msg += "Example: 2|3|8|4. If no order is specified, the columns are lined up in the inherent order, except that the Id and DOC columns will be placed last."
        MessageBox.Show(msg, "Field sequence", MessageBoxButtons.OK)
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim msg As String
        msg = "This field is required for document imaging only:" + vbNewLine
        msg += "Select the field name that holds the link to the document file. The default is 'DOC'. "
        msg += "If you are not using Infothek for document imaging, you can leave this field as is or leave it blank."
        MessageBox.Show(msg, "Image file link", MessageBoxButtons.OK)
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Dim msg As String
        msg = "Directory substitution, if specified, will substitute the path of a file name when opening it from the Search window. "
        msg += "For example an entry of ‘C:\xyz\’ would tell the system to look for the C:\abc\myfile.tif in the C:\xyz folder. "
        msg += "The substitution string must end with the applicable directory separator character. "
        msg += "The file substitution option is useful if you transfer a batch of files to a different folder or drive."
        MessageBox.Show(msg, "Directory substitution", MessageBoxButtons.OK)
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        Dim msg As String
        msg = "Query lineup (optional):  This option refers to the order in which the columns (fields) are listed in the dropdown list in the query window. "
        msg += "Specify up to four (4) column ordinal numbers, the first column is number 1. Separate the numbers by a vertical line (pipe character). "
        msg += "An optional asterisk suffix defaults the operator to 'INCLUDE' (instead of 'START WITH', for text fields only). Fields can be repeated. "
        msg += "Examples:  4|3|1|2   1|2*|3|4   1|2*|2|3"
        MessageBox.Show(msg, "Field sequence", MessageBoxButtons.OK)
    End Sub

    Private Sub TextBoxSearchLineup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSearchLineup.TextChanged

    End Sub

    ''' <summary>
    ''' Checks the query lineup like the search lineup, with two differences: each item may end in
    ''' one "*" that is removed before the number check, and repeated numbers are allowed because
    ''' there is no duplicate pass.
    ''' </summary>
    Private Sub TextBoxQueryLineup_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQueryLineup.Leave
        Try
            If TextBoxQueryLineup.Text.Trim <> "" Then
                Dim arrstr() As String
                Dim ubnd As Integer, result As String, tocheckstr As String
                result = ""
                tocheckstr = TextBoxQueryLineup.Text.Trim + "|"
                arrstr = tocheckstr.Split("|")
                ubnd = arrstr.GetUpperBound(0)
                If ubnd > 4 Then
                    result = "Error:  Number of items must not exceed four (4)."
                ElseIf arrstr.GetUpperBound(0) < 1 Then
                    result = "Error:  Incorrect syntax. Sample: 1|2|3|4"
                Else
                    For t As Integer = 0 To ubnd - 1
                        ' Items are trimmed here before the number check, so " 2 * " becomes "2".
                        ' The text in the box keeps its original form, including the asterisk.
                        arrstr(t) = arrstr(t).Trim
                        If arrstr(t).EndsWith("*") Then
                            arrstr(t) = arrstr(t).Substring(0, arrstr(t).Length - 1)
                            arrstr(t) = arrstr(t).Trim
                        End If
                        If arrstr(t) = "" Then
                            result = "Error:  Incompatible row number"
                        ElseIf Not IsNumeric(arrstr(t)) Then
                            result = "Error:  Incompatible row number"
                        ElseIf CDbl(arrstr(t)) > nrcolumns Or CDbl(arrstr(t)) = 0 Then
                            result = "Error:  Incompatible row number"
                        End If
                    Next
                End If
                If result <> "" Then
                    MessageBox.Show(result, "Fields lineup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Focus is returned only on error; valid input is left untouched.
                    TextBoxQueryLineup.Focus()
                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    Private Sub TextBoxQueryLineup_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxQueryLineup.TextChanged

    End Sub
End Class
