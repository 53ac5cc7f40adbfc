''' <summary>
''' Caller reads Tag: "OK" means TextBox1 holds the key; any other value means cancelled.
''' </summary>
Public Class FormInput

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Me.Tag = "OK"
        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.Tag = ""
        Me.Close()

    End Sub

End Class
