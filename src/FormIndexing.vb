' Builds a data-entry form at load time, with one masked text box, label and check box per table
' column, driven by shared arrays of column names, type names, lengths, defaults, masks and
' patterns. The user opens a document file. openimage looks for a row whose file-name column
' matches that path and either fills the boxes for updating or seeds the file-name box for a fresh
' insert, then shows the file in the integrated viewer or through the system. insertrecord and
' ButtonUpdate_Click turn the non-blank boxes into OleDb INSERT or UPDATE statements with
' positional parameters, converting each text through fieldvalue. The shared currenttextbox index
' names the focused column; the Enter handler sets it and almost every other handler reads it.
' Ctrl key combinations and the options menu both route through shortcuts, and checkbeforeleave
' guards closing or opening another file while entries look unsaved.
Imports System.Data.OleDb
Public Class FormIndexing
   ''' <summary>
   ''' lbl and ck run parallel to tb by column index. A check box is created for every column but is
   ''' only placed and shown for Boolean columns.
   ''' </summary>
   Dim lbl() As Label
   Dim ck() As CheckBox
   ''' <summary>
   ''' Highlight colour of the focused box. Handlers reset the old box to SystemColors.Control
   ''' before moving currenttextbox, then paint the new one with this colour.
   ''' </summary>
   Dim clr As Color = Color.FromArgb(255, 160, 200, 255)

   ''' <summary>
   ''' Holds the last INSERT or UPDATE text built by insertrecord or ButtonUpdate_Click.
   ''' </summary>
   Dim sqlstr As String = ""
   ''' <summary>
   ''' Target path written to the file-name column. When replacing is set, insertrecord moves the
   ''' opened file to this path after the row is stored.
   ''' </summary>
   Dim newfilename As String = ""
   ''' <summary>
   ''' Set by openimage when no row matches and the opened path contains "[[P]]". newfilename is
   ''' then the path without the marker, and insertrecord performs the move.
   ''' </summary>
   Dim replacing As Boolean = False
   ''' <summary>
   ''' Created on the first lookup request in shortcuts(12) and reused afterwards.
   ''' </summary>
   Dim frmLookup As FormLookup

   ''' <summary>
   ''' Text the current box held when it was entered. The Undo button and Ctrl+Z (code 26) put it
   ''' back, and clearindexing empties it.
   ''' </summary>
   Dim undostring As String = ""
   ''' <summary>
   ''' True after a record has been loaded by file name or by primary key. It keeps the Update
   ''' button enabled while the user moves between boxes.
   ''' </summary>
   Dim updatemode As Boolean = False


