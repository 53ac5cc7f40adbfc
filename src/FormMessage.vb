''' <summary>
''' Shows caller-supplied pairs in a two-column grid and copies text to the clipboard. The caller
''' fills datavalues before the form loads, and Load copies the first nrcolumns pairs into the grid.
''' Each copy comes from one of three places: the main text box, the line text box, or the selected
''' cell.
''' </summary>
Public Class FormMessage
    ''' <summary>
    ''' Holds pairs as (row, 0) and (row, 1), for up to 51 rows.
    ''' </summary>
    Public datavalues(50, 1) As Object
    Private Sub ButtonClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClipboard.Click
        Try
            Clipboard.SetText(TextBox1.Text) 'Add the texts to the clipboard.
            Me.Close()
        Catch ex As Exception
            ' The form closes whether or not the copy succeeds, so the user sees the error only in
            ' this message box.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Clipboard.SetText(TextBoxLine.Text) 'Add the texts to the clipboard.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub FormMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rows are created first so that the next loop can address each cell by column and row.
        For i As Integer = 0 To nrcolumns - 1
            DataGridView1.Rows.Add()
            DataGridView1.Columns.Item(1).Width = 500
        Next
        For i As Integer = 0 To nrcolumns - 1
            Me.DataGridView1.Item(0, i).Value = datavalues(i, 0)
            Me.DataGridView1.Item(1, i).Value = datavalues(i, 1)
        Next
    End Sub

    Private Sub ButtonCell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCell.Click
        Dim celltext As String = Convert.ToString(DataGridView1.Item(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex).Value)
        ' Skipping empty text avoids the exception Clipboard.SetText raises for an empty string.
        If celltext <> "" Then Clipboard.SetText(celltext) 'Add the texts to the clipboard.
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

End Class
