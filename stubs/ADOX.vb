' Stand-in for ADOX.Catalog, the COM class that creates a new Jet .mdb file on Windows, which
' Mono does not have. Create makes an empty SQLite database file at Data Source instead; the
' OleDb stand-in (OleDb.vb) opens such files. The program calls it late-bound through
' CreateObject("ADOX.Catalog"), which Mono's Microsoft.VisualBasic resolves by the ProgId
' attribute of a class in the program's own assembly. Compiled in only when not building on
' Windows.
Imports System.Data.OleDb
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    <System.Runtime.InteropServices.ProgId("ADOX.Catalog")>
    Public Class Catalog

        ''' <summary>
        ''' Creates the empty database file named by Data Source in the Jet connection string
        ''' (a \ in it becomes / when not on Windows). Fails when the file already exists, as
        ''' ADOX does.
        ''' </summary>
        Public Function Create(ByVal connectionString As String) As Object
            Dim file As String = JetSql.DataSourcePath(connectionString)
            If IO.File.Exists(file) Then Throw New IOException("Database already exists.")

            Dim csb As New SqliteConnectionStringBuilder()
            csb.DataSource = file
            csb.FailIfMissing = False
            Using cn As New SqliteConnection(csb.ToString())
                cn.Open()
                ' Writes the database header, so the file is a valid SQLite file at once.
                Using cmd As New SqliteCommand("PRAGMA user_version = 0", cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return Nothing
        End Function

    End Class

End Namespace
