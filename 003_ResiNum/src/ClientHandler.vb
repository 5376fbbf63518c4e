Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Data.OleDb

''' <summary>
''' One connected workstation: reads its requests on a background thread and answers each with
''' one Shift-JIS write.
''' </summary>
Public Class ClientHandler
    '___________________________________________________________________________________________________
    '変数定義
    '___________________________________________________________________________________________________
    Public socket As Socket
    Public ClientHandle As Integer

    ''' <summary>
    ''' The database named by DB:, used instead of DB_NUMBER until NC:.
    ''' </summary>
    Dim DBClient As ClassNumberDB = Nothing

    ''' <summary>
    ''' The answer when nothing may or can be given: the client waits for a non-empty reply.
    ''' </summary>
    Const TCP_NO_DATA As String = "NG"

    Public Sub New(ByVal _socket As Socket, ByVal _myNumber As ClassTcpMyNumber)
        socket = _socket
        ClientHandle = socket.Handle.ToInt32
    End Sub

    '___________________________________________________________________________________________________
    '受信開始
    '___________________________________________________________________________________________________
    Public Sub StartRead()
        ' One thread per client; as a background thread it does not keep the process alive when
        ' the application exits.
        Dim th As New Thread(AddressOf ClientRead)
        th.IsBackground = True
        th.Start()
    End Sub

    Private Sub ClientRead()
        ' An upper bound of 4096 gives 4097 bytes; each Receive result is handled as one complete
        ' request.
        Dim buff(4096) As Byte
        Try
            Do
                Dim b As Integer = socket.Receive(buff)
                If b = 0 Then Exit Do '相手が切断した

                ' Requests are decoded and replies encoded with the same Shift-JIS encoding.
                Dim SendString As String = Answer(ecSjis.GetString(buff, 0, b))
                ' An empty answer, returned after a database close request, sends nothing.
                If SendString <> "" Then
                    socket.Send(ecSjis.GetBytes(SendString))
                End If
            Loop
        Catch ex As SocketException
        End Try

        ' Runs after the loop ends by disconnect or socket error, releasing this client's own
        ' database before the handler is removed.
        If DBClient IsNot Nothing Then DBClient.NumberClose()
        '■リストからの削除はリストへの登録と同じスレッドで行う
        If MainForm IsNot Nothing Then
            MainForm.Invoke(New dlgsetList(AddressOf deleteClient), New Object() {Me})
        End If
        socket.Close()
    End Sub

    '___________________________________________________________________________________________________
    '受信データの処理
    '___________________________________________________________________________________________________
    Private Function Answer(ByVal RecvData As String) As String
        ' Splits the request on tabs into KEY:value pairs at the first colon; pieces with no colon
        ' or an empty key are skipped, and a repeated key keeps its last value. Example: the
        ' pieces A:1 and B:x:y give A = 1 and B = x:y.
        Dim Items As New Dictionary(Of String, String)
        For Each Item As String In RecvData.Split(vbTab)
            Dim i As Integer = Item.IndexOf(":")
            If i > 0 Then Items(Item.Substring(0, i)) = Item.Substring(i + 1)
        Next

        Try
            If Items.ContainsKey(TCP_DATABASE) Then
                'このクライアントのマイナンバー用データベースを切り替える
                If DBClient IsNot Nothing Then DBClient.NumberClose()
                DBClient = New ClassNumberDB
                ' Swaps the default database name inside the connection string for the requested
                ' one, with every @ turned into :, so a request value C@\path becomes C:\path.
                DBClient.DBNumber.ConnectionString = DBClient.DBNumber.ConnectionString.Replace( _
                    ClassNumberDB.DatabaseName, Items(TCP_DATABASE).Replace("@", ":"))
                DBClient.NumberOpen()
                ' The request itself is echoed back as the acknowledgement.
                Return RecvData
            ElseIf Items.ContainsKey(TCP_DB_CLOSE) Then
                If DBClient IsNot Nothing Then DBClient.NumberClose()
                DBClient = Nothing
                ' An empty string makes ClientRead send no reply.
                Return ""
            End If

            ' After a switch, requests use this client's own database; otherwise they use the
            ' shared DB_NUMBER.
            Dim db As ClassNumberDB = If(DBClient, DB_NUMBER)
            ' A missing user, password or command key throws KeyNotFoundException, which the Catch
            ' below turns into NG.
            If Not CheckUser(db, Items(TCP_REF_USER), Items(TCP_PASSWORD)) Then
                WriteLog(Items(TCP_REF_USER) + " のユーザー確認に失敗しました。")
                Return TCP_NO_DATA
            End If

            Dim SendString As String = ""
            ' An unknown command leaves SendString empty, which is answered with NG.
            Select Case Items(TCP_COMMAND)
                Case TCP_S_MY_NUM
                    ' CInt and CDate failures on the ID or birthday also end in the Catch and an
                    ' NG reply.
                    SendString = GetSyokuinMyNumber(db, CInt(Items(TCP_SYOKUIN_ID)), CDate(Items(TCP_BIRTH_DAY)))
                Case TCP_J_MY_NUM
                    SendString = GetJigyousyoNumber(db)
            End Select
            Return If(SendString = "", TCP_NO_DATA, SendString)
        Catch ex As Exception
            WriteLog("受信データの処理エラー：" + RecvData, ex)
            Return TCP_NO_DATA
        End Try
    End Function

    '___________________________________________________________________________________________________
    'ユーザーの確認（ログインと同じ条件）
    '___________________________________________________________________________________________________
    Private Function CheckUser(ByVal db As ClassNumberDB, ByVal UserID As String, ByVal Password As String) As Boolean
        ' Accepts only an exact ID and password pair whose USER_DEL is 0 or null; Read returning
        ' True means such a row exists.
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  USER_ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_USER")
        sql.AppendLine("WHERE")
        sql.AppendLine("  USER_ID = ?")
        sql.AppendLine("  AND USER_PASS = ?")
        sql.AppendLine("  AND (USER_DEL = 0 OR USER_DEL IS NULL)")
        Dim cmd As New OleDbCommand(sql.ToString, db.DBNumber)
        cmd.Parameters.AddWithValue("@USER_ID", UserID)
        cmd.Parameters.AddWithValue("@USER_PASS", Password)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Try
            Return dr.Read
        Finally
            dr.Close()
        End Try
    End Function

    '___________________________________________________________________________________________________
    '職員・配偶者・家族の個人番号（暗号化されたまま返す）
    '___________________________________________________________________________________________________
    Private Function GetSyokuinMyNumber(ByVal db As ClassNumberDB, ByVal SyokuinID As Integer, ByVal BirthDay As Date) As String
        Dim SendString As New StringBuilder
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_SYOKUIN")
        sql.AppendLine("WHERE")
        sql.AppendLine("  SYOKUIN_ID = ?")
        sql.AppendLine("  AND BIRTH_DAY = ?")
        Dim cmd As New OleDbCommand(sql.ToString, db.DBNumber)
        cmd.Parameters.AddWithValue("@SYOKUIN_ID", SyokuinID)
        cmd.Parameters.AddWithValue("@BIRTH_DAY", BirthDay)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Try
            ' An unknown employee returns an empty string, which Answer turns into NG; the Finally
            ' still closes the reader.
            If Not dr.Read Then Return ""
            SendString.Append("SYOKUIN" & vbTab & "ID:" & dr("SYOKUIN_ID").ToString & _
                              vbTab & "MY_NUMBER:" & dr("MY_NUMBER").ToString)
            SendString.Append(vbCr & "HAIGUSYA" & vbTab & "KOUJO:" & dr("HAIGUSYA_KOUJO").ToString & _
                              vbTab & "NAME:" & dr("HAIGUSYA_NAME").ToString & _
                              vbTab & "FURIGANA:" & dr("HAIGUSYA_FURIGANA").ToString & _
                              vbTab & "MY_NUMBER:" & dr("HAIGUSYA_MY_NUMBER").ToString & _
                              vbTab & "HI_KYOJU:" & dr("HAIGUSYA_HI_KYOJU").ToString)
        Finally
            dr.Close()
        End Try

        sql = New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_SYOKUIN_KAZOKU")
        sql.AppendLine("WHERE")
        sql.AppendLine("  SYOKUIN_ID = ?")
        sql.AppendLine("  AND SYOKUIN_BIRTH_DAY = ?")
        sql.AppendLine("ORDER BY")
        sql.AppendLine("  KAZOKU_NO")
        ' Both queries bind the same ID and birthday pair, so family rows match the employee found
        ' above.
        cmd = New OleDbCommand(sql.ToString, db.DBNumber)
        cmd.Parameters.AddWithValue("@SYOKUIN_ID", SyokuinID)
        cmd.Parameters.AddWithValue("@SYOKUIN_BIRTH_DAY", BirthDay)
        dr = cmd.ExecuteReader
        Try
            While dr.Read
                SendString.Append(vbCr & "KAZOKU" & vbTab & "NAME:" & dr("KAZOKU_NAME").ToString & _
                                  vbTab & "FURIGANA:" & dr("KAZOKU_FURIGANA").ToString & _
                                  vbTab & "FUYOU:" & dr("KAZOKU_FUYOU").ToString & _
                                  vbTab & "HI_KYOJU:" & dr("KAZOKU_HI_KYOJU").ToString & _
                                  vbTab & "MY_NUMBER:" & dr("KAZOKU_MY_NUMBER").ToString)
            End While
        Finally
            dr.Close()
        End Try
        Return SendString.ToString
    End Function

    '___________________________________________________________________________________________________
    '事業所の法人番号
    '___________________________________________________________________________________________________
    Private Function GetJigyousyoNumber(ByVal db As ClassNumberDB) As String
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  JIGYOUSYO_NUMBER")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_JIGYOUSYO")
        sql.AppendLine("WHERE")
        ' Only the row with ID 1 is read.
        sql.AppendLine("  ID = 1")
        Dim cmd As New OleDbCommand(sql.ToString, db.DBNumber)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Try
            If dr.Read Then Return dr("JIGYOUSYO_NUMBER").ToString
        Finally
            dr.Close()
        End Try
        ' No row yields an empty string and so an NG reply.
        Return ""
    End Function
End Class
