Imports System.Data.OleDb
Imports System.Xml

''' <summary>
''' State shared by all screens, and the opening of a database through its XML setup file.
''' </summary>
Module Module1

    ' ----- the open database, as its setup file describes it
    Public xmlsetupfile As String = ""
    Public connectionstring As String = ""
    Public tablename As String = ""
    Public Id_name As String = ""
    Public Img_name As String = ""
    Public orderby As String = ""
    Public searchfields As String = ""
    Public queryfields As String = ""
    Public DirSubstitution As String = ""
    Public patternspecs As String = ""
    Public maskspecs As String = ""
    Public blockspecs As String = ""
    Public defaultspecs As String = ""
    Public listspecs As String = ""
    Public querystring As String = ""
    Public databaseopened As Boolean = False
    Public istutorial As Boolean = False

    ''' <summary>
    ''' One column a table column: row 0 the name, row 1 the DataType name such as
    ''' "System.String", row 2 the maximum length.
    ''' </summary>
    Public tableschema(,) As String
    Public nrcolumns As Integer = 0
    Public Id_index As Integer = -1
    Public IMG_index As Integer = -1
    ' One entry a column, by position.
    Public mask() As String = {}
    Public pattern() As String = {}
    Public defaults() As String = {}
    Public blocked() As Boolean = {}
    Public dropdown() As String = {}
    Public repeats() As String = {}

    ' ----- connections and query results
    Public cn As OleDbConnection
    Public da_query As OleDbDataAdapter
    Public ds_query As DataSet
    Public tb_query As DataTable
    Public conn As SqlClient.SqlConnection
    Public lastsql As String = ""

    ' ----- screens and their controls
    Public frmView As FormViewer
    Public frmSearch As FormSearch
    Public frmIndexing As FormIndexing
    Public frmSetup As FormSetup
    Public cbAndOr(3) As ComboBox
    Public cbFields(3) As ComboBox
    Public cbOptions(3) As ComboBox
    Public tbCriteria(3) As TextBox
    Public tb() As MaskedTextBox
    Public lookupcontrol As Control
    Public menuhover As Boolean = False
    Public firstload As Boolean = True

    ' ----- search and archive state
    Public datatype As String = ""
    Public cells() As Object
    Public currentcellvalue As String = ""
    Public currentrow As Integer = -1
    Public currentcolumn As Integer = -1
    Public currenttextbox As Integer = -1
    Public toprow As Integer = 0
    Public Id_value As Integer = 0
    Public IMG_value As String = ""
    Public primaryindex As Integer = -1
    Public originalfilename As String = ""
    Public tempsourcefile As String = ""
    Public verificationstring As String = ""
    Public arrayfiles() As String = {}
    Public arrayfileindex As Integer = 0
    Public apps() As String = {}
    Public appsswitch() As String = {}

    ' ----- viewer
    Public maxx As Integer = 0
    Public maxy As Integer = 0
    Public lockpanx As Integer = 0
    Public lockpany As Integer = 0

    ' ----- program settings
    Public tempfolder As String = ""
    Public tempfiles As String = ""
    Public setup2 As String = ""
    Public setup3 As String = ""
    Public setup4 As String = ""
    Public vieweroptionindexing As Boolean = False
    Public vieweroptionsearch As Boolean = False
    Public filterix As Integer = 1
    Public syscompatible As Boolean = False
    Public decsep As String = "."
    Public applicationname As String = ""
    Public demoversion As Boolean = True
    Public licensecode As String = ""
    ''' <summary>
    ''' Name of a pre-registered licensee; empty in this build.
    ''' </summary>
    Public preregistered As String = ""


    ''' <summary>
    ''' Opens the database named by xmlsetupfile: reads the setup elements, reads the table's
    ''' columns and splits the specs by column. The screens built for the previous table are
    ''' dropped, so each is built again for this one. Operations and Setup need an open database.
    ''' </summary>
    Public Function opendatabase_init() As Boolean
        If Not frmSearch Is Nothing Then frmSearch.Dispose()
        If Not frmIndexing Is Nothing Then frmIndexing.Dispose()
        ' The setup screen may be the caller; it closes itself afterwards.
        If Not frmSetup Is Nothing Then frmSetup.Hide()
        frmSearch = Nothing
        frmIndexing = Nothing
        frmSetup = Nothing
        currenttextbox = -1
        Try
            If Not cn Is Nothing Then cn.Close()
            Dim ds As New DataSet
            Dim xs As New XmlReaderSettings
            xs.DtdProcessing = DtdProcessing.Prohibit
            Using xr As XmlReader = XmlReader.Create(xmlsetupfile, xs)
                ds.ReadXml(xr)
            End Using
            Dim r As DataRow = ds.Tables(0).Rows(0)
            connectionstring = setupvalue(r, "Connection")
            tablename = setupvalue(r, "Tablename")
            Id_name = setupvalue(r, "IdName")
            Img_name = setupvalue(r, "ImgName")
            DirSubstitution = setupvalue(r, "DirSubstitution")
            searchfields = setupvalue(r, "SearchLineup")
            queryfields = setupvalue(r, "QueryLineup")
            patternspecs = setupvalue(r, "Patterns")
            maskspecs = setupvalue(r, "Mask")
            blockspecs = setupvalue(r, "Block")
            listspecs = setupvalue(r, "DropdownList")
            defaultspecs = setupvalue(r, "Default")
            orderby = setupvalue(r, "OrderBy")
            If Id_name = "" Then Id_name = "Idx"
            If Img_name = "" Then Img_name = "DOC"

            cn = New OleDbConnection(connectionstring)
            cn.Open()
            Dim schema As New DataSet
            Dim da As New OleDbDataAdapter("SELECT * FROM [" & tablename & "]", cn)
            da.FillSchema(schema, SchemaType.Source, tablename)
            cn.Close()

            Dim columns As DataColumnCollection = schema.Tables(tablename).Columns
            nrcolumns = columns.Count
            ReDim tableschema(2, nrcolumns - 1)
            Id_index = -1
            IMG_index = -1
            For i As Integer = 0 To nrcolumns - 1
                tableschema(0, i) = columns(i).ColumnName
                tableschema(1, i) = columns(i).DataType.FullName
                ' Only text columns have a length; the others get the MaskedTextBox default.
                If columns(i).MaxLength > 0 Then tableschema(2, i) = columns(i).MaxLength Else tableschema(2, i) = 32767
                If columns(i).ColumnName.ToUpper = Id_name.ToUpper Then Id_index = i
                If columns(i).ColumnName.ToUpper = Img_name.ToUpper Then IMG_index = i
            Next

            pattern = splitspecs(patternspecs)
            mask = splitspecs(maskspecs)
            defaults = splitspecs(defaultspecs)
            Dim blockarr() As String = splitspecs(blockspecs)
            ReDim blocked(nrcolumns - 1)
            For i As Integer = 0 To nrcolumns - 1
                blocked(i) = (blockarr(i) <> "")
            Next
            repeats = splitspecs("")

            querystring = "SELECT * FROM [" & tablename & "]"
            databaseopened = True
            FormMDI.LabelDatabase.Text = "Database: " & IO.Path.GetFileNameWithoutExtension(xmlsetupfile)
            If xmlsetupfile.Length > 80 Then
                FormMDI.ToolStripStatusLabel1.Text = "Database link: " & IO.Path.GetFileName(xmlsetupfile)
            Else
                FormMDI.ToolStripStatusLabel1.Text = "Database link: " & xmlsetupfile
            End If
            FormMDI.ButtonMenuOpt.Enabled = True
            FormMDI.SetupToolStripMenuItem.Enabled = True
            Return True
        Catch ex As Exception
            Try
                If Not cn Is Nothing Then cn.Close()
            Catch ex1 As Exception
            End Try
            cn = Nothing
            databaseopened = False
            FormMDI.LabelDatabase.Text = "Select database"
            FormMDI.ButtonMenuOpt.Enabled = False
            FormMDI.SetupToolStripMenuItem.Enabled = False
            MessageBox.Show("Cannot open the database of " & xmlsetupfile & vbCrLf & vbCrLf & ex.Message, "Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The search runs on cn; it is made again when the connection string has changed.
    ''' </summary>
    Public Sub opendatabase()
        If cn Is Nothing OrElse cn.ConnectionString <> connectionstring Then cn = New OleDbConnection(connectionstring)
    End Sub

    ''' <summary>
    ''' A missing or empty setup element gives "".
    ''' </summary>
    Private Function setupvalue(ByVal r As DataRow, ByVal name As String) As String
        If Not r.Table.Columns.Contains(name) OrElse IsDBNull(r(name)) Then Return ""
        Return CStr(r(name))
    End Function

    ''' <summary>
    ''' Splits a ";"-separated spec into one entry a column; missing entries are "".
    ''' </summary>
    Private Function splitspecs(ByVal specs As String) As String()
        Dim result(nrcolumns - 1) As String
        Dim sa() As String = specs.Split(";"c)
        For i As Integer = 0 To nrcolumns - 1
            If i <= sa.GetUpperBound(0) Then result(i) = sa(i) Else result(i) = ""
        Next
        Return result
    End Function

End Module
