' Holds one Jet OLE DB connection to the database at the shared DatabaseName path, with the
' password field added to the connection string in the constructor. NumberOpen opens only a closed
' connection and reports a failure through DBNumberError and DBOpenError. GetMaxID queries that
' connection for the next free ID, optionally inside a caller's transaction, so NumberOpen must
' have succeeded before it is called.
Imports System.Data.OleDb
Imports System.Text

Public Class ClassNumberDB

    Public DBNumber As OleDb.OleDbConnection    ' 通し番号　DB

    Public DB_PASSWORD As String = "YOUR_DB_PASSWORD"

    Public Const DB_NUMBER_NAME As String = "DB_PN.MDB"

    Public Shared InitialMyNumberDatabaseFolder As String = "C:\Database\PN"
    ''' <summary>
    ''' Computed once from the initial folder when the type is first used; changing
    ''' InitialMyNumberDatabaseFolder afterwards does not change this path.
    ''' </summary>
    Public Shared DatabaseName As String = InitialMyNumberDatabaseFolder & "\DB_PN.MDB"

    Public Sub New()

        DBOpenError = False
        DBNumber = New OleDb.OleDbConnection
        ' DatabaseName is read here only, so an instance keeps the path that was current when it
        ' was constructed.
        DBNumber.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
            "Data Source=" & DatabaseName & ";" & _
            "Persist Security Info=False;User ID=Admin;Jet OLEDB:Database Password=" & _
        DB_PASSWORD

    End Sub

    Public DBNumberError As String

    Public DBOpenError As Boolean = False

    Public Function NumberOpen() As Boolean

        NumberOpen = False

        Try
            ' Opening only when closed makes repeated calls return True instead of throwing on an
            ' open connection.
            If DBNumber.State = ConnectionState.Closed Then
                DBNumber.Open()
            End If
            NumberOpen = True
        Catch ex As Exception

            DBNumberError = ex.Message
            DBOpenError = True

        End Try

    End Function

    Public Sub NumberClose()

        If DBNumber.State <> ConnectionState.Closed Then
            DBNumber.Close()        ' 通し番号　DB
        End If

    End Sub

    ''' <summary>
    ''' When the caller has begun a transaction on DBNumber, it must be passed in, because OleDb
    ''' refuses to run a command on that connection outside the pending transaction.
    ''' </summary>
    Public Function GetMaxID(ByVal TableName As String, ByVal FieldName As String, Optional ByVal trans As OleDbTransaction = Nothing) As Integer

        Dim ret As Integer = 1

        Dim cmdima As OleDbCommand
        Dim rdima As OleDbDataReader

        ' 最大コードの検索
        Dim strCmdima As New StringBuilder
        strCmdima.AppendLine("SELECT")
        ' FieldName and TableName are inserted into the SQL text as given, so they must be written
        ' exactly as the database expects them.
        strCmdima.AppendLine("  MAX(" & FieldName & ") AS MAX_ID")
        strCmdima.AppendLine("FROM")
        strCmdima.AppendLine(TableName)

        cmdima = New OleDbCommand(strCmdima.ToString, DBNumber, trans)
        ' The reader is opened before the Try, so an error from the query itself propagates
        ' without reaching the Finally.
        rdima = cmdima.ExecuteReader

        Try
            If rdima.Read Then
                ' MAX is NULL on an empty table, giving 1; if the largest value is 41, the result
                ' is 42.
                ret = If(IsDBNull(rdima("MAX_ID")), 1, CInt(rdima("MAX_ID")) + 1)
            End If
        Finally
            ' Closing the reader frees the connection for the next command, even if the conversion
            ' above throws.
            rdima.Close()
        End Try


        Return ret

    End Function

End Class