#Region " Screen controls"
   Private Sub FormIndexing_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
   End Sub

   ''' <summary>
   ''' A click on the form background closes both pop-ups and returns the caret to the field being
   ''' edited.
   ''' </summary>
   Private Sub FormIndexing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
      MonthCalendar1.Visible = False
      ListBox1.Visible = False
      tb(currenttextbox).Focus()
   End Sub

   ''' <summary>
   ''' Closing is cancelled when the user declines to leave with entries that look unsaved.
   ''' </summary>
   Private Sub FormIndexing_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      If checkbeforeleave() = False Then
         e.Cancel = True
      End If
   End Sub

   ''' <summary>
   ''' Every visible column gets one 24-pixel row starting at y = 8. The hidden Id column does not
   ''' advance the row, so if column 0 is the Id, column 1 sits at top 8 and column 2 at top 32.
   ''' </summary>
   Private Sub FormIndexing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

      ' The five filter entries are numbered 1 to 5. openimage_init saves the chosen index in
      ' filterix, openimage_next maps the same numbers to directory search patterns, and openimage
      ' treats indices above 2 as picture filters for the integrated viewer.
      OpenFileDialog2.Filter = "All files (*.*)|*.*|PDF files (*.pdf)|*.pdf|Tiff files (*.tif*)|*.tif*|Other graphics files (*.png,jpg,gif,bmp)|*.png;*.jpg;*.jpeg;*.gif;*.bmp|Other graphics files (*.*)|*.*"
      OpenFileDialog2.FilterIndex = filterix

      ' listspecs holds one dropdown spec per column, by position, separated by ";". An exception
      ' from a bad or longer list is swallowed, and the columns already filled keep their specs.
      Try
         ' Every column starts with an empty spec, so the later dropdown(currenttextbox) <> ""
         ' test never meets Nothing.
         ReDim dropdown(nrcolumns - 1)
         For k As Integer = 0 To nrcolumns - 1
            dropdown(k) = ""
         Next
         If listspecs <> "" Then
            Dim lists() As String = listspecs.Split(";")
            For k As Integer = 0 To lists.GetUpperBound(0)
               dropdown(k) = lists(k)
            Next
         End If
      Catch ex As Exception
      End Try

      ' All three arrays are sized to nrcolumns and indexed by column number, the same index used
      ' in tableschema, defaults, mask, pattern and repeats.
      ReDim tb(nrcolumns - 1)
      ReDim lbl(nrcolumns - 1)
      ReDim ck(nrcolumns - 1)
      Dim row As Integer = 0
      For j As Integer = 0 To nrcolumns - 1
         tb(j) = New MaskedTextBox
         tb(j).Left = 86
         tb(j).Top = 8 + row * 24
         tb(j).Width = 210
         tb(j).Height = 20
         ' tableschema(2, j) is the column size; Validating checks string lengths against the same
         ' value.
         tb(j).MaxLength = tableschema(2, j)
         ' Blocked columns and Boolean columns cannot be typed into. A Boolean value is changed
         ' through its check box, whose handler writes "True" or "False" here.
         If blocked(j) Then tb(j).ReadOnly = True
         If tableschema(1, j) = "System.Boolean" Then tb(j).ReadOnly = True
         ' The boxes stay disabled while the panel is built and are only enabled after
         ' clearindexing has run once near the end of Load.
         tb(j).Enabled = False
         ' "TODAY" gives the current short date, "REPEAT" is left empty here because repeats is
         ' only filled by a successful insert, and any other default is copied literally.
         ' clearindexing applies the same rules again.
         If defaults(j) <> "" Then
            If defaults(j) = "TODAY" Then
               tb(j).Text = Now.ToShortDateString
            ElseIf defaults(j) = "REPEAT" Then
            Else
               tb(j).Text = defaults(j)
            End If
         End If
         ' In overwrite mode, typing replaces mask positions in place instead of shifting the
         ' following characters.
         If mask(j) <> "" Then
            tb(j).Mask = mask(j)
            tb(j).ResetOnSpace = False
            tb(j).InsertKeyMode = InsertKeyMode.Overwrite
         End If
         ' Tag records the column index, although the handlers find the column with Array.IndexOf
         ' on tb.
         tb(j).Tag = j
         PanelIndexing.Controls.Add(tb(j))
         ck(j) = New CheckBox
         ' For a Boolean column the check box takes the box's position. The box is moved 20 pixels
         ' right, narrowed and hidden, and its text keeps mirroring the check box.
         If tableschema(1, j) = "System.Boolean" Then
            ck(j).Left = 86
            ck(j).Top = 8 + row * 24
            ck(j).Width = 20
            ck(j).Height = 20
            ck(j).Visible = True
            ck(j).TabStop = False
            PanelIndexing.Controls.Add(ck(j))
            tb(j).Left += 20
            tb(j).Width -= 20
            tb(j).Visible = False
            AddHandler ck(j).CheckedChanged, AddressOf CheckBoxMaster_CheckedChanged
         End If
         lbl(j) = New Label
         lbl(j).Left = 4
         lbl(j).Top = 8 + row * 24
         lbl(j).Width = 90
         lbl(j).Height = 20
         lbl(j).Text = tableschema(0, j)
         PanelIndexing.Controls.Add(lbl(j))
         ' The Id column is matched by name without regard to case and is hidden without taking a
         ' row. The first visible column becomes currenttextbox if none is set yet (-1).
         If tableschema(0, j).ToUpper <> Id_name.ToUpper Then
            tb(j).Visible = True
            lbl(j).Visible = True
            row += 1
            If currenttextbox = -1 Then currenttextbox = j
         Else
            tb(j).Visible = False
            lbl(j).Visible = False
         End If
         ' All generated boxes share the MaskedTextBox1_* handlers, which work out the column from
         ' currenttextbox or from the sender's index in tb.
         AddHandler tb(j).KeyPress, AddressOf MaskedTextBox1_KeyPress
         AddHandler tb(j).Validating, AddressOf MaskedTextBox1_Validating
         AddHandler tb(j).MouseDown, AddressOf MaskedTextBox1_MouseDown
         AddHandler tb(j).Enter, AddressOf MaskedTextBox1_Enter
         AddHandler tb(j).MaskInputRejected, AddressOf MaskedTextBox1_MaskInputRejected
      Next
      ' Sizes follow the MDI parent. With a parent 800 pixels high, PanelIndexing is 626 high at
      ' top 30, and PanelConfirm sits with its bottom one pixel below the panel's bottom edge.
      Me.Width = 532
      Me.Height = FormMDI.Height - 136
      PanelIndexing.Width = 320
      PanelIndexing.Top = 30
      PanelIndexing.Height = FormMDI.Height - 160 - 14
      PanelConfirm.Top = PanelIndexing.Top + (PanelIndexing.Height - PanelConfirm.Height) + 1
      PanelConfirm.Left = ButtonOptions.Left
      ' The designer's MaskedTextBox1 is moved off-screen. Validating uses it as a scratch box to
      ' obtain the blank text of a mask.
      MaskedTextBox1.Top = -200
      ListBox1.Visible = False
      MonthCalendar1.Left = 92
      MonthCalendar1.Top = -1
      ListBox1.Left = 153
      ListBox1.Top = 6
      ' datatype is the shared type name of the focused column; the KeyPress filter reads it.
      datatype = tableschema(1, currenttextbox)

      ' Applies defaults and places focus before the boxes are enabled.
      clearindexing()

      For j As Integer = 0 To nrcolumns - 1
         tb(j).Enabled = True
      Next
      tb(currenttextbox).BackColor = clr
      ' The label text and check state come from the saved vieweroptionindexing setting.
      If vieweroptionindexing = True Then
         CheckBoxViewer.Text = "Viewer: Integrated"
      Else
         CheckBoxViewer.Text = "Viewer: System default"
      End If
      CheckBoxViewer.Checked = vieweroptionindexing

      LabelBit.Text = ""

   End Sub
#End Region

#Region " insert record"
   Private Sub ButtonConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConfirm.Click
      insertrecord()
   End Sub

   ''' <summary>
   ''' Collects the non-blank boxes into a parameterised INSERT and runs it on a new OleDb
   ''' connection. It then reads the new auto-number, moves the file when replacing, and resets the
   ''' form for the next entry.
   ''' </summary>
   Sub insertrecord()

      Dim fld As String = ""
      Dim value As String = ""
      Dim placeholders As String = ""

      sqlstr = ""
      ' The Id box is emptied so a key left from a loaded record is not sent with the insert. It
      ' is refilled from @@IDENTITY after the insert.
      tb(Id_index).Text = ""

      Dim cn As New OleDbConnection
      Dim newrecord As Boolean = False
      ' Text of the file-name box, or "" when the table has no such column (IMG_index is -1).
      Dim oldfile As String = If(IMG_index >= 0, tb(IMG_index).Text, "")
      Dim vals As New System.Collections.Generic.List(Of Object)

      ' A record counts as new only when some non-blank field, other than an unticked "False",
      ' differs from the file path. The file name alone is not enough unless the table has exactly
      ' two columns (see below).
      For j As Integer = 0 To nrcolumns - 1
         If tb(j).Text.Trim <> "" And tb(j).Text <> "False" Then
            If IMG_index >= 0 Then
               If tb(j).Text <> oldfile Then
                  newrecord = True
               End If
            Else
               newrecord = True
            End If
         End If
      Next

      ' With exactly two columns, the Id and the file name, the file name is the only data, so it
      ' counts as a new record on its own.
      If IMG_index >= 0 And nrcolumns = 2 Then newrecord = True
      ' With nothing to save, focus goes to the first visible box: box 0, or box 1 when box 0 is
      ' the hidden Id.
      If newrecord = False Then
         MessageBox.Show("Please enter the data.", "Insert", MessageBoxButtons.OK)
         If tb(0).Visible = True Then
            tb(currenttextbox).BackColor = SystemColors.Control
            currenttextbox = 0
            tb(0).Focus()
            tb(currenttextbox).BackColor = clr
         Else
            tb(currenttextbox).BackColor = SystemColors.Control
            currenttextbox = 1
            tb(1).Focus()
            tb(currenttextbox).BackColor = clr
         End If
         Exit Sub
      Else
         ' When replacing onto a path that already exists, the method stops before touching the
         ' database, so no row is stored for a move that cannot be made.
         If IMG_index >= 0 Then
            newfilename = tb(IMG_index).Text
            If replacing = True Then
               If System.IO.File.Exists(newfilename) = True Then
                  MessageBox.Show(newfilename & " file already exists. Please change the file name.", "Insert", MessageBoxButtons.OK)
                  Exit Sub
               End If
            End If
         End If
         Try

            For j As Integer = 0 To nrcolumns - 1
               ' Every box's text, blanks included, is saved for REPEAT defaults and the Repeat
               ' button before any filtering.
               repeats(j) = tb(j).Text
               If tb(j).Text.Trim <> "" Then
                  '-----------------
                  value = tb(j).Text.Trim
                  Dim datatype As String = tableschema(1, j)
                  ' A masked date that IsDate rejects, such as one only partly typed, is left out
                  ' of the INSERT instead of failing the conversion.
                  If datatype = "System.DateTime" Then
                     If mask(j) <> "" Then
                        If Not IsDate(value) Then
                           value = ""
                        End If
                     End If
                  End If
                  If value <> "" Then

                     ' Each accepted column adds one bracketed name, one "?" and one value, so the
                     ' three stay aligned by position. OleDb binds "?" markers by order, so the
                     ' "@p" names are labels only.
                     fld = fld & "[" & tableschema(0, j) & "]" & ","
                     placeholders &= "?,"
                     vals.Add(fieldvalue(value, datatype))

                  End If
               End If
            Next
            ' Drops the trailing commas. If no column produced a value, fld is empty,
            ' Substring(-1) throws, and the outer Catch shows the message.
            fld = fld.Substring(0, fld.Length - 1)
            placeholders = placeholders.Substring(0, placeholders.Length - 1)

            ' For columns Title and File the result is INSERT INTO [T] ([Title],[File]) VALUES
            ' (?,?).
            sqlstr = "INSERT INTO [" & tablename & "] (" & fld & ") VALUES (" & placeholders & ")"

            cn.ConnectionString = connectionstring
            cn.Open()
            Dim cmd As New OleDbCommand(sqlstr, cn)
            For k As Integer = 0 To vals.Count - 1
               cmd.Parameters.AddWithValue("@p" & k, vals(k))
            Next

            Dim rcds As Integer = cmd.ExecuteNonQuery()
            If rcds = 0 Then
               MessageBox.Show("Update failed. Make sure that you have not changed a primary index field.")
               cn.Close()
            End If

            ' @@IDENTITY is asked on the same connection that ran the INSERT, so it returns the
            ' auto-number generated by that insert. It must run before cn.Close.
            Dim identitycmd As New OleDbCommand
            identitycmd.CommandText = "SELECT @@IDENTITY"
            identitycmd.Connection = cn
            tb(Id_index).Text = Integer.Parse(identitycmd.ExecuteScalar.ToString())
            cn.Close()

            ' The file is moved only after the row exists. If the move fails, the row stays and
            ' the user is told to move the file by hand. replacing is cleared so a later insert
            ' does not try the move again.
            If replacing = True Then
               Try
                  System.IO.File.Move(originalfilename, newfilename)
               Catch ex As Exception
                  MessageBox.Show(originalfilename & " file could not be moved to " & newfilename & ". Please move the file manually.", "Insert", MessageBoxButtons.OK)
               End Try
               replacing = False
            End If

            ButtonUpdate.Enabled = True

            ' Clears the shared current-record values so other code does not treat a row as
            ' selected.
            Id_value = 0
            IMG_value = ""
            currentcellvalue = ""
            currentrow = -1
            tb(currenttextbox).BackColor = SystemColors.Control
            If tb(0).Visible = True Then
               currenttextbox = 0
            Else
               currenttextbox = 1
            End If
            ' Lets pending UI messages run before the new box is highlighted and the fields are
            ' reset.
            Application.DoEvents()

            tb(currenttextbox).BackColor = clr
            clearindexing()

            ' Shown after clearindexing, which hides the label.
            LabelPosted.Visible = True

            ' Outlines the word "ARCHIVED" on the viewer's picture box through CreateGraphics.
            ' This draws on the control's surface, not into the Image, so the next repaint removes
            ' it. Drawing errors are ignored.
            Try
               If Not frmView.PictureBox1.Image Is Nothing Then
                  Dim g As Graphics = frmView.PictureBox1.CreateGraphics
                  g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                  Dim gPath As New System.Drawing.Drawing2D.GraphicsPath
                  Dim font As New Font("Segoe UI", 30, FontStyle.Bold)
                  Dim sf As New StringFormat
                  Dim pen As New Pen(Color.FromArgb(12, 95, 161), 1)

                  gPath.AddString("ARCHIVED", font.FontFamily, font.Style, 30, New Point(60, 30), sf)
                  g.DrawPath(pen, gPath)

                  pen.Dispose() : sf.Dispose() : gPath.Dispose() : font.Dispose()
                  g.Dispose()
                  g = Nothing
               End If
            Catch ex As Exception
            End Try

         Catch ex As Exception
            ' Any failure while building, converting or executing is reported, and the connection
            ' is closed if it is open.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
               cn.Close()
            Catch ex1 As Exception
            End Try
         End Try

         Exit Sub
      End If
   End Sub
