' Wraps three Jet OLE DB connections, one for each file path held in the shared KyuyoDatabaseName
' structure. The constructor builds the connection strings from that structure, so the paths must
' be set before an instance is created. Each open method returns True on success; on failure it
' stores the exception message in its own error field and sets DBOpenError. The close methods
' close only a connection that is not already closed. CheckOleSchemaTable needs an already opened
' connection and looks for a user table by name.
Imports System.Data.OleDb

Public Class ClassKyuyoDB

    Public DBKyuyo As OleDb.OleDbConnection    ' 給与DB

    Public DBKihon As OleDb.OleDbConnection    ' 基本情報DB

    Public DBSyokuin As OleDb.OleDbConnection    ' 職員マスターDB

    Public Const DB_KYUYO_NAME As String = "KYUUYO.MDB"
    Public Const DB_KIHON_NAME As String = "KIHON.MDB"
    Public Const DB_SYOKUIN_NAME As String = "SYOKUIN.MDB"
    Public Const DB_PASSWORD As String = "YOUR_DB_PASSWORD"

    Public Shared InitialKyuyoDatabaseFolder As String = "C:\DataBase\Kyuyo"
    Public Structure stKyuyoDatabaseName
        Dim Kyuuyo As String
        Dim Syokuin As String
        Dim Kihon As String
    End Structure
    ''' <summary>
    ''' Shared by every instance, but read only in the constructor, so changing a path later does
    ''' not affect connections already built.
    ''' </summary>
    Public Shared KyuyoDatabaseName As stKyuyoDatabaseName

    Public Sub New()

        ' Clears the flag that any of the three open methods may set; nothing else in this class
        ' clears it.
        DBOpenError = False

        DBKyuyo = New OleDb.OleDbConnection

        DBKyuyo.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + KyuyoDatabaseName.Kyuuyo

        DBKihon = New OleDb.OleDbConnection

        DBKihon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + KyuyoDatabaseName.Kihon

        DBSyokuin = New OleDb.OleDbConnection

        DBSyokuin.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + KyuyoDatabaseName.Syokuin

    End Sub

    Public DBKyuyoError As String
    Public DBKihonError As String
    Public DBSyokuinError As String

    ''' <summary>
    ''' Set by whichever open method fails and never reset by a later successful open, so it stays
    ''' True once any of the three opens has failed.
    ''' </summary>
    Public DBOpenError As Boolean = False

    Public Function KyuyoOpen() As Boolean

        ' Starts as False so the exception path returns False without assigning again.
        KyuyoOpen = False

        Try

            ' Open throws on a connection that is already open, so a second call without closing
            ' is reported here as a failure.
            DBKyuyo.Open()
            KyuyoOpen = True

        Catch ex As Exception

            DBKyuyoError = ex.Message
            DBOpenError = True

        End Try

    End Function

    Public Sub KyuyoClose()

        ' The state guard lets the close method be called more than once, or without a prior open.
        If DBKyuyo.State <> ConnectionState.Closed Then
            DBKyuyo.Close()        ' 給与DB 
        End If
    End Sub

    Public Function KihonOpen() As Boolean

        KihonOpen = False

        Try
            DBKihon.Open()
            KihonOpen = True

        Catch ex As Exception

            DBKihonError = ex.Message
            DBOpenError = True

        End Try

    End Function

    Public Sub KihonClose()
        If DBKihon.State <> ConnectionState.Closed Then
            DBKihon.Close()        ' 基本DB 
        End If
    End Sub

    Public Function SyokuinOpen() As Boolean

        SyokuinOpen = False

        Try
            DBSyokuin.Open()
            SyokuinOpen = True
        Catch ex As Exception

            DBSyokuinError = ex.Message
            DBOpenError = True

        End Try

    End Function

    Public Sub SyokuinClose()
        If DBSyokuin.State <> ConnectionState.Closed Then
            DBSyokuin.Close()        ' 職員マスターDB 
        End If
    End Sub

    Public Function CheckOleSchemaTable(ByVal DB As OleDb.OleDbConnection, ByVal TableName As String) As Boolean

        CheckOleSchemaTable = False

        Dim dtjk As DataTable
        ' The four restrictions are catalog, schema, table name and table type; only the type is
        ' fixed, to "TABLE", so views and system tables are left out. The connection must already
        ' be open.
        dtjk = DB.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        Dim dr As DataRow
        For Each dr In dtjk.Rows
            ' The first row whose name compares equal ends the search; with no match the result
            ' stays False.
            If dr("TABLE_NAME").ToString = TableName Then
                CheckOleSchemaTable = True
                Exit For
            End If
        Next

    End Function

End Class
