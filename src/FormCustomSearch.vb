''' <summary>
''' A dialog that collects a custom SELECT statement for the caller, which after closing reads Tag
''' ("OK" or empty) and TextBox1.Text. Loading prefills "SELECT * FROM [table] WHERE " with the
''' caret at the end. Recall inserts Module1.lastsql and is disabled when lastsql is empty.
''' </summary>
Public Class FormCustomSearch

    Private Sub ButtonRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRecall.Click

        TextBox1.Text = Module1.lastsql

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        TextBox1.Text = ""
        Me.Tag = ""
        Me.Close()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Text that is blank after trimming leaves the form open and Tag unchanged.
        If TextBox1.Text.Trim <> "" Then
            Me.Tag = "OK"
            Me.Close()
        End If

    End Sub

    Private Sub FormCustomSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.Text = "SELECT * FROM [" & Module1.tablename & "] WHERE "
        TextBox1.SelectionStart = TextBox1.Text.Length

        If Module1.lastsql = "" Then
            ButtonRecall.Enabled = False
        End If

    End Sub

End Class