#End Region

#Region " panels"

   ''' <summary>
   ''' A right click copies the list's currently selected item into the field being edited.
   ''' </summary>
   Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
      If e.Button = Windows.Forms.MouseButtons.Right Then
         tb(currenttextbox).Text = ListBox1.SelectedItem
         tb(currenttextbox).Focus()
      End If
   End Sub

   ''' <summary>
   ''' Writes the clicked calendar date into the current box, shaped to the box's mask when the mask
   ''' is one of four date layouts.
   ''' </summary>
   Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected
      Try
         Dim current As Integer = currenttextbox
         ' The short date is split on "/", "." or "-", and its parts keep their order. One-digit
         ' parts are zero-padded (3 becomes 03), and the two-digit masks keep only the last two
         ' digits of the year. Any failure is swallowed.
         Dim datetext As String = FormatDateTime(MonthCalendar1.SelectionStart, DateFormat.ShortDate)
         ' Only the four masks in the Select reshape the date. Any other mask, or no mask,
         ' receives the system short date unchanged.
         If mask(current) <> "" Then
            Dim parts() As String = datetext.Split("/"c, "."c, "-"c)
            ' Parts "3" and "7" become "03" and "07". The two-digit-year masks keep the last two
            ' characters of the four-digit third part.
            If parts(0).Length = 1 Then parts(0) = "0" & parts(0)
            If parts(1).Length = 1 Then parts(1) = "0" & parts(1)
            Select Case mask(current)
               Case "00/00/0000"
                  datetext = parts(0) & "/" & parts(1) & "/" & parts(2)
               Case "00/00/00"
                  datetext = parts(0) & "/" & parts(1) & "/" & parts(2).Substring(2)
               Case "00.00.0000"
                  datetext = parts(0) & "." & parts(1) & "." & parts(2)
               Case "00.00.00"
                  datetext = parts(0) & "." & parts(1) & "." & parts(2).Substring(2)
            End Select
         End If
         tb(currenttextbox).Text = datetext

         ' Focusing the box and sending TAB moves to the next field, which makes this box run its
         ' Validating check.
         Try
            tb(current).Focus()
            SendKeys.Send("{TAB}")
         Catch ex As Exception
            tb(current).Focus()
         End Try
      Catch ex As System.Exception
      End Try
   End Sub

   Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click
      clearindexing()
   End Sub

   ''' <summary>
   ''' "" or "[Cancel]" only hides the list. "[Blank]" empties the box and moves on. Any other item
   ''' is copied in and focus tabs on. The list is hidden again when the next box is entered.
   ''' </summary>
   Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
      Dim current As Integer = currenttextbox
      If (ListBox1.SelectedItem = "" Or ListBox1.SelectedItem = "[Cancel]") Then
         tb(current).Focus()
         ListBox1.Visible = False
      ElseIf ListBox1.SelectedItem = "[Blank]" Then
         tb(current).Text = ""
         tb(current).Focus()
         SendKeys.Send("{TAB}")
      Else
         tb(currenttextbox).Text = ListBox1.SelectedItem
         Try
            tb(current).Focus()
            SendKeys.Send("{TAB}")
         Catch ex As Exception
            tb(current).Focus()
         End Try
      End If
   End Sub
#End Region

#Region " indexing"

   ''' <summary>
   ''' Resets every box to its default, moves focus to the first field, restores button states and
   ''' clears the undo and loaded-record state.
   ''' </summary>
   Sub clearindexing()
      For j As Integer = 0 To nrcolumns - 1
         If defaults(j) <> "" Then
            '----TRUE / FALSE
            If tableschema(1, j) = "System.Boolean" Then
               ' The Boolean defaults "TRUE" and "YES" (any case) and "1" tick the box. Any other
               ' default leaves it unticked, and the hidden text is always "True" or "False".
               If defaults(j).ToUpper = "TRUE" Or defaults(j) = "1" Or defaults(j).ToUpper = "YES" Then
                  ck(j).Checked = True
                  tb(j).Text = "True"
               Else
                  ck(j).Checked = False

                  tb(j).Text = "False"
               End If
            Else
               ' "REPEAT" brings back the value the column had at the last insert. "TODAY" gives
               ' the current short date.
               If defaults(j) = "REPEAT" Then
                  tb(j).Text = repeats(j)
               ElseIf defaults(j) = "TODAY" Then
                  tb(j).Text = Now.ToShortDateString
               Else
                  tb(j).Text = defaults(j)
               End If
            End If

         Else
            ' Masked boxes are refreshed after clearing so the empty mask prompt is redrawn.
            If mask(j) <> "" Then
               tb(j).Text = ""
               tb(j).Refresh()
            Else
               tb(j).Text = ""
            End If
            ' A Boolean column without a default becomes unticked "False", so Boolean boxes are
            ' never blank. insertrecord and checkbeforeleave both ignore "False".
            If tableschema(1, j) = "System.Boolean" Then
               ck(j).Checked = False
               tb(j).Text = "False"
            End If
         End If
      Next
      ' Focus goes to box 0 unless column 0 has the VERIFY pattern, in which case it goes to box
      ' 1, unless that is VERIFY too. This avoids opening the verification prompts just by
      ' clearing. Errors here, such as a short pattern array, are ignored.
      Try
         If pattern(0) <> "VERIFY" Then
            If tb(0).Visible = True Then
               tb(currenttextbox).BackColor = SystemColors.Control
               currenttextbox = 0
               tb(0).Focus()
               tb(currenttextbox).BackColor = clr
            End If
         ElseIf pattern(0) = "VERIFY" And Not pattern(1) = "VERIFY" Then
            If tb(1).Visible = True Then
               tb(currenttextbox).BackColor = SystemColors.Control
               currenttextbox = 1
               tb(1).Focus()
               tb(currenttextbox).BackColor = clr
            End If
         End If

      Catch ex As Exception
      End Try

      ButtonConfirm.Enabled = True
      ButtonClear.Enabled = True
      ButtonDelete.Enabled = False
      ButtonUpdate.Enabled = False
      LabelPosted.Visible = False
      undostring = ""

      ' A primaryindex of -1 means no loaded record: Delete does nothing, and updatemode no longer
      ' keeps the Update button enabled.
      primaryindex = -1
      updatemode = False
      Me.Focus()
   End Sub

   ''' <summary>
   ''' Deletes the row whose Id equals primaryindex, after a Yes/No question, using the shared conn
   ''' and a SqlClient command rather than this form's OleDb connections.
   ''' </summary>
   Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
      If primaryindex >= 0 Then
         If MessageBox.Show("Are you sure you want to delete the last posted record?", "Delete record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
         End If
         Try
            conn.Open()
            Dim cmd As New SqlClient.SqlCommand

            cmd.CommandText = "DELETE FROM [" & tablename & "] WHERE [" & Id_name & "] = " & primaryindex
            cmd.Connection = conn

            Dim rcds As Integer = cmd.ExecuteNonQuery()
            conn.Close()

            primaryindex = -1
            ButtonDelete.Enabled = False
            ButtonUpdate.Enabled = False
            MessageBox.Show("Record deleted", "Undo", MessageBoxButtons.OK, MessageBoxIcon.Hand)
         Catch ex As Exception
            MessageBox.Show("Undo failed" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
               conn.Close()
            Catch ex1 As Exception
            End Try
         End Try
      End If
   End Sub
#End Region

#Region " document management"

   Private Sub ButtonOpenImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenImage.Click
      openimage_init()
   End Sub

   ''' <summary>
   ''' Checks for unsaved entries and for a file-name column, asks for a file, resets the folder
   ''' list, opens the file and remembers the chosen filter.
   ''' </summary>
   Sub openimage_init()
      If checkbeforeleave() = False Then Exit Sub
      If IMG_index = -1 Then
         MessageBox.Show("The database does not include an 'image file' field name, or it has been incorrectly specified in Setup. To use the document management, the database must have an 'image file' field.", "Missing field name", MessageBoxButtons.OK)
         ' The button stays disabled once the table is known to have no file-name column.
         ButtonOpenImage.Enabled = False
         Exit Sub
      End If
      If OpenFileDialog2.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

      ' A zero-length array has upper bound -1, which tells openimage_next to rebuild its file
      ' list from the newly chosen folder.
      ReDim arrayfiles(-1)

      openimage(OpenFileDialog2.FileName)
      ButtonNextImage.Enabled = True
      filterix = OpenFileDialog2.FilterIndex

      ' After the dialog and viewer have taken focus, the form and then the current box take it
      ' back. A failed Focus is ignored.
      Application.DoEvents()
      Me.Focus()
      Try
         tb(currenttextbox).Focus()
      Catch ex As Exception
      End Try
      Application.DoEvents()

      '--------------
   End Sub

   ''' <summary>
   ''' Looks up the row stored for filename and loads it, or prepares a new entry. It then shows the
   ''' file in the integrated viewer, hands it to the system, or falls back to the viewer when the
   ''' system launch fails.
   ''' </summary>
   Sub openimage(ByVal filename As String)
      originalfilename = filename
      newfilename = ""
      tempsourcefile = ""
      clearindexing()
      replacing = False

      clearindexing()

      ' The file path is passed as a parameter and compared with the file-name column. The shared
      ' cn, da_query and ds_query are used.
      Dim sqlstr0 As String = "SELECT * FROM [" & tablename & "] WHERE [" & Img_name & "] = ?"
      da_query = New OleDbDataAdapter(sqlstr0, cn)
      da_query.SelectCommand.Parameters.AddWithValue("@file", filename)
      ds_query = New DataSet()
      da_query.Fill(ds_query, tablename)

      Dim rcds As Integer = ds_query.Tables(tablename).Rows.Count

      ' Values are copied by position, so column j of SELECT * must be the column described by
      ' tableschema index j. Only the first matching row is loaded.
      If rcds > 0 Then
         For j As Integer = 0 To nrcolumns - 1
            Try
               tb(j).Text = ds_query.Tables(tablename).Rows(0).Item(j).ToString

               If tableschema(1, j) = "System.Boolean" Then
                  If tb(j).Text = "True" Then
                     ck(j).Checked = True
                  Else
                     ck(j).Checked = False
                  End If
               End If
            Catch ex As Exception
               MessageBox.Show("Error retrieving record*.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
               Exit Sub
            End Try
         Next
         ' The loaded Id becomes the target of a later Update.
         primaryindex = CInt(tb(Id_index).Text)
         ButtonUpdate.Enabled = True
         updatemode = True
      Else
         ' The marker is found anywhere in the path, ignoring case; for example inv[[P]]12.pdf
         ' gives the target inv12.pdf.
         If originalfilename.IndexOf("[[P]]", StringComparison.CurrentCultureIgnoreCase) > -1 Then
            newfilename = Replace(originalfilename, "[[P]]", "", Compare:=CompareMethod.Text)
            replacing = True
         Else
            newfilename = originalfilename
         End If
         ' For a new entry, the file-name box receives the target path that will be stored.
         tb(IMG_index).Text = newfilename
         ButtonUpdate.Enabled = False '---------not required
      End If

      ' When replacing, the viewer or external program gets a copy in tempfiles, leaving the
      ' original free for insertrecord's File.Move.
      If replacing Then
         Try
            If tempsourcefile <> "" Then
               If System.IO.File.Exists(tempsourcefile) Then
                  System.IO.File.Delete(tempsourcefile)
               End If
            End If
         Catch ex As Exception
         End Try

         Try
            ' The copy's name is the current tick count plus the original extension, so each open
            ' gets a new name.
            tempsourcefile = tempfiles & "\" & Now.Ticks & System.IO.Path.GetExtension(originalfilename)
            System.IO.File.Copy(originalfilename, tempsourcefile)
         Catch ex As Exception
            MessageBox.Show("Could not copy source file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
         End Try
      End If

      ' Upper-casing makes the extension test case-insensitive.
      Dim ext1 As String = System.IO.Path.GetExtension(originalfilename).ToUpper

      Dim doview As Boolean = False
      If ext1 = ".TIF" Or ext1 = ".TIFF" Or ext1 = ".BMP" Or ext1 = ".GIF" _
         Or ext1 = ".PNG" Or ext1 = ".JPG" Or ext1 = ".JPEG" Then
         doview = True
      End If
      ' The integrated viewer is used when its option is on and either a picture filter (index 3
      ' or above) was chosen or the extension is a picture type. Other files, such as PDFs chosen
      ' under filters 1 or 2, go to the system.
      If CheckBoxViewer.Checked = True And (OpenFileDialog2.FilterIndex > 2 Or doview = True) Then

         ' A hidden viewer is replaced by a new instance. Its picture box starts one pixel high
         ' until openfile fills it.
         If frmView.Visible = False Then
            frmView = New FormViewer
            frmView.PictureBox1.Height = 1
            frmView.Show()
         End If
         If replacing Then
            frmView.openfile(tempsourcefile)
         Else
            frmView.openfile(originalfilename)
         End If
         ' The rotate and display menu items are revealed the first time a file goes to the
         ' integrated viewer.
         If Rotate90ToolStripMenuItem.Visible = False Then

            Rotate90ToolStripMenuItem.Visible = True
            Rotate270ToolStripMenuItem.Visible = True
            ChangeDisplayToolStripMenuItem.Visible = True
            ToolStripSeparator5.Visible = True
            ToolStripSeparator6.Visible = True
         End If
         Exit Sub
      End If

      ' Launches the file with the program the system associates with it, giving it the temp copy
      ' when replacing.
      Dim p As New Process()

      If replacing Then
         Try
            If tempsourcefile <> "" Then
               If System.IO.File.Exists(tempsourcefile) Then
                  System.IO.File.Delete(tempsourcefile)
               End If
            End If
         Catch ex As Exception
         End Try

         Try
            tempsourcefile = tempfiles & "\" & Now.Ticks & System.IO.Path.GetExtension(originalfilename)
            System.IO.File.Copy(originalfilename, tempsourcefile)
         Catch ex As Exception
            MessageBox.Show("Could not copy source file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
         End Try
         p.StartInfo.FileName = tempsourcefile
      Else 'not replacing
         p.StartInfo.FileName = originalfilename
      End If

      Try
         p.Start()
         Application.DoEvents()
         FormMDI.Focus()
      Catch ex As Exception
         ' If the system launch fails for a picture file, the integrated viewer is tried instead.
         ' Other file types only get the error message.
         If doview = True Then
            Try
               If frmView.Visible = False Then
                  frmView = New FormViewer
                  frmView.Show()
               End If
               If replacing Then
                  frmView.openfile(tempsourcefile)
               Else
                  frmView.openfile(originalfilename)
               End If
               If Rotate90ToolStripMenuItem.Visible = False Then
                  Rotate90ToolStripMenuItem.Visible = True
                  Rotate270ToolStripMenuItem.Visible = True
                  ChangeDisplayToolStripMenuItem.Visible = True
                  ToolStripSeparator5.Visible = True
                  ToolStripSeparator6.Visible = True
               End If
               Exit Sub
            Catch ex1 As Exception
               MessageBox.Show("*Cannot open image file" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
               Exit Sub
            End Try
            Exit Sub
         End If
         MessageBox.Show("Cannot open image file" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   Private Sub ButtonNextImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonNextImage.Click
      openimage_next()
   End Sub

   ''' <summary>
   ''' Steps through files in the folder of the last opened file. The first call builds a sorted
   ''' list; later calls move one place, backwards when Ctrl is held.
   ''' </summary>
   Sub openimage_next()

      If checkbeforeleave() = False Then Exit Sub

      If arrayfiles.GetUpperBound(0) = -1 Then
         Try
            ' The patterns are indexed by the 1-based FilterIndex, with slot 0 unused. Index 4
            ' lists only the opened file's extension, so opening x.png lists *.png. Index 5 lists
            ' all files, as its filter does.
            Dim searchpatterns() As String = {Nothing, "*.*", "*.pdf", "*.tif*", "*" & IO.Path.GetExtension(OpenFileDialog2.FileName), "*.*"}
            Dim filter As String = searchpatterns(OpenFileDialog2.FilterIndex)
            ' At most 1000 matching files are kept. The array is then trimmed to the number found.
            ReDim arrayfiles(999)
            Dim j As Integer = 0
            Dim filename As String = OpenFileDialog2.FileName
            Dim path As String = IO.Path.GetDirectoryName(filename)

            Dim files() As String = System.IO.Directory.GetFiles(path, filter)

            For Each fl In files
               arrayfiles(j) = fl
               j += 1
               If j = 1000 Then Exit For
            Next
            ReDim Preserve arrayfiles(j - 1)
            ' After sorting, IndexOf finds the current file's place in the list, so the next step
            ' follows sort order.
            Array.Sort(arrayfiles)
            Application.DoEvents()
            arrayfileindex = Array.IndexOf(arrayfiles, filename)
            ' Ctrl on the first call only builds the list and stays on the current file.
            If ModifierKeys = Keys.Control Then
               Exit Sub
            End If
            ' Stepping past the last file throws an index error, which ends in a beep.
            arrayfileindex += 1
            openimage(arrayfiles(arrayfileindex))
         Catch ex As Exception
            Beep()
         End Try
      Else
         If ModifierKeys = Keys.Control Then
            arrayfileindex -= 1
         Else
            arrayfileindex += 1
         End If
         Try
            openimage(arrayfiles(arrayfileindex))
         Catch ex As Exception
         End Try
      End If

   End Sub

#End Region

#Region "update"

   ''' <summary>
   ''' Writes every non-Id column back to the loaded row: non-blank boxes as "?" parameters, blank
   ''' boxes as NULL, with the WHERE clause on primaryindex.
   ''' </summary>
   Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click
      Dim assignments As String = ""
      Dim column As String = ""
      Dim value As String = ""
      Dim vals As New System.Collections.Generic.List(Of String)
      Dim types As New System.Collections.Generic.List(Of String)
      For j As Integer = 0 To nrcolumns - 1
         Dim dt As String = tableschema(1, j)
         If tb(j).Text.Trim <> "" Then
            column = tableschema(0, j)
            ' The Id column is skipped by exact name match, so it is never in the SET list when
            ' its box is filled.
            If column <> Id_name Then
               column = "[" & tableschema(0, j) & "]"
               value = tb(j).Text.Trim
               If dt = "System.DateTime" Then
                  If mask(j) <> "" Then
                     If Not IsDate(value) Then
                        value = ""
                     End If
                  End If
               End If
               column = "[" & tableschema(0, j) & "]"
               ' A masked date that is not a real date is written as NULL, like a blank field.
               assignments &= "," & column & If(value = "", "= NULL", "= ?")
               ' vals and types stay parallel to the "?" markers in order, for conversion when the
               ' parameters are added.
               If value <> "" Then
                  vals.Add(value)
                  types.Add(dt)
               End If
            End If
         Else
            column = "[" & tableschema(0, j) & "]"
            assignments &= "," & column & "= NULL"
         End If
      Next
      If assignments.StartsWith(",") Then
         assignments = assignments.Substring(1)
      End If
      ' For example UPDATE [T] SET [Title]= ?,[Notes]= NULL WHERE [ID] = 42.
      sqlstr = "UPDATE [" & tablename & "] SET " & assignments & " WHERE [" & Id_name & "] = " & primaryindex
      assignments = assignments.Substring(1)

      Dim cn As New OleDbConnection
      cn.ConnectionString = connectionstring
      cn.Open()
      Dim cmd As New OleDbCommand(sqlstr, cn)


      Try
         ' Conversion happens inside the Try, so a value fieldvalue cannot convert is reported as
         ' an entry error and no update runs.
         For k As Integer = 0 To vals.Count - 1
            cmd.Parameters.AddWithValue("@p" & k, fieldvalue(vals(k), types(k)))
         Next
         Dim rcds As Integer = cmd.ExecuteNonQuery()
         MessageBox.Show("Record updated", "Update", MessageBoxButtons.OK)
         cn.Close()
      Catch ex As Exception
         Try
            cn.Close()
         Catch ex1 As Exception
         End Try
         MessageBox.Show(ex.Message, "Entry error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End Try
   End Sub

   ''' <summary>
   ''' Converts box text to the .NET type named in tableschema, using VB's culture-aware
   ''' conversions; for example a Boolean column's "True" becomes the Boolean True. Other type names
   ''' pass the text through. A failed conversion throws to the caller, whose Catch reports it.
   ''' </summary>
   Private Function fieldvalue(ByVal text As String, ByVal datatype As String) As Object
      Select Case datatype
         Case "System.DateTime"
            Return CDate(text)
         Case "System.Boolean"
            Return CBool(text)
         Case "System.Int32"
            Return CInt(text)
         Case "System.Single"
            Return CSng(text)
         Case Else
            Return text
      End Select
   End Function
#End Region

#Region " controls on form"
   ''' <summary>
   ''' The saved option and the label change only while the form is visible.
   ''' </summary>
   Private Sub CheckBoxViewer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxViewer.CheckedChanged
      If Me.Visible = True Then
         vieweroptionindexing = CheckBoxViewer.Checked
         If CheckBoxViewer.Checked = True Then
            CheckBoxViewer.Text = "Viewer: Integrated"
         Else
            CheckBoxViewer.Text = "Viewer: System default"
         End If
      End If
   End Sub

   Private Sub ButtonDatePicker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDatePicker.Click
      If MonthCalendar1.Visible = False Then
         MonthCalendar1.Visible = True
      Else
         MonthCalendar1.Visible = False
      End If
   End Sub

   ''' <summary>
   ''' Asks for a key, loads that row into the boxes by position, and puts the form into update mode
   ''' for it.
   ''' </summary>
   Private Sub OpenbyPrimaryKey()
      Try
         Dim frminput As New FormInput
         frminput.TextBox1.Text = Id_value
         frminput.Label1.Text = "Please enter the primary key. The primary keys" & vbCr & vbLf & "are shown in the last column of the Search table (" & Id_name & ")."
         frminput.Left = FormMDI.Left + 20
         frminput.Top = FormMDI.Top + 20
         frminput.TextBox1.Focus()
         frminput.ShowDialog()
         If frminput.Tag <> "OK" Then
            Exit Sub
         End If
         Dim PKstr As String = frminput.TextBox1.Text
         Dim PK As Integer = 0
         If PKstr <> "" Then
            ' Val reads the leading number, so "12abc" gives 12 and "abc" gives 0. For an Integer,
            ' comparing with Nothing means comparing with 0, so a zero key ends without a query.
            PK = Val(PKstr)
         End If
         If PK = Nothing Then
            Exit Sub
         End If
         clearindexing()

         ' PK is an Integer, so concatenating it yields only digits and a sign.
         Dim sqlstrPK As String = "SELECT * FROM [" & tablename & "] WHERE [" & Id_name & "] = " & PK
         da_query = New OleDbDataAdapter(sqlstrPK, cn)
         ds_query = New DataSet()
         da_query.Fill(ds_query, tablename)

         If ds_query.Tables(tablename).Rows.Count < 1 Then
            MessageBox.Show("No record found.", "Search primary key", MessageBoxButtons.OK)
            Exit Sub
         End If

         For j As Integer = 0 To nrcolumns - 1
            Try
               tb(j).Text = ds_query.Tables(tablename).Rows(0).Item(j).ToString
               If tableschema(1, j) = "System.Boolean" Then
                  If tb(j).Text = "True" Then
                     ck(j).Checked = True
                  Else
                     ck(j).Checked = False
                  End If
               End If
            Catch ex As Exception
               MessageBox.Show("Error retrieving record**", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
               Exit Sub
            End Try
         Next

         ' Like openimage, the loaded Id becomes the Update target.
         primaryindex = CInt(tb(Id_index).Text.Trim)
         ButtonUpdate.Enabled = True
         updatemode = True
      Catch ex As Exception
         Beep()
      End Try
   End Sub

   ''' <summary>
   ''' Page items are shown only when the viewer holds more than one page. The Insert item follows
   ''' the Confirm button's state, and the menu opens at a fixed offset from the MDI parent.
   ''' </summary>
   Private Sub ButtonOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOptions.Click
      If frmView.nrpages > 1 Then
         NextPageToolStripMenuItem.Visible = True
         PreviousPageToolStripMenuItem.Visible = True
         ToolStripSeparator4.Visible = True
      Else
         NextPageToolStripMenuItem.Visible = False
         PreviousPageToolStripMenuItem.Visible = False
         ToolStripSeparator4.Visible = False
      End If
      OKInsertToolStripMenuItem.Enabled = ButtonConfirm.Enabled
      ContextMenuStripOptions.Show(FormMDI.Left + 150, FormMDI.Top + 150)
   End Sub

   ''' <summary>
   ''' The menu items send the same codes that Ctrl keys produce, so menu and keyboard share one
   ''' path through shortcuts.
   ''' </summary>
   Private Sub DatabaseLookupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseLookupToolStripMenuItem.Click
      shortcuts(12)
   End Sub

   Private Sub OpenByPrimaryKeyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenByPrimaryKeyToolStripMenuItem.Click
      shortcuts(11)
   End Sub

   Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
      shortcuts(26)
   End Sub

   ''' <summary>
   ''' Shows the calendar in place of the dropdown list. No Handles clause attaches this method to
   ''' an event.
   ''' </summary>
   Private Sub CalendarDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
      ListBox1.Visible = False
      MonthCalendar1.Visible = True
   End Sub

   Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
      shortcuts(15)
   End Sub

   Private Sub NextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextFileToolStripMenuItem.Click
      shortcuts(14)
   End Sub

   Private Sub RepeatEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepeatEntryToolStripMenuItem.Click
      shortcuts(19)
   End Sub

   Private Sub OKInsertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKInsertToolStripMenuItem.Click
      shortcuts(9)
   End Sub

   Private Sub NextPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextPageToolStripMenuItem.Click
      shortcuts(16)
   End Sub

   Private Sub PreviousPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousPageToolStripMenuItem.Click
      shortcuts(116)
   End Sub

   Private Sub ChangeDisplayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeDisplayToolStripMenuItem.Click
      shortcuts(4)
   End Sub

   Private Sub CloseAdobeViewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAdobeViewerToolStripMenuItem.Click
      shortcuts(21)
   End Sub

#End Region

#Region " shortcuts"
   ''' <summary>
   ''' Codes are the character codes of Ctrl+letter (A = 1 … Z = 26), plus 100 when Shift is also
   ''' held. Ctrl+O = 15 opens a file, Ctrl+N = 14 opens the next file, Ctrl+L = 12 looks up, Ctrl+K
   ''' = 11 opens by key, Ctrl+R = 18 and Ctrl+Shift+R = 118 rotate, and Ctrl+P = 16 and
   ''' Ctrl+Shift+P = 116 turn pages.
   ''' </summary>
   Sub shortcuts(ByVal code As Integer)
      Select Case code
         Case 15
            openimage_init()
         Case 14
            openimage_next()
         Case 12
            'Lookup database
            If frmLookup Is Nothing Then
               frmLookup = New FormLookup
               frmLookup.TopMost = True
            End If
            ' Focus is put on the box before lookupcontrol is captured and the modal dialog opens.
            tb(currenttextbox).Focus()
            ' lookupcontrol is set to the focused field before the dialog opens.
            lookupcontrol = tb(currenttextbox)
            frmLookup.ShowDialog()
         Case 11
            OpenbyPrimaryKey()
         Case 18
            frmView.rotate(90)
         Case 118
            frmView.rotate(270)
         ' Ctrl+S (19) copies the value this column had at the last insert.
         Case 19
            tb(currenttextbox).Text = repeats(currenttextbox)
         Case 26
            If undostring <> "" Then
               tb(currenttextbox).Text = undostring
            End If
         Case 9              'OK Insert
            insertrecord()
         Case 16             'next page display
            frmView.nextpage()
         Case 116             'previous page display
            frmView.previouspage()
         Case 4              'change display
            ' Each press moves the display one step: actual size to fit, fit to width, width to
            ' actual size.
            Dim sizemethod As String = frmView.sizemethod
            If sizemethod = "actual" Then
               frmView.displayfit()
            ElseIf sizemethod = "fit" Then
               frmView.displayfit2width()
            ElseIf sizemethod = "width" Then
               frmView.displayactual()
            End If
         Case 21              'Close viewer
            Try
               ' Kills the first process with this name. When none is running, the index error is
               ' ignored.
               Dim allViewers() As Process = Process.GetProcessesByName("AcroRd32")
               allViewers(0).Kill()
            Catch ex As Exception
            End Try
      End Select
   End Sub

   ''' <summary>
   ''' Puts back the text the box had when it was entered.
   ''' </summary>
   Private Sub ButtonUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUndo.Click
      tb(currenttextbox).Text = undostring
   End Sub

   Private Sub ButtonRepeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRepeat.Click
      '--------------------------
      tb(currenttextbox).Text = repeats(currenttextbox)

      ' For a Boolean column the check box is set from the repeated text. A blank text fails the
      ' Boolean conversion, and the error is ignored.
      Try
         Dim datatype As String = tableschema(1, currenttextbox)
         If datatype = "System.Boolean" Then
            ck(currenttextbox).Checked = tb(currenttextbox).Text
         End If
      Catch ex As Exception

      End Try

   End Sub

   Private Sub MonthCalendar1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MonthCalendar1.MouseUp
      MonthCalendar1.Visible = False
   End Sub

   ''' <summary>
   ''' Finds the sender's column with IndexOf and writes the Boolean as "True" or "False" into the
   ''' hidden box.
   ''' </summary>
   Private Sub CheckBoxMaster_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMaster.CheckedChanged
      Dim ix As Integer = Array.IndexOf(ck, sender)

      tb(ix).Text = ck(ix).Checked
   End Sub


#End Region

#Region " verification"

   ''' <summary>
   ''' Runs whenever a generated box gets focus. It makes that box current, runs double-entry
   ''' verification for VERIFY columns, shows the dropdown list, takes the undo snapshot and enables
   ''' the buttons that fit the column's type.
   ''' </summary>
   Private Sub MaskedTextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.Enter
      Try
         tb(currenttextbox).BackColor = SystemColors.Control
         currenttextbox = Array.IndexOf(tb, sender)
         Application.DoEvents()

         ' A VERIFY column is filled only through InputBoxes placed at the box. A value must be
         ' typed twice the same way, with one retry allowed. After two failures the box is
         ' emptied.
         If pattern(currenttextbox) = "VERIFY" Then
            verificationstring = ""
            Dim pt As Point = tb(currenttextbox).PointToScreen(New Point(0, 0))
            Dim prompt As String = "Enter data for " & lbl(currenttextbox).Text & vbCr & vbLf & vbCr & vbLf
            Dim clearhint As String = "To clear/cancel the entry, enter one or more spaces and press OK button."
            Dim entry As String = InputBox(prompt & clearhint, "Input", "", pt.X, pt.Y)
            If entry.Trim <> "" Then
               verificationstring = entry
               ' The clipboard is cleared when it holds the first entry, so the confirming entry
               ' has to be typed rather than pasted. GetText gives "" for an empty clipboard, where
               ' Mono's GetDataObject gives Nothing.
               If Clipboard.GetText() = verificationstring Then
                  Clipboard.Clear()
               End If
               Dim confirm As String = InputBox("For verification, enter same data again.", "Input", "", pt.X, pt.Y)
               ' The retry path clears the clipboard in the same way before asking again.
               If entry.Trim <> "" Then
                  If confirm = verificationstring Then
                     tb(currenttextbox).Text = verificationstring
                  Else
                     If Clipboard.GetText() = verificationstring Then
                        Clipboard.Clear()
                     End If
                     verificationstring = ""
                     Dim retry As String = InputBox("Incorrect input, try again. " & prompt, "Input", "", pt.X, pt.Y)
                     If retry.Trim <> "" Then
                        verificationstring = retry
                        If Clipboard.GetText() = verificationstring Then
                           Clipboard.Clear()
                        End If
                        Dim retryconfirm As String = InputBox("For verification, enter same data again.", "Input", "", pt.X, pt.Y)
                        If retryconfirm = verificationstring Then
                           tb(currenttextbox).Text = verificationstring
                        Else
                           MessageBox.Show("Incorrect entry. Go back to the field and re-enter the data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                           tb(currenttextbox).Text = ""
                           verificationstring = ""
                        End If
                     Else
                        verificationstring = ""
                     End If
                  End If
               Else
                  verificationstring = ""
               End If
            Else
               verificationstring = ""
               ' InputBox returns "" on Cancel, so Cancel leaves the box as it was, while entering
               ' only spaces clears it.
               If entry <> "" Then tb(currenttextbox).Text = ""
            End If
            Try
               ' Tabbing on keeps focus out of the VERIFY box, so verification is not started
               ' again.
               SendKeys.Send("{TAB}")
               Application.DoEvents()
            Catch ex1 As Exception
            End Try
         End If
         tb(currenttextbox).BackColor = clr
         ListBox1.Visible = False
         datatype = tableschema(1, currenttextbox)
         ' A spec such as "Red|Blue" gives the items Red, Blue, [Blank] and [Cancel].
         If dropdown(currenttextbox) <> "" Then
            ListBox1.Items.Clear()

            Dim sa() As String = dropdown(currenttextbox).Split("|")
            For k As Integer = 0 To sa.GetUpperBound(0)
               ListBox1.Items.Add(sa(k))
            Next
            ListBox1.Items.Add("[Blank]")
            ListBox1.Items.Add("[Cancel]")
            ListBox1.Visible = True
         End If
         undostring = tb(currenttextbox).Text

         ' The caret of a masked box moves to the first position.
         If mask(currenttextbox) <> "" Then
            SendKeys.Send("{HOME}")
         End If

         ButtonConfirm.Enabled = True
         ButtonDelete.Enabled = False
         If updatemode = False Then ButtonUpdate.Enabled = False
         LabelPosted.Visible = False
         ButtonDatePicker.Enabled = True
         DatabaseLookupToolStripMenuItem.Enabled = True

         ' The date picker is disabled for numeric and Boolean columns. Lookup is disabled for
         ' those and for dates.
         If datatype = "System.Int32" Or datatype = "System.Boolean" _
            Or datatype = "System.Single" Then
            ButtonDatePicker.Enabled = False
            DatabaseLookupToolStripMenuItem.Enabled = False
         ElseIf datatype = "System.DateTime" Then
            DatabaseLookupToolStripMenuItem.Enabled = False
         End If

      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Enter acts as TAB. Ctrl+V (22) and Ctrl+X (24) go through to the box for paste and cut. Other
   ''' Ctrl characters and Ctrl+Shift characters (code + 100) are consumed and passed to shortcuts.
   ''' </summary>
   Private Sub MaskedTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox1.KeyPress
      If Asc(e.KeyChar) = 13 Then
         e.Handled = True
         SendKeys.Send("{TAB}")
      ElseIf ModifierKeys = Keys.Control Then
         Dim code As Integer = Asc(e.KeyChar)
         If code = 22 Or code = 24 Then
            '-------------------
         Else
            e.Handled = True
            shortcuts(code)
            Application.DoEvents()
         End If
      ElseIf ModifierKeys = (Keys.Control + Keys.Shift) Then
         Dim code As Integer = Asc(e.KeyChar)
         e.Handled = True
         shortcuts(code + 100)
         Application.DoEvents()
      Else
         ' Without modifiers, integer columns accept only digits, "-" and backspace (8). Single
         ' columns also accept the decimal separator decsep. Other types are not filtered.
         Dim ch As String = e.KeyChar
         Select Case datatype
            Case "System.Int32"
               If Not IsNumeric(ch) And ch <> "-" And Asc(ch) <> 8 Then
                  e.Handled = True
               End If
            Case "System.Single"
               If Not IsNumeric(ch) And ch <> decsep And ch <> "-" And Asc(ch) <> 8 Then
                  e.Handled = True
               End If
         End Select
      End If

   End Sub

   ''' <summary>
   ''' Shows a three-second tooltip above the current box when a typed character does not fit the
   ''' mask and the mask is still incomplete.
   ''' </summary>
   Private Sub MaskedTextBox1_MaskInputRejected(ByVal sender As Object, ByVal e As System.Windows.Forms.MaskInputRejectedEventArgs) Handles MaskedTextBox1.MaskInputRejected
      If tb(currenttextbox).MaskCompleted = False Then
         ToolTip1.Show("Incorrect mask input", tb(currenttextbox), 0, -20, 3000)
         Beep()
      End If
   End Sub
   '---------------------------
   Private Sub MaskedTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MaskedTextBox1.MouseDown
      ' A mouse click in a box turns the Undo-button skip off again.
      donotvalidate = False
      If ModifierKeys = Keys.Control Then
      Else
      End If
   End Sub

   ''' <summary>
   ''' Set while the pointer is over the Undo button, so the date check in Validating is skipped
   ''' once and Undo can be clicked while the box holds an invalid date.
   ''' </summary>
   Dim donotvalidate As Boolean = False

   ''' <summary>
   ''' Checks the current box when it loses focus. On failure it shows a message and refocuses the
   ''' box instead of setting e.Cancel. VERIFY columns and blank text are not checked.
   ''' </summary>
   Private Sub MaskedTextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MaskedTextBox1.Validating

      If currenttextbox = -1 Then Exit Sub

      If pattern(currenttextbox) = "VERIFY" Then Exit Sub
      Dim txt As String = tb(currenttextbox).Text
      LabelBit.Text = ""
      If txt.Trim = "" Then Exit Sub
      Dim dt As String = tableschema(1, currenttextbox)
      If dt = "System.Int32" Then
         If Not IsNumeric(txt) Then
            MessageBox.Show("Text must be numeric.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb(currenttextbox).Focus()
            Exit Sub
         End If
         ' "2.5" passes IsNumeric, but Val gives 2.5 and CInt gives 2, so decimals are refused.
         If Val(txt) <> CInt(txt) Then
            MessageBox.Show("Decimal values are not allowed.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb(currenttextbox).Focus()
            Exit Sub
         End If
      ElseIf dt = "System.Single" Then
         If Not IsNumeric(txt) Then
            MessageBox.Show("Text must be numeric.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb(currenttextbox).Focus()
            Exit Sub
         End If

      ElseIf dt = "System.Boolean" Then
         ' Any Boolean text other than "True" or "False" is reset to unticked "False".
         If txt <> "True" And txt <> "False" And txt <> "" Then
            MessageBox.Show("Value must be 'True' or 'False'.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb(currenttextbox).Text = "False"
            ck(currenttextbox).Checked = "False"
            tb(currenttextbox).Focus()
            Exit Sub
         End If
      ElseIf dt = "System.DateTime" Then
         If donotvalidate = True Then
            donotvalidate = False
            Exit Sub
         End If
         If Not IsDate(txt) Then
            If mask(currenttextbox) = "" Then
               MessageBox.Show("Text must be a valid date.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
               tb(currenttextbox).Focus()
               Exit Sub
            Else
               ' With a mask, the invalid-date message appears only when the text is as long as
               ' the mask. Shorter entries go on to the mask check below.
               If txt.Length = mask(currenttextbox).Length Then
                  MessageBox.Show("Text must be a valid date.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                  tb(currenttextbox).Focus()
                  Exit Sub
               End If
            End If
         End If
      ElseIf dt = "System.String" Then
         ' String length is checked against the column size from tableschema(2, j).
         If tb(currenttextbox).TextLength > tableschema(2, currenttextbox) Then
            MessageBox.Show("Number of characters exceed the maximum field size.", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            tb(currenttextbox).Focus()
            Exit Sub
         End If
      End If

      ' An incomplete masked box is compared with the off-screen box given the same mask and no
      ' input. An untouched box matches and passes; a partly typed one differs and is refused.
      If mask.GetUpperBound(0) > -1 Then
         If mask(currenttextbox).Trim <> "" Then
            If Not tb(currenttextbox).MaskCompleted Then
               MaskedTextBox1.Mask = mask(currenttextbox)
               If tb(currenttextbox).Text <> MaskedTextBox1.Text Then
                  MessageBox.Show("Please complete the field, or delete the entry. Characters must be consistent with the mask. ", "Edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                  tb(currenttextbox).Focus()
                  Exit Sub
               End If
            End If
         End If
      End If

      If pattern.GetUpperBound(0) > -1 Then
         If pattern(currenttextbox).Trim <> "" Then
            ' Patterns use VB Like syntax; for example "A###" accepts "A123".
            If Not txt Like pattern(currenttextbox) Then
               MessageBox.Show("Text does not match pattern (" & pattern(currenttextbox) & ").", "Edit data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
               tb(currenttextbox).Focus()
            Else
            End If
         Else

         End If
      Else

      End If
   End Sub
#End Region

   Private Sub Rotate90ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rotate90ToolStripMenuItem.Click
      shortcuts(18)
   End Sub

   Private Sub Rotate270ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rotate270ToolStripMenuItem.Click
      shortcuts(118)
   End Sub

   ''' <summary>
   ''' Puts the full path of a chosen file into the current box.
   ''' </summary>
   Private Sub FilePathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilePathToolStripMenuItem.Click

      OpenFileDialog3.Filter = "All files (*.*)|*.*"
      If OpenFileDialog3.ShowDialog = Windows.Forms.DialogResult.OK Then
         tb(currenttextbox).Text = OpenFileDialog3.FileName
      End If


   End Sub

   ''' <summary>
   ''' Returns True when it is fine to leave the entries. A box counts as unsaved when it is
   ''' non-blank, is not the file-name box, is not "False", has no default, and, if masked, has text
   ''' as long as the mask. If any box counts, the user chooses between leaving (True) and staying
   ''' (False).
   ''' </summary>
   Public Function checkbeforeleave() As Boolean
      Dim unsaved As Boolean = False
      Try
         For j As Integer = 0 To nrcolumns - 1
            If tb(j).Text.Trim <> "" Then
               If j = IMG_index Then
               Else
                  If tb(j).Text = "False" Then
                  ElseIf defaults(j) <> "" Then
                  ElseIf mask(j) <> "" Then
                     ' A masked box whose text length differs from its mask length is not counted
                     ' as unsaved.
                     If mask(j).Length <> tb(j).Text.Length Then
                     Else
                        unsaved = True
                     End If
                  Else
                     unsaved = True
                  End If
               End If
            End If
         Next
      Catch ex As Exception
      End Try
      If unsaved Then
         Dim msgtext As String = "There may be un-saved data. You should always press 'OK Insert' or Clear' after you complete the entries." & vbCrLf & vbCrLf & "Click OK to leave the window WITHOUT saving the data."
         If MessageBox.Show(msgtext, "Archive", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            Return True
         Else
            Return False
         End If
      Else
         Return True
      End If
   End Function

   ''' <summary>
   ''' Entering and leaving the Undo button switch the one-time date-validation skip on and off.
   ''' </summary>
   Private Sub ButtonUndo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonUndo.MouseEnter
      donotvalidate = True
   End Sub
   Private Sub ButtonUndo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonUndo.MouseLeave
      donotvalidate = False
   End Sub

   Private Sub PanelIndexing_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelIndexing.Paint

   End Sub

   Private Sub MonthCalendar1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged

   End Sub

   Private Sub FormIndexing_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

   End Sub
End Class
