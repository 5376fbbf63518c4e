Imports Mono.Data.Sqlite
Imports Xunit

' The tests share the programs' static database paths, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test databases: a fresh DB_PN.MDB from the shipped schema and the payroll host's KYUUYO, SYOKUIN and
''' KIHON.MDB from stubs/Payroll, in a new temporary folder, with the programs pointed at them.
''' </summary>
Public Module TestDb

    ''' <summary>
    ''' Lays the databases and the report templates, points SerialNumber's ClassNumberDB.DatabaseName and ClassKyuyoDB.KyuyoDatabaseName
    ''' and KyugenLib's ClassKyuyoDB.KyuyoFolder at them (with "\" as the programs join paths) and returns the
    ''' folder. Forms that hold a ClassNumberDB must be made after this.
    ''' </summary>
    Public Function NewTestDb() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "pn-test-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim source As String = AppDomain.CurrentDomain.BaseDirectory & "/"
        RunSql(folder & "/DB_PN.MDB", source & "DB_PN.sql")
        For Each name As String In {"KYUUYO", "SYOKUIN", "KIHON"}
            RunSql(folder & "/" & name & ".MDB", source & "Payroll/" & name & ".sql")
        Next
        ' The print jobs read XLT\ beside the program, which is the test host here.
        Dim xlt As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "XLT")
        IO.Directory.CreateDirectory(xlt)
        For Each f As String In IO.Directory.GetFiles(source & "XLT")
            IO.File.Copy(f, IO.Path.Combine(xlt, IO.Path.GetFileName(f)), True)
        Next
        SerialNumber.ClassNumberDB.DatabaseName = folder & "\DB_PN.MDB"
        SerialNumber.ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo = folder & "\KYUUYO.MDB"
        SerialNumber.ClassKyuyoDB.KyuyoDatabaseName.Syokuin = folder & "\SYOKUIN.MDB"
        SerialNumber.ClassKyuyoDB.KyuyoDatabaseName.Kihon = folder & "\KIHON.MDB"
        KyugenLib.ClassKyuyoDB.KyuyoFolder = folder
        Return folder
    End Function

    ''' <summary>A test database with the payroll staff copied into M_SYOKUIN, as 個人番号登録 does when it opens.</summary>
    Public Function StaffDb() As String
        Dim folder As String = NewTestDb()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        Using list As New SerialNumber.FormSyokuinList
            list.Show()
        End Using
        Return folder
    End Function

    ''' <summary>PN.ini, in the test's own folder, naming the test databases as the start-up reads them.</summary>
    Public Sub PointIniAt(folder As String)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        IO.Directory.CreateDirectory(folder & "/evtarex")
        IO.File.WriteAllLines(folder & "/evtarex/PN.ini", {"[DATABASE]", "PN_DATA=" & folder & "/DB_PN.MDB",
            "KYUYO_DATA=" & folder & "/KYUUYO.MDB", "SYOKUIN_DATA=" & folder & "/SYOKUIN.MDB", "KIHON_DATA=" & folder & "/KIHON.MDB"})
    End Sub

    ''' <summary>Runs SQL statements on a database file of the folder, e.g. Exec(folder, "SYOKUIN.MDB", "UPDATE ...").</summary>
    Public Sub Exec(folder As String, file As String, sql As String)
        Using c As New SqliteConnection("Data Source=" & folder & "/" & file)
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>The rows of a query on a database file of the folder, each row's values joined by "|".</summary>
    Public Function Rows(folder As String, file As String, sql As String) As List(Of String)
        Rows = New List(Of String)
        Using c As New SqliteConnection("Data Source=" & folder & "/" & file)
            c.Open()
            Using cmd As New SqliteCommand(sql, c), r As SqliteDataReader = cmd.ExecuteReader()
                While r.Read()
                    Rows.Add(String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) If(TypeOf r.GetValue(i) Is Date, Format(r.GetValue(i), "yyyy-MM-dd"), Convert.ToString(r.GetValue(i))))))
                End While
            End Using
        End Using
    End Function

    Private Sub RunSql(file As String, sqlFile As String)
        Using c As New SqliteConnection("Data Source=" & file)
            c.Open()
            Using cmd As New SqliteCommand(IO.File.ReadAllText(sqlFile), c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module

''' <summary>
''' For test classes whose tests point XDG_CONFIG_HOME (the folder of PN.ini) at their own folder: the
''' caller's comes back after each test.
''' </summary>
Public MustInherit Class KeepsConfigHome
    Implements IDisposable

    Private ReadOnly config As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
    End Sub

End Class
