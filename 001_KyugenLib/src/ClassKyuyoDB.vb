' Builds three Jet OLE DB connections, one per Access file, each path being KyuyoFolder, a
' backslash and the file-name constant. The constructor only sets connection strings, and opening
' them is left to the caller.
Imports System.Data.OleDb
Imports PPLib
Public Class ClassKyuyoDB
    Public DBKyuyo As OleDbConnection
    Public DBKihon As OleDbConnection
    Public DBSyokuin As OleDbConnection
    ''' <summary>
    ''' Read only inside New, so it must be set before any instance is built.
    ''' </summary>
    Public Shared KyuyoFolder As String
    Public Const KYUYO_DB As String = "Kyuuyo.mdb"
    Public Const SYOKUIN_DB As String = "Syokuin.mdb"
    Public Const KIHON_DB As String = "Kihon.mdb"

#Region "コンストラクタ: New"

    Public Sub New()
        DBKyuyo = New OleDbConnection
        DBKyuyo.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + KyuyoFolder + "\" + KYUYO_DB
        DBKihon = New OleDbConnection
        DBKihon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + KyuyoFolder + "\" + KIHON_DB
        DBSyokuin = New OleDbConnection
        DBSyokuin.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + KyuyoFolder + "\" + SYOKUIN_DB

    End Sub

#End Region


End Class
