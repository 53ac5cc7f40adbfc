' Lets the user edit up to ten linked applications, each an executable path plus an optional
' switch, kept as child elements of a Setup XML file at the path held in setup4. Load builds ten
' rows of controls in Panel1 and fills them from that file. A browse click puts a chosen file into
' its own row. OK rewrites the whole file from the rows, empties apps and appsswitch, then closes.
' The three control arrays share one index per row, so row i always pairs with elements App{i} and
' AppSW{i}.
Imports System.IO
Imports System.Xml

Public Class FormApps

    ''' <summary>
    ''' Indexes 0 to 9 give ten rows; the same index across tbpath, tbswitch and btbrowse forms one
    ''' row and matches the digit in the XML element names.
    ''' </summary>
    Dim tbpath(9) As TextBox
    Dim tbswitch(9) As TextBox
    Dim btbrowse(9) As Button

    Private Sub FormApps_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '
        Dim msg As String = "Insert up to 10 linked applications. Enter the .exe file name"
        msg = msg & vbCrLf & "by clicking on the Ellipsis (...) button. The 'Switch' entry"
        msg = msg & vbCrLf & "is optional and is normally not required. See also user guide."
        '
        Label1.Text = msg
        Labelfilepath.Text = setup4
        '
        Dim fbox As New Font("Arial", 8)
        Dim ftext As New Font("Segoe UI", 10, FontStyle.Bold)
        '
        Dim i As Integer = 0
        Do
            tbpath(i) = New TextBox
            tbpath(i).Left = 10
            ' Rows sit 24 pixels apart starting at 28, so row 3 is placed at 28 + 3 * 24 = 100,
            ' level with its button and switch box.
            tbpath(i).Top = 28 + i * 24
            tbpath(i).Width = 460
            tbpath(i).Height = 20
            tbpath(i).Visible = True
            ' Being read-only, a path can only be set by the browse button or by loading the file.
            tbpath(i).ReadOnly = True
            tbpath(i).Font = fbox
            tbpath(i).TabStop = False
            '
            Panel1.Controls.Add(tbpath(i))
            '
            btbrowse(i) = New Button
            btbrowse(i).Left = 472
            btbrowse(i).Top = 28 + i * 24
            btbrowse(i).Width = 30
            btbrowse(i).Height = 20
            btbrowse(i).Font = ftext
            btbrowse(i).Text = Chr(183) & Chr(183) & Chr(183)
            btbrowse(i).Visible = True
            '
            Panel1.Controls.Add(btbrowse(i))
            '
            tbswitch(i) = New TextBox
            tbswitch(i).Left = 516
            tbswitch(i).Top = 28 + i * 24
            tbswitch(i).Width = 60
            tbswitch(i).Height = 20
            tbswitch(i).Visible = True
            '
            Panel1.Controls.Add(tbswitch(i))
            '
            AddHandler btbrowse(i).Click, AddressOf ButtonMaster_Click
            '
            '
            i = i + 1
        Loop Until i = 10
        '
        Label2.Left = 10
        Label3.Left = 516
        Label2.Top = 4
        Label3.Top = 4
        Label2.Text = "Application executable path"
        Label3.Text = "Switch"
        '
        If File.Exists(setup4) Then
            Try
                Dim DS As New DataSet
                DS.ReadXml(setup4)
                Dim dt As DataTable = DS.Tables(0)
                ' Select("True") returns every row of the first table, and each later row
                ' overwrites the boxes. A pair is read only when both its App and AppSW columns
                ' exist, which matches OK writing them together. Any read or conversion failure
                ' ends loading silently and keeps the boxes already filled.
                Dim rows As DataRow() = dt.Select("True")
                For Each row As DataRow In rows
                    For j = 0 To 9
                        If dt.Columns.Contains("App" & j.ToString) AndAlso dt.Columns.Contains("AppSW" & j.ToString) Then
                            tbpath(j).Text = row("App" & j.ToString)
                            tbpath(j).SelectionStart = tbpath(j).Text.Length
                            tbswitch(j).Text = row("AppSW" & j.ToString)
                        End If
                    Next
                Next
                DS.Clear()
                '
            Catch ex As Exception
            End Try
        End If
        '
    End Sub

    Private Sub ButtonMaster_Click(sender As System.Object, e As System.EventArgs) Handles ButtonMaster.Click
        OpenFileDialog1.Filter = "All files (*.*)|*.*|Executables (*.exe)|*.exe"
        ' FilterIndex counts from 1, so 2 selects the Executables filter.
        OpenFileDialog1.FilterIndex = 2
        '
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                ' Each row button finds its row by its position in btbrowse. A sender not in btbrowse gives
                ' -1, the array access throws, and the Catch only beeps.
                Dim i As Integer = Array.IndexOf(btbrowse, sender)
                tbpath(i).Text = OpenFileDialog1.FileName
            Catch ex As Exception
                Beep()
            End Try
        End If
    End Sub

    Private Sub TextBoxMaster_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBoxMaster.MouseDown
        Beep()
    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        '
        Try
            ' The file is rewritten from scratch and only rows with a path are written, so a blank
            ' path also drops its switch. For example, a path in row 4 alone gives a Setup element
            ' holding just App4 and AppSW4.
            Dim xmlWriter As New XmlTextWriter(setup4, System.Text.Encoding.UTF8)
            xmlWriter.WriteStartDocument()
            xmlWriter.WriteStartElement("Setup")
            '
            Dim i As Integer = 0
            Do
                If tbpath(i).Text <> "" Then
                    xmlWriter.WriteStartElement("App" & i.ToString)
                    xmlWriter.WriteString(tbpath(i).Text)
                    xmlWriter.WriteEndElement()
                    '
                    xmlWriter.WriteStartElement("AppSW" & i.ToString)
                    xmlWriter.WriteString(tbswitch(i).Text)
                    xmlWriter.WriteEndElement()
                End If
                i = i + 1
            Loop Until i = 10
            xmlWriter.WriteEndDocument()
            xmlWriter.Flush()
            xmlWriter.Close()
            '
            ReDim apps(-1)
            ReDim appsswitch(-1)
            '
            Close()
            '
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        '
    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub TextBoxMaster_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxMaster.TextChanged

    End Sub
End Class
