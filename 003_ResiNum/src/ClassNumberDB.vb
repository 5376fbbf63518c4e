' Wraps a single OLE DB connection to an Access database file through the Jet 4.0 provider. The
' constructor builds the connection from the shared DatabaseName path. Callers open it with
' NumberOpen before running commands such as GetMaxID, and close it with NumberClose. Open
' failures are not thrown; they are recorded in DBNumberError and DBOpenError.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text


Public Class ClassNumberDB

    Public DBNumber As OleDbConnection
    Public DB_PASSWORD As String = "<DB_PASSWORD>"

    Public DBOpenError As Boolean = False
    Public DBNumberError As String

    Public Sub New()
        DBNumber = New OleDbConnection
        ' DatabaseName is read here, so changing it only affects instances constructed afterwards.
        DBNumber.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            DatabaseName & ";Persist Security Info=False;User ID=Admin;Jet OLEDB:Database Password=" & DB_PASSWORD
    End Sub

    ''' <summary>
    ''' Returns True when the connection is open afterwards, including when it already was open, so
    ''' repeated calls do no harm. This class only ever sets DBOpenError and never clears it.
    ''' </summary>
    Public Function NumberOpen() As Boolean
        Dim ret As Boolean = False
        Try
            If DBNumber.State = ConnectionState.Closed Then
                DBNumber.Open()
            End If
            ret = True
        Catch ex As Exception
            DBNumberError = ex.Message
            DBOpenError = True
        End Try
        Return ret
    End Function

    Public Sub NumberClose()
        If DBNumber.State <> ConnectionState.Closed Then
            DBNumber.Close()
        End If
    End Sub


    ''' <summary>
    ''' Returns the number after the largest FieldName value in TableName. A maximum of 41 gives 42,
    ''' and an empty table, where MAX returns NULL, gives 1. The connection must already be open,
    ''' and trans must be passed when a transaction is active on it.
    ''' </summary>
    Public Function GetMaxID(ByVal TableName As String, ByVal FieldName As String, Optional ByVal trans As OleDbTransaction = Nothing) As Integer
        Dim maxID As Integer = 1
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  MAX(" + FieldName + ") AS MAX_ID")
        sql.AppendLine("FROM")
        sql.AppendLine(TableName)

        Dim cmd As New OleDbCommand(sql.ToString, DBNumber, trans)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        Try
            If dr.Read Then
                maxID = If(IsDBNull(dr("MAX_ID")), 1, CInt(dr("MAX_ID")) + 1)
            End If
        Finally
            dr.Close()
        End Try
        Return maxID
    End Function


    Public Shared InitialMyNumberDatabaseFolder As String = "C:\Database\PN"
    ''' <summary>
    ''' Shared fields initialize in declaration order, so the folder above is already set and this
    ''' reads C:\Database\PN\DB_PN.MDB.
    ''' </summary>
    Public Shared DatabaseName As String = InitialMyNumberDatabaseFolder + "\DB_PN.MDB"
    Public Const DB_NUMBER_NAME As String = "DB_PN.MDB"
End Class
