' Stand-in for System.Data.OleDb with the Jet 4.0 provider (Microsoft.Jet.OLEDB.4.0), which Mono
' does not have. The work is handed to SQLite through Mono.Data.Sqlite: the .mdb file named by
' Data Source in the Jet connection string is an SQLite database file. Only the members that the
' program calls are here. The Jet SQL the program and its users write is translated to SQLite
' (see JetSql below), and values are read back as the Jet types the screens test by name.
' Compiled in only when not building on Windows.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    ''' <summary>
    ''' Holds an open SqliteConnection between Open and Close.
    ''' </summary>
    Public Class OleDbConnection
        Private _connectionString As String = ""
        Private db As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                _connectionString = value
            End Set
        End Property

        ''' <summary>
        ''' The SQLite connection while open, else Nothing.
        ''' </summary>
        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return db
            End Get
        End Property

        Public Sub Open()
            If db IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            If _connectionString.Trim = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Dim file As String = JetSql.DataSourcePath(_connectionString)
            ' As Jet: a missing file is an error, and no empty database is made.
            If Not IO.File.Exists(file) Then Throw New FileNotFoundException("Could not find file '" & file & "'.", file)

            Dim csb As New SqliteConnectionStringBuilder()
            csb.DataSource = file
            csb.FailIfMissing = True
            ' Seconds to retry while another connection holds a lock.
            csb.DefaultTimeout = 30
            Dim c As New SqliteConnection(csb.ToString())
            Try
                c.Open()
            Catch ex As Exception
                c.Dispose()
                Throw
            End Try
            db = c
        End Sub

        ''' <summary>
        ''' Harmless on a connection that is closed or was never opened.
        ''' </summary>
        Public Sub Close()
            If db Is Nothing Then Exit Sub
            Dim c As SqliteConnection = db
            db = Nothing
            c.Dispose()
        End Sub

        ''' <summary>
        ''' Only OleDbSchemaGuid.Tables: the user tables and views (no sqlite_ table), the name in
        ''' column 2. The restrictions are not used.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            If db Is Nothing Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
            If schema <> OleDbSchemaGuid.Tables Then Throw New NotSupportedException("Only OleDbSchemaGuid.Tables is supported.")
            Dim result As New DataTable("Tables")
            result.Columns.Add("TABLE_CATALOG", GetType(String))
            result.Columns.Add("TABLE_SCHEMA", GetType(String))
            result.Columns.Add("TABLE_NAME", GetType(String))
            result.Columns.Add("TABLE_TYPE", GetType(String))
            Dim sql As String = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name"
            Using cmd As New SqliteCommand(sql, db)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        result.Rows.Add(DBNull.Value, DBNull.Value, rd.GetString(0), If(rd.GetString(1) = "view", "VIEW", "TABLE"))
                    End While
                End Using
            End Using
            Return result
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' Parameters bind by position to the ? placeholders; their names are ignored, as in OLE DB.
    ''' </summary>
    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter()
            p.ParameterName = parameterName
            p.Value = value
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ''' <summary>
        ''' Rows changed by an INSERT, UPDATE or DELETE.
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite("ExecuteNonQuery")
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' The first column of the first row, as the Jet type of its column; Nothing without rows.
        ''' </summary>
        Public Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = ToSqlite("ExecuteScalar")
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    If Not rd.Read() OrElse rd.FieldCount = 0 Then Return Nothing
                    Dim maxLength As Integer, autoIncrement As Boolean
                    Dim type As Type = JetSql.JetType(rd.GetDataTypeName(0), maxLength, autoIncrement)
                    Dim value As Object = JetSql.ReadValue(rd, 0, type)
                    ' Jet gives Long for COUNT(*) and @@IDENTITY.
                    If type Is Nothing AndAlso TypeOf value Is Long AndAlso CLng(value) >= Integer.MinValue AndAlso CLng(value) <= Integer.MaxValue Then value = CInt(value)
                    Return value
                End Using
            End Using
        End Function

        ''' <summary>
        ''' A SqliteCommand with the translated text and the bound parameters. The caller disposes it.
        ''' </summary>
        Friend Function ToSqlite(ByVal method As String) As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then
                Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            End If
            If String.IsNullOrEmpty(CommandText) Then Throw New InvalidOperationException("Command text was not set for the command object.")
            Dim count As Integer
            Dim sql As String = JetSql.Translate(CommandText, count)
            Dim values(count - 1) As Object
            Dim anyText As Boolean = False
            For i As Integer = 0 To count - 1
                If i >= _parameters.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
                values(i) = JetSql.ToDbValue(_parameters(i).Value)
                If TypeOf values(i) Is String Then anyText = True
            Next
            ' Text bound to a date, Yes/No or number column is converted to that type, as Jet does.
            If anyText Then JetSql.CoerceText(sql, values, Connection.Sqlite)

            Dim cmd As New SqliteCommand(sql, Connection.Sqlite)
            For i As Integer = 0 To count - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd
        End Function
    End Class

    ''' <summary>
    ''' Fill and FillSchema open a closed connection themselves and close it again afterwards.
    ''' </summary>
    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>
        ''' Fills the table "Table".
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        ''' <summary>
        ''' Adds the rows to the table of that name (made when missing); returns the row count.
        ''' </summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim table As DataTable = Nothing
            Return Load(dataSet, srcTable, False, table)
        End Function

        ''' <summary>
        ''' Makes the table's columns, with the Jet types, and no rows.
        ''' </summary>
        Public Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType, ByVal srcTable As String) As DataTable()
            Dim table As DataTable = Nothing
            Load(dataSet, srcTable, True, table)
            Return New DataTable() {table}
        End Function

        Private Function Load(ByVal dataSet As DataSet, ByVal srcTable As String, ByVal schemaOnly As Boolean, ByRef table As DataTable) As Integer
            If SelectCommand Is Nothing OrElse SelectCommand.Connection Is Nothing Then
                Throw New InvalidOperationException("Fill: SelectCommand.Connection property has not been initialized.")
            End If
            Dim cn As OleDbConnection = SelectCommand.Connection
            Dim opened As Boolean = False
            If cn.Sqlite Is Nothing Then
                cn.Open()
                opened = True
            End If
            Try
                Using cmd As SqliteCommand = SelectCommand.ToSqlite("Fill")
                    Dim behavior As CommandBehavior = If(schemaOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default)
                    Using rd As SqliteDataReader = cmd.ExecuteReader(behavior)
                        Return ReadTable(rd, dataSet, srcTable, schemaOnly, table)
                    End Using
                End Using
            Finally
                If opened Then cn.Close()
            End Try
        End Function

        Private Shared Function ReadTable(ByVal rd As SqliteDataReader, ByVal dataSet As DataSet, ByVal srcTable As String, ByVal schemaOnly As Boolean, ByRef table As DataTable) As Integer
            Dim n As Integer = rd.FieldCount
            Dim names(n - 1) As String
            Dim types(n - 1) As Type
            Dim lengths(n - 1) As Integer
            Dim autos(n - 1) As Boolean
            For i As Integer = 0 To n - 1
                names(i) = rd.GetName(i)
                If names(i) = "" Then names(i) = "Expr" & (1000 + i)
                types(i) = JetSql.JetType(rd.GetDataTypeName(i), lengths(i), autos(i))
            Next

            ' The rows are read first, so a column without a declared type takes its values' type.
            Dim rows As New List(Of Object())
            If Not schemaOnly Then
                While rd.Read()
                    Dim values(n - 1) As Object
                    For i As Integer = 0 To n - 1
                        values(i) = JetSql.ReadValue(rd, i, types(i))
                    Next
                    rows.Add(values)
                End While
            End If
            rd.Close()

            If dataSet.Tables.Contains(srcTable) Then
                table = dataSet.Tables(srcTable)
            Else
                table = dataSet.Tables.Add(srcTable)
            End If
            Dim columns(n - 1) As DataColumn
            For i As Integer = 0 To n - 1
                If table.Columns.Contains(names(i)) Then
                    columns(i) = table.Columns(names(i))
                    Continue For
                End If
                Dim type As Type = types(i)
                If type Is Nothing Then
                    type = GetType(String)
                    For Each values As Object() In rows
                        If Not TypeOf values(i) Is DBNull Then
                            type = values(i).GetType()
                            Exit For
                        End If
                    Next
                End If
                columns(i) = table.Columns.Add(names(i), type)
                If type Is GetType(String) AndAlso lengths(i) > 0 Then columns(i).MaxLength = lengths(i)
                If autos(i) Then columns(i).AutoIncrement = True
            Next

            table.BeginLoadData()
            Try
                For Each values As Object() In rows
                    Dim row As DataRow = table.NewRow()
                    For i As Integer = 0 To n - 1
                        row(columns(i)) = JetSql.ToType(values(i), columns(i).DataType)
                    Next
                    table.Rows.Add(row)
                    row.AcceptChanges()
                Next
            Finally
                table.EndLoadData()
            End Try
            Return rows.Count
        End Function
    End Class

    ''' <summary>
    ''' Connection-string parsing, Jet SQL to SQLite translation, and the conversion of values
    ''' between the Jet types and what is stored in SQLite.
    ''' </summary>
    Friend NotInheritable Class JetSql

        ''' <summary>
        ''' Dates are stored as text in this one sortable form, so they compare in order.
        ''' </summary>
        Private Const DateFormat As String = "yyyy-MM-dd HH:mm:ss"
        ' The MaxLength Jet reports for a Memo field.
        Private Const MemoLength As Integer = 536870910
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        ''' <summary>
        ''' The file named by Data Source (key matched ignoring case and spaces around =); a \ in
        ''' it becomes / when not on Windows.
        ''' </summary>
        Friend Shared Function DataSourcePath(ByVal connectionString As String) As String
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq < 0 Then Continue For
                If Not String.Equals(part.Substring(0, eq).Trim, "Data Source", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim value As String = part.Substring(eq + 1).Trim
                If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
                    value = value.Substring(1, value.Length - 2)
                End If
                If Path.DirectorySeparatorChar = "/"c Then value = value.Replace("\"c, "/"c)
                Return value
            Next
            Throw New ArgumentException("The connection string has no Data Source.")
        End Function

        Friend Shared Function DateText(ByVal d As DateTime) As String
            Return d.ToString(DateFormat, Inv)
        End Function

        ''' <summary>
        ''' A #date# literal: US order (m/d/yyyy) or invariant first, then the current culture.
        ''' </summary>
        Private Shared Function TryParseLiteralDate(ByVal s As String, ByRef d As DateTime) As Boolean
            If DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return True
            Return DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d)
        End Function

        ''' <summary>
        ''' Text given for a date, as typed by a user: the current culture first, then invariant.
        ''' </summary>
        Private Shared Function TryParseUserDate(ByVal s As String, ByRef d As DateTime) As Boolean
            If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return True
            Return DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d)
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite, outside '...' literals and [...] names: #date# the stored date text, True/False 1/0, ? the parameters @p0, @p1, ..., &amp; ||,
        ''' =&gt; and =&lt; &gt;= and &lt;=, @@IDENTITY last_insert_rowid(), SELECT TOP n a LIMIT n,
        ''' and in CREATE TABLE the Jet column types.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String, ByRef paramCount As Integer) As String
            Dim sb As New StringBuilder()
            Dim n As Integer = sql.Length
            Dim i As Integer = 0
            Dim depth As Integer = 0
            Dim lastWord As String = ""
            Dim limit As String = ""
            paramCount = 0
            While i < n
                Dim c As Char = sql(i)
                If c = "'"c Then
                    Dim j As Integer = QuoteEnd(sql, i)
                    sb.Append(sql, i, j - i)
                    i = j
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i)
                    If j < 0 Then j = n - 1
                    sb.Append(sql, i, j - i + 1)
                    i = j + 1
                ElseIf c = "#"c Then
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    Dim d As DateTime
                    If j < 0 OrElse Not TryParseLiteralDate(sql.Substring(i + 1, j - i - 1), d) Then
                        Throw New FormatException("Syntax error in date in query expression '" & sql.Substring(i) & "'.")
                    End If
                    sb.Append("'").Append(DateText(d)).Append("'")
                    i = j + 1
                ElseIf c = "?"c Then
                    sb.Append("@p").Append(paramCount)
                    paramCount += 1
                    i += 1
                ElseIf c = "&"c Then
                    sb.Append(" || ")
                    i += 1
                ElseIf c = "="c AndAlso i + 1 < n AndAlso (sql(i + 1) = ">"c OrElse sql(i + 1) = "<"c) Then
                    sb.Append(sql(i + 1)).Append("="c)
                    i += 2
                ElseIf c = "@"c AndAlso String.Compare(sql, i, "@@IDENTITY", 0, 10, StringComparison.OrdinalIgnoreCase) = 0 Then
                    sb.Append("last_insert_rowid()")
                    i += 10
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    End While
                    Dim word As String = sql.Substring(i, j - i)
                    Dim up As String = word.ToUpperInvariant()
                    If up = "TRUE" Then
                        sb.Append("1")
                    ElseIf up = "FALSE" Then
                        sb.Append("0")
                    ElseIf up = "TOP" AndAlso depth = 0 AndAlso (lastWord = "SELECT" OrElse lastWord = "DISTINCT") Then
                        ' TOP n is dropped here and LIMIT n added at the end.
                        Dim k As Integer = j
                        While k < n AndAlso Char.IsWhiteSpace(sql(k))
                            k += 1
                        End While
                        Dim m As Integer = k
                        While m < n AndAlso Char.IsDigit(sql(m))
                            m += 1
                        End While
                        If m > k Then
                            limit = sql.Substring(k, m - k)
                            j = m
                        Else
                            sb.Append(word)
                        End If
                    Else
                        sb.Append(word)
                    End If
                    lastWord = up
                    i = j
                Else
                    If c = "("c Then depth += 1
                    If c = ")"c Then depth -= 1
                    sb.Append(c)
                    i += 1
                End If
            End While

            Dim result As String = sb.ToString()
            If limit <> "" Then
                result = result.TrimEnd()
                If result.EndsWith(";") Then result = result.Substring(0, result.Length - 1)
                result = result & " LIMIT " & limit
            End If
            Return TranslateDdl(result)
        End Function

        ''' <summary>
        ''' The index just after the quote that closes the one at start (doubled quotes escape).
        ''' </summary>
        Private Shared Function QuoteEnd(ByVal s As String, ByVal start As Integer) As Integer
            Dim q As Char = s(start)
            Dim i As Integer = start + 1
            While i < s.Length
                If s(i) = q Then
                    If i + 1 < s.Length AndAlso s(i + 1) = q Then
                        i += 2
                        Continue While
                    End If
                    Return i + 1
                End If
                i += 1
            End While
            Return s.Length
        End Function

        ''' <summary>
        ''' Splits at the commas that are outside parentheses, literals and [names].
        ''' </summary>
        Private Shared Function SplitTop(ByVal s As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim depth As Integer = 0
            Dim start As Integer = 0
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If c = "'"c Then
                    i = QuoteEnd(s, i)
                    Continue While
                ElseIf c = "["c Then
                    Dim j As Integer = s.IndexOf("]"c, i)
                    i = If(j < 0, s.Length, j + 1)
                    Continue While
                ElseIf c = "("c Then
                    depth += 1
                ElseIf c = ")"c Then
                    depth -= 1
                ElseIf c = ","c AndAlso depth = 0 Then
                    parts.Add(s.Substring(start, i - start))
                    start = i + 1
                End If
                i += 1
            End While
            parts.Add(s.Substring(start))
            Return parts
        End Function

        Private Shared Function TranslateDdl(ByVal sql As String) As String
            If Not Regex.IsMatch(sql, "^\s*CREATE\s+TABLE\s", RegexOptions.IgnoreCase) Then Return sql

            ' The first ( that is not part of a [name] opens the column list.
            Dim open As Integer = -1
            Dim i As Integer = 0
            While i < sql.Length
                If sql(i) = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i)
                    If j < 0 Then Exit While
                    i = j
                ElseIf sql(i) = "("c Then
                    open = i
                    Exit While
                End If
                i += 1
            End While
            Dim close As Integer = sql.LastIndexOf(")"c)
            If open < 0 OrElse close < open Then Return sql
            Dim defs As List(Of String) = SplitTop(sql.Substring(open + 1, close - open - 1))
            For k As Integer = 0 To defs.Count - 1
                defs(k) = ColumnDefinition(defs(k))
            Next
            Return sql.Substring(0, open + 1) & String.Join(",", defs) & sql.Substring(close)
        End Function

        ''' <summary>
        ''' One "name TYPE(size) rest" column definition: COUNTER becomes SQLite's rowid alias,
        ''' INTEGER becomes LONG (a declared INTEGER then always means COUNTER), MEMO and a TEXT
        ''' without size LONGTEXT (text affinity), and text columns compare without case, as in Jet.
        ''' The other Jet types keep their names, which JetType reads back.
        ''' </summary>
        Private Shared Function ColumnDefinition(ByVal def As String) As String
            Dim m As Match = Regex.Match(def, "^(\s*(?:\[[^\]]*\]|\w+)\s+)(\w+)(\s*\([^)]*\))?(.*)$", RegexOptions.Singleline)
            If Not m.Success Then Return def
            Dim name As String = m.Groups(1).Value
            Dim type As String = m.Groups(2).Value
            Dim size As String = m.Groups(3).Value
            Dim rest As String = m.Groups(4).Value
            Select Case name.Trim.ToUpperInvariant()
                Case "CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"
                    Return def
            End Select
            Select Case type.ToUpperInvariant()
                Case "COUNTER"
                    rest = Regex.Replace(rest, "\bPRIMARY\s+KEY\b", "", RegexOptions.IgnoreCase)
                    Return name & "INTEGER PRIMARY KEY AUTOINCREMENT" & rest
                Case "INTEGER"
                    Return name & "LONG" & rest
                Case "MEMO"
                    Return name & "LONGTEXT COLLATE NOCASE" & rest
                Case "TEXT"
                    If size = "" Then Return name & "LONGTEXT COLLATE NOCASE" & rest
                    Return name & type & size & " COLLATE NOCASE" & rest
            End Select
            Return def
        End Function

        ''' <summary>
        ''' The Jet type of a declared column type, as Jet reports it; Nothing when there is no
        ''' declared type (an expression), so that the value keeps its own type.
        ''' </summary>
        Friend Shared Function JetType(ByVal declared As String, ByRef maxLength As Integer, ByRef autoIncrement As Boolean) As Type
            maxLength = -1
            autoIncrement = False
            If declared Is Nothing Then Return Nothing
            Dim name As String = declared.Trim.ToUpperInvariant()
            Dim size As Integer = -1
            Dim p As Integer = name.IndexOf("("c)
            If p >= 0 Then
                Dim q As Integer = name.IndexOfAny(New Char() {","c, ")"c}, p)
                If q > p Then Integer.TryParse(name.Substring(p + 1, q - p - 1).Trim, size)
                name = name.Substring(0, p).Trim
            End If
            Select Case name
                Case "TEXT"
                    maxLength = If(size > 0, size, 255)
                    Return GetType(String)
                Case "LONGTEXT"
                    maxLength = MemoLength
                    Return GetType(String)
                Case "INTEGER"
                    autoIncrement = True
                    Return GetType(Integer)
                Case "LONG"
                    Return GetType(Integer)
                Case "SINGLE"
                    Return GetType(Single)
                Case "DOUBLE"
                    Return GetType(Double)
                Case "DATETIME"
                    Return GetType(DateTime)
                Case "BIT", "YESNO"
                    Return GetType(Boolean)
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' A parameter value as it is stored: dates as text in DateFormat, Yes/No as 1/0, a Single
        ''' through its decimal text (so that 0.1 is stored as the 0.1 a search types).
        ''' </summary>
        Friend Shared Function ToDbValue(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If TypeOf value Is DateTime Then Return DateText(CDate(value))
            If TypeOf value Is Boolean Then Return If(CBool(value), 1L, 0L)
            If TypeOf value Is Single Then Return Double.Parse(CSng(value).ToString("R", Inv), Inv)
            Return value
        End Function

        ''' <summary>
        ''' Converts the text values that are bound to a date, Yes/No or number column to that
        ''' type, as Jet does; blank text there is Null. The column of a parameter is found from
        ''' the INSERT column list or from "[column] operator ?".
        ''' </summary>
        Friend Shared Sub CoerceText(ByVal sql As String, ByVal values As Object(), ByVal db As SqliteConnection)
            Dim columns(values.Length - 1) As String
            Dim table As String = ""
            Dim ins As Match = Regex.Match(sql, "^\s*INSERT\s+INTO\s+(\[[^\]]+\]|[^\s(]+)\s*\((.*?)\)\s*VALUES\s*\((.*)\)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If ins.Success Then
                table = ins.Groups(1).Value
                Dim names As List(Of String) = SplitTop(ins.Groups(2).Value)
                Dim items As List(Of String) = SplitTop(ins.Groups(3).Value)
                For k As Integer = 0 To Math.Min(names.Count, items.Count) - 1
                    Dim pm As Match = Regex.Match(items(k), "^\s*@p(\d+)\s*$")
                    If pm.Success Then columns(CInt(pm.Groups(1).Value)) = Unbracket(names(k))
                Next
            Else
                Dim t As Match = Regex.Match(sql, "\b(?:FROM|UPDATE|INTO)\s+(\[[^\]]+\]|\w+)", RegexOptions.IgnoreCase)
                If t.Success Then table = t.Groups(1).Value
                ' A LIKE pattern stays text, as Jet compares a number or date with LIKE as text.
                For Each pm As Match In Regex.Matches(sql, "(\[[^\]]+\]|\w+)\s*(?:=|<>|<=|>=|<|>)\s*@p(\d+)\b", RegexOptions.IgnoreCase)
                    columns(CInt(pm.Groups(2).Value)) = Unbracket(pm.Groups(1).Value)
                Next
            End If
            If table = "" Then Exit Sub

            Dim declared As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New SqliteCommand("PRAGMA table_info(" & table & ")", db)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        declared(Convert.ToString(rd.GetValue(1))) = Convert.ToString(rd.GetValue(2))
                    End While
                End Using
            End Using

            For k As Integer = 0 To values.Length - 1
                Dim decl As String = Nothing
                If Not TypeOf values(k) Is String OrElse columns(k) Is Nothing OrElse Not declared.TryGetValue(columns(k), decl) Then Continue For
                Dim maxLength As Integer, autoIncrement As Boolean
                Dim type As Type = JetType(decl, maxLength, autoIncrement)
                If type Is Nothing OrElse type Is GetType(String) Then Continue For
                Dim s As String = CStr(values(k)).Trim
                If s = "" Then
                    values(k) = DBNull.Value
                ElseIf type Is GetType(DateTime) Then
                    Dim d As DateTime
                    If Not TryParseUserDate(s, d) Then Throw New InvalidCastException("Data type mismatch in criteria expression.")
                    values(k) = DateText(d)
                ElseIf type Is GetType(Boolean) Then
                    Select Case s.ToUpperInvariant()
                        Case "TRUE", "YES", "ON", "-1", "1"
                            values(k) = 1L
                        Case "FALSE", "NO", "OFF", "0"
                            values(k) = 0L
                        Case Else
                            Throw New InvalidCastException("Data type mismatch in criteria expression.")
                    End Select
                Else
                    Dim x As Double
                    If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, x) AndAlso Not Double.TryParse(s, NumberStyles.Float, Inv, x) Then
                        Throw New InvalidCastException("Data type mismatch in criteria expression.")
                    End If
                    If type Is GetType(Single) Then
                        values(k) = ToDbValue(CSng(x))
                    Else
                        values(k) = x
                    End If
                End If
            Next
        End Sub

        Private Shared Function Unbracket(ByVal name As String) As String
            name = name.Trim
            If name.StartsWith("[") AndAlso name.EndsWith("]") Then name = name.Substring(1, name.Length - 2)
            Return name
        End Function

        ''' <summary>
        ''' Reads one value. Dates are read as their stored text and parsed here; a date stored as
        ''' a number is taken as an OLE Automation date, as Jet keeps them.
        ''' </summary>
        Friend Shared Function ReadValue(ByVal rd As SqliteDataReader, ByVal i As Integer, ByVal type As Type) As Object
            If rd.IsDBNull(i) Then Return DBNull.Value
            If type Is GetType(DateTime) Then
                Try
                    Return ToType(rd.GetString(i), type)
                Catch ex As InvalidCastException
                    Return ToType(rd.GetDouble(i), type)
                End Try
            End If
            Return ToType(rd.GetValue(i), type)
        End Function

        ''' <summary>
        ''' Converts a read value to the column's type; a value that cannot be converted is Null.
        ''' </summary>
        Friend Shared Function ToType(ByVal value As Object, ByVal type As Type) As Object
            If type Is Nothing OrElse type Is GetType(Object) OrElse TypeOf value Is DBNull OrElse value.GetType() Is type Then Return value
            Try
                If type Is GetType(DateTime) Then
                    If TypeOf value Is String Then
                        Dim s As String = CStr(value)
                        Dim d As DateTime
                        If DateTime.TryParseExact(s, DateFormat, Inv, DateTimeStyles.None, d) OrElse TryParseUserDate(s, d) Then Return d
                        Return DBNull.Value
                    End If
                    Return DateTime.FromOADate(Convert.ToDouble(value, Inv))
                End If
                If type Is GetType(Boolean) AndAlso TypeOf value Is String Then
                    Dim s As String = CStr(value).Trim
                    Dim b As Boolean
                    If Boolean.TryParse(s, b) Then Return b
                    Return Double.Parse(s, Inv) <> 0
                End If
                Return Convert.ChangeType(value, type, Inv)
            Catch ex As Exception
                Return DBNull.Value
            End Try
        End Function
    End Class

End Namespace
