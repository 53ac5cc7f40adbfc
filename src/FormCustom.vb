''' <summary>
''' A confirmation-guarded dialog that runs whatever SQL command the user typed against the database
''' opened through Module1.connectionstring and reports how many rows it affected. The user must
''' answer Yes to a backup warning before any connection is created. The form closes only after the
''' command succeeds; on an error it shows the message and stays open so the text can be corrected.
''' Loading the form labels the current database, and the link shows sample DELETE statements.
''' </summary>
Public Class FormCustom


    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim msgtext As String = "STOP! Do not continue unless you have a current backup of the database. The action cannot be undone or reversed. Make sure that no one is using the database during the process. Is the database backed up and do you wish to proceed?"

        ' Answering No returns before any connection or command exists, so nothing is executed.
        If MessageBox.Show(msgtext, "IMPORTANT", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim objcmd As OleDb.OleDbCommand
        Dim objconn As OleDb.OleDbConnection

        objconn = New OleDb.OleDbConnection
        objcmd = New OleDb.OleDbCommand

        ' The wait cursor is reset to the default on both the success path and the Catch path.
        Cursor = Cursors.WaitCursor

        Try
            objconn.ConnectionString = Module1.connectionstring
            objconn.Open()

            ' The text box contents are sent unchanged as the command, with no parameters and no
            ' check of the statement type.
            objcmd.CommandText = TextBoxSQL.Text
            objcmd.Connection = objconn
            ' ExecuteNonQuery returns the rows affected, or -1 for statements such as SELECT,
            ' which then falls through to the "No records" message.
            Dim nresult As Integer = objcmd.ExecuteNonQuery()
            Application.DoEvents()

            objconn.Close()
            Cursor = Cursors.Default

            ' For example, a DELETE that removes 3 rows gives nresult = 3 and the plural message,
            ' while 0 or -1 gives "No records have been processed."
            If nresult = 1 Then
                MessageBox.Show(nresult & " record has been processed.", "Custom operation", MessageBoxButtons.OK)
            ElseIf nresult > 1 Then
                MessageBox.Show(nresult & " records have been processed.", "Custom operation", MessageBoxButtons.OK)
            Else
                MessageBox.Show("No records have been processed.", "Custom operation", MessageBoxButtons.OK)
            End If

            Me.Close()

        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Closing is allowed even if Open failed, because Close on a connection that is not
            ' open does not throw.
            objconn.Close()
        End Try

    End Sub

    Private Sub FormCustom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label3.Text = "Current database: " & Module1.xmlsetupfile

        Dim sinfo As String
        sinfo = "Use this option with great caution, and only if you are familiar with "
        sinfo &= vbNewLine & "the SQL language. In the SQL string box, enter the SQL command. "
        sinfo &= vbNewLine & "Continue only if your database is safely backed up."
        Label1.Text = sinfo

    End Sub

    ''' <summary>
    ''' The samples use bracketed names and Access-style #date# literals, which suggests the OleDb
    ''' connection targets a Jet/ACE database.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim sinfo As String
        sinfo = "Examples of SQL strings. Samples are for record deletions. Do not use it unless you are fully familar with the SQL and the database is backed up:"
        sinfo &= vbNewLine & vbNewLine
        sinfo &= "DELETE FROM [MyTable] WHERE [myNumber] >= 12345"
        sinfo &= vbNewLine & vbNewLine
        sinfo &= "DELETE FROM [MyTable] WHERE [myDate] > #01/01/2015#"
        sinfo &= vbNewLine & vbNewLine
        sinfo &= "DELETE FROM [MyTable] WHERE [MyText] = 'xxyyyzz'"
        sinfo &= vbNewLine & vbNewLine
        sinfo &= "DELETE FROM [MyTable] WHERE [MyText] IS NULL"
        sinfo &= vbNewLine & vbNewLine
        sinfo &= "DELETE FROM [MyTable] WHERE [MyYesNo] = True"
        sinfo &= vbNewLine & vbNewLine
        sinfo &= "If unsure, go to the Search window, run an equivalent Search, then click on the 'Last SQL string' link."
        MessageBox.Show(sinfo, "SQL examples", MessageBoxButtons.OK)

    End Sub

End Class
