''' <summary>
''' A dialog that checks a connection string and a table name, then records its outcome in Tag as
''' "OK" or "Cancel" before closing, so the caller can read the result after the form is gone. The
''' OK handler stops at the first failed check, shows a message, focuses the offending text box and
''' leaves the form open.
''' </summary>
Public Class FormFixXML

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Text containing the run of x's is refused before any other check, so the file test never
        ' sees it.
        If Me.TextBoxConnectionString.Text.IndexOf("xxxx") > -1 Then
            MessageBox.Show("Please change the 'xxxxxxx' in the connection string to as valid database path (.mdb file).", "Error", MessageBoxButtons.OK)
            Me.TextBoxConnectionString.Focus()
            Exit Sub
        End If

        If Me.TextBoxConnectionString.Text.Trim = "" Then
            MessageBox.Show("Field must not be blank.", "Error", MessageBoxButtons.OK)
            Me.TextBoxConnectionString.Focus()
            Exit Sub
        End If

        Dim s As String = Me.TextBoxConnectionString.Text
        Dim mdbname As String = ""
        ' The match ignores case, and 7 is the length of "SOURCE=", so "Data Source=C:\a.mdb"
        ' yields "C:\a.mdb".
        Dim idx As Integer = s.ToUpper.IndexOf("SOURCE=")
        If idx > -1 Then
            mdbname = s.Substring(idx + 7)
        Else
            ' The spaced form is tried only when the unspaced one is absent. If neither matches,
            ' mdbname stays empty and the file check fails.
            idx = s.ToUpper.IndexOf("SOURCE =")
            If idx > -1 Then mdbname = s.Substring(idx + 8)
        End If
        Dim idx2 As Integer = mdbname.ToUpper.IndexOf(".MDB")
        ' This keeps the text up to and including ".mdb", so "C:\a.mdb;X" becomes "C:\a.mdb". A
        ' value without ".mdb" is checked as it is.
        Dim checkname As String = If(idx2 > -1, mdbname.Substring(0, idx2 + 4), mdbname)
        If Not System.IO.File.Exists(checkname) Then
            MessageBox.Show(checkname & " databasefile does not exist or is not correctly specified. Please correct.", "Error", MessageBoxButtons.OK)
            Me.TextBoxConnectionString.Focus()
            Exit Sub
        End If

        If Me.TextBoxTablename.Text.Trim = "" Then
            If Me.TextBoxTablename.Text.Trim = "" Then
                MessageBox.Show("Field must not be blank.", "Error", MessageBoxButtons.OK)
                Me.TextBoxTablename.Focus()
                Exit Sub
            End If
        End If

        ' Tag is set only after every check passes.
        Me.Tag = "OK"
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Tag = "Cancel"
        Me.Close()
    End Sub

    Private Sub FormFixXML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
