' Stand-in for System.Data.OleDb with the Jet provider, which Mono does not implement. It holds the members
' the program calls and hands the work on to SQLite (Mono.Data.Sqlite): the .MDB file named in "Data Source="
' is a SQLite file, and the Jet SQL the program writes is turned into SQLite SQL by OleDbCommand.ToSqlite.
' Dates are stored as text 'yyyy-MM-dd' or 'yyyy-MM-dd HH:mm:ss', so they compare in date order, and DATETIME
' columns come back from the reader as Date.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Public ConnectionString As String
        Friend Sqlite As SqliteConnection
        Private ReadOnly Attached As New Dictionary(Of String, String)

        Shared Sub New()
            For Each f In {GetType(JetIsDate), GetType(JetCDbl), GetType(JetDateAdd), GetType(JetDateValue)}
                SqliteFunction.RegisterFunction(f)
            Next
        End Sub

        ' Only Data Source is read; the password keys are accepted and left alone.
        Public Sub Open()
            Sqlite = New SqliteConnection("Data Source=" & LocalPath(Regex.Match(ConnectionString, "Data Source=([^;]*)").Groups(1).Value))
            Sqlite.Open()
        End Sub

        Public Sub Close() Implements IDisposable.Dispose
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Attached.Clear()
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
            End Get
        End Property

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction With {.Sqlite = Sqlite.BeginTransaction()}
        End Function

        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            Return GetSchema("Tables")
        End Function

        ' Jet's columns TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, then TABLE_TYPE ("TABLE") or COLUMN_NAME of every
        ' table; the callers pick their rows themselves.
        Public Function GetSchema(collection As String, Optional restrictions As String() = Nothing) As DataTable
            Dim t As New DataTable
            For Each name In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", If(collection = "Columns", "COLUMN_NAME", "TABLE_TYPE")}
                t.Columns.Add(name)
            Next
            Using c As New SqliteCommand("SELECT m.name, " & If(collection = "Columns", "c.name FROM sqlite_master m JOIN pragma_table_info(m.name) c", "'TABLE' FROM sqlite_master m") & " WHERE m.type = 'table'", Sqlite), r = c.ExecuteReader()
                While r.Read()
                    t.Rows.Add(Nothing, Nothing, r(0), r(1))
                End While
            End Using
            Return t
        End Function

        ' The alias under which the file of "table IN 'file'" is attached to this connection.
        Friend Function Attach(file As String) As String
            file = LocalPath(file)
            If Not Attached.ContainsKey(file) Then
                Using c As New SqliteCommand("ATTACH DATABASE ? AS ext" & Attached.Count, Sqlite)
                    c.Parameters.Add(New SqliteParameter With {.Value = file})
                    c.ExecuteNonQuery()
                End Using
                Attached(file) = "ext" & Attached.Count
            End If
            Return Attached(file)
        End Function

        ' The database file: "\" becomes "/", and as on Windows the case of the file name does not matter. A missing
        ' file fails, as in Jet, and is never created.
        Friend Shared Function LocalPath(file As String) As String
            file = file.Replace("\", "/")
            Dim folder = IO.Path.GetDirectoryName(file)
            If IO.Directory.Exists(folder) Then file = If(IO.Directory.GetFiles(folder).FirstOrDefault(Function(f) String.Equals(IO.Path.GetFileName(f), IO.Path.GetFileName(file), StringComparison.OrdinalIgnoreCase)), file)
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.")
            Return file
        End Function

        Friend Shared Function JetText(d As Date) As String
            Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class OleDbTransaction
        Friend Sqlite As SqliteTransaction

        Public Sub Commit()
            Sqlite.Commit()
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
        End Sub

        Public Sub Dispose()
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Public ReadOnly Parameters As New OleDbParameterCollection
        Private ReadOnly Text As String, Connection As OleDbConnection

        Public Sub New()
        End Sub

        ' SQLite transactions belong to the connection, so the transaction needs no passing on.
        Public Sub New(cmdText As String, connection As OleDbConnection, Optional transaction As OleDbTransaction = Nothing)
            Text = cmdText
            Me.Connection = connection
        End Sub

        Public Function CreateParameter() As OleDbParameter
            Return New OleDbParameter
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using c = ToSqlite()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite())
        End Function

        ' Each statement's SQLite command is released when it has run, so nothing is left to release here.
        Public Sub Dispose()
        End Sub

        ' The Jet SQL the program writes, made SQLite SQL (nothing inside a quoted text is touched):
        '   (SELECT DISTINCT * FROM joins) with no alias -> joins, as SQLite hides the table names inside it
        '   table IN 'file'                            -> the file attached, alias.table
        '   'date in the current culture', #date#      -> 'yyyy-MM-dd[ HH:mm:ss]', as dates are stored
        '   @name                                      -> ? ; Jet binds every marker by position
        '   + beside a quoted text                     -> || (joins texts)
        '   ISNULL(x)                                  -> NULL IS (x), as ISNULL is a keyword in SQLite
        ' IIF and [name] SQLite knows; ISDATE, CDBL, DATEADD and DATEVALUE are the functions below.
        Private Function ToSqlite() As SqliteCommand
            Dim sql = Regex.Replace(Text, "\(\s*SELECT\s+DISTINCT\s+\*\s+FROM\s+((?>[^()]+|\((?<d>)|\)(?<-d>))*)\)(?=\s*(WHERE|ORDER|$))", "$1", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "([^\s(]+)\s+IN\s+'((?:[^']|'')*)'|'((?:[^']|'')*)'|#([^#]*)#|@\w+|\+(?=\s*')|(?<='\s*)\+|\bISNULL\s*\(",
                Function(m)
                    If m.Groups(2).Success Then Return Connection.Attach(m.Groups(2).Value.Replace("''", "'")) & "." & m.Groups(1).Value
                    If m.Groups(4).Success OrElse m.Groups(3).Success AndAlso IsDate(m.Groups(3).Value) Then Return "'" & OleDbConnection.JetText(CDate(m.Groups(3).Value & m.Groups(4).Value)) & "'"
                    If m.Value.StartsWith("@") Then Return "?"
                    If m.Value = "+" Then Return "||"
                    Return If(m.Groups(3).Success, m.Value, "NULL IS (")
                End Function, RegexOptions.IgnoreCase)
            Dim c As New SqliteCommand(sql, Connection.Sqlite)
            For Each p In Parameters.List
                c.Parameters.Add(New SqliteParameter With {.Value = If(TypeOf p.Value Is Date, OleDbConnection.JetText(p.Value), p.Value)})
            Next
            Return c
        End Function
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public Value As Object

        Public Sub New()
        End Sub

        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)

        Default Public ReadOnly Property Item(parameterName As String) As OleDbParameter
            Get
                Return List.Find(Function(p) p.ParameterName = parameterName)
            End Get
        End Property

        Public Function Add(value As OleDbParameter) As OleDbParameter
            List.Add(value)
            Return value
        End Function

        Public Function Add(parameterName As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, dataType))
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter With {.ParameterName = parameterName, .Value = value})
        End Function

        Public Sub AddRange(values As OleDbParameter())
            List.AddRange(values)
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly Command As SqliteCommand, Reader As SqliteDataReader

        Friend Sub New(command As SqliteCommand)
            Me.Command = command
            Reader = command.ExecuteReader()
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Reader(name)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Sub Close() Implements IDisposable.Dispose
            Reader.Close()
            Command.Dispose()
        End Sub
    End Class

    ' Jet's functions that SQLite lacks. DATEADD and DATEVALUE give Null for Null, as in Jet.
    <SqliteFunction(Name:="ISDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return IsDate(args(0))
        End Function
    End Class

    <SqliteFunction(Name:="CDBL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCDbl
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return If(IsDate(args(0)), CDate(args(0)).ToOADate(), CDbl(args(0)))
        End Function
    End Class

    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateAdd
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return If(IsDBNull(args(2)), args(2), OleDbConnection.JetText(DateAdd(CStr(args(0)), CDbl(args(1)), CDate(args(2)))))
        End Function
    End Class

    <SqliteFunction(Name:="DATEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateValue
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return If(IsDBNull(args(0)), args(0), OleDbConnection.JetText(CDate(args(0)).Date))
        End Function
    End Class

End Namespace
