' Runs the TCP server. ServerStart starts a listener and a background thread whose ServerListen
' loop accepts each connection, wraps it in a ClientHandler and posts it to the main form's
' thread. There, addNewClient records the handler and opens the shared database connection.
' deleteClient drops a handler and closes that connection when the last client leaves. StopSocket
' stops the listener, which ends the accept loop, and then aborts the thread. WriteLog appends
' timestamped lines to a day-of-month file beside the program.
Imports System.Net.Sockets
Imports System.IO
Imports System.Threading
Imports System.Text
Imports System.Net
Imports System.Data.OleDb




Public Module ModuleSocket
    '___________________________________________________________________________________________________
    '変数定義
    '___________________________________________________________________________________________________
    Public DB_NUMBER As ClassNumberDB

    ''' <summary>
    ''' Must be set before clients connect: connections accepted while it is Nothing are never
    ''' posted to addNewClient, so they are not listed and do not open the database.
    ''' </summary>
    Public MainForm As Form = Nothing
    Public ecUni As Encoding = Encoding.GetEncoding("utf-16")   'Unicode
    Public ecSjis As Encoding = Encoding.GetEncoding("shift-jis")

    ''' <summary>
    ''' Shared between the accept thread and CloseServer; stopping it makes the blocked AcceptSocket
    ''' throw SocketException.
    ''' </summary>
    Public Listener As TcpListener = Nothing

    Dim threadServer As Thread = Nothing
    ''' <summary>
    ''' Filled by addNewClient on the main form's thread. An empty list after deleteClient is the
    ''' signal to close the database connection.
    ''' </summary>
    Dim lstClientHandler As New List(Of ClientHandler)

    ''' <summary>
    ''' Signature used to marshal addNewClient through Control.BeginInvoke.
    ''' </summary>
    Public Delegate Sub dlgsetList(ByVal ch As ClientHandler)

    Public Function StartSocket() As Boolean
        If ServerStart() Then
            Return True
        Else
            Return False
        End If
    End Function
    '___________________________________________________________________________________________________
    'サーバへの接続
    '___________________________________________________________________________________________________
    Private Function ServerStart() As Boolean
        Try
            WriteLog("サーバを開始しました。")
            '___________________________________________________________________________________________________
            'メイン処理
            'スレッドを使用してUIを立てる
            '___________________________________________________________________________________________________
            ' Listens on port 51038 on every IPv4 interface; workstations must connect to this port.
            ' Started here, so that a port already in use is caught below and the start fails.
            Listener = New TcpListener(IPAddress.Any, COMM_PORT_NO)      'tcpの待ち受けをする
            Listener.Start()                                ' 待ち受け開始
            ' Accepting runs on its own thread so that the blocking AcceptSocket never holds up
            ' the UI thread.
            threadServer = New Thread(AddressOf ServerListen)
            threadServer.Start()
            Return True
        Catch ex As Exception
            WriteLog("サーバ接続エラー：" + ex.Message)
            Listener.Stop()
        End Try
        Return False
    End Function
    '___________________________________________________________________________________________________
    'サーバの起動
    '___________________________________________________________________________________________________
    Private Sub ServerListen()

        Dim ch As ClientHandler
        Dim socket As Socket

        Try
            '無限ループでクライアントからのデータを処理する
            Do
                ' Blocks until a client connects. When CloseServer stops the listener this throws
                ' SocketException, which ends the loop quietly below.
                socket = Listener.AcceptSocket()       'コネクション確立処理中

                ' The running window's own object: FormNotifyMain's default instance on this thread would
                ' be a second, hidden window with its own tray icon.
                ch = New ClientHandler(socket, TryCast(MainForm, FormNotifyMain)?.clsMyNumber)
                '■受信を開始する前にリストに登録しておく
                If MainForm IsNot Nothing Then
                    ' BeginInvoke queues addNewClient on the form's thread and returns at once, so
                    ' the DNS lookup and list change happen there rather than on the accept
                    ' thread.
                    MainForm.BeginInvoke(New dlgsetList(AddressOf addNewClient), New Object() {ch})
                End If

                ch.StartRead()                          'データの受信を開始
            Loop While (True)
        Catch ex As Threading.ThreadAbortException
        Catch ex As SocketException
            'リスナーが停止したとき
        Catch ex As Exception
            ' Any other exception also leaves the loop, so no further clients are accepted until
            ' the server is started again.
            WriteLog("受信エラー　" + ex.ToString)
            'サーバ例外で落ちた
        End Try
    End Sub
    '___________________________________________________________________________________________________
    '送信処理
    '___________________________________________________________________________________________________
    Public Sub WriteReadText(ByVal cl As ClientHandler, ByVal text As String)
        Dim nClientHandle As Integer

        For i As Integer = 0 To lstClientHandler.Count - 1
            If lstClientHandler(i) Is cl Then
                nClientHandle = lstClientHandler(i).ClientHandle
                Exit For
            End If
        Next
    End Sub

    '___________________________________________________________________________________________________
    '受信クライアントの追加も、ClientListに追加する
    '___________________________________________________________________________________________________
    Private Sub addNewClient(ByVal cl As ClientHandler)
        Dim clientName As String = ""
        Dim clientAddr As System.Net.IPHostEntry = Nothing
        Dim clientIPAddress As String = cl.socket.RemoteEndPoint.ToString
        Dim clientAddrLen As Integer = clientIPAddress.IndexOf(":")

        If 0 <= clientAddrLen Then
            Dim clientIPAddr As String = clientIPAddress.Substring(0, clientAddrLen)
            clientName = clientIPAddr
            Try
                ' A failed reverse lookup throws SocketException; the client is then logged by
                ' address alone, without the host name in brackets.
                clientAddr = System.Net.Dns.GetHostEntry(clientIPAddr)
            Catch ex As SocketException
                clientAddr = Nothing
            End Try

            If clientAddr IsNot Nothing Then
                clientName = clientName + "(" + clientAddr.HostName + ")"
            End If
        End If

        lstClientHandler.Add(cl)
        If clientName = "" Then clientName = "不明なクライアント"

        WriteLog(clientName + " が接続しました。")
        ' Every new client calls NumberOpen. It opens the connection only when it is closed, so
        ' all clients share one open connection, and open errors are recorded in DB_NUMBER instead
        ' of thrown.
        If DB_NUMBER Is Nothing Then
            DB_NUMBER = New ClassNumberDB
            DB_NUMBER.NumberOpen()
        Else
            DB_NUMBER.NumberOpen()
        End If
    End Sub
    '___________________________________________________________________________________________________
    'クライアントの削除
    '___________________________________________________________________________________________________
    Public Sub deleteClient(ByVal cl As ClientHandler)
        ' Matches by reference; a handler that is not in the list is ignored and nothing is
        ' logged.
        For i As Integer = 0 To lstClientHandler.Count - 1
            If lstClientHandler(i) Is cl Then
                Dim clientName As String = ""
                Dim clientAddr As System.Net.IPHostEntry = Nothing
                Dim clientIPAddress As String = cl.socket.RemoteEndPoint.ToString
                Dim clientAddrLen As Integer = clientIPAddress.IndexOf(":")

                If 0 <= clientAddrLen Then
                    Dim clientIPAddr As String = clientIPAddress.Substring(0, clientAddrLen)
                    clientName = clientIPAddr
                    Try
                        clientAddr = System.Net.Dns.GetHostEntry(clientIPAddr)
                    Catch ex As SocketException
                        clientAddr = Nothing
                    End Try

                    If clientAddr IsNot Nothing Then
                        clientName = clientName + "(" + clientAddr.HostName + ")"
                    End If
                End If
                If clientName = "" Then clientName = "不明なクライアント"
                WriteLog(clientName + " が切断しました。")

                ' RemoveAt is followed at once by Exit For, so shrinking the list does not upset
                ' the loop index.
                lstClientHandler.RemoveAt(i)

                ' The shared connection is closed only when no client remains; the next connection
                ' reopens it in addNewClient.
                If lstClientHandler.Count = 0 Then
                    If DB_NUMBER IsNot Nothing Then
                        DB_NUMBER.NumberClose()
                    End If
                End If
                Exit For
            End If
        Next
    End Sub
    '___________________________________________________________________________________________________
    'サーバ停止処理
    '___________________________________________________________________________________________________
    Public Sub StopSocket()
        CloseServer()
    End Sub

    Private Sub CloseServer()
        If Not Listener Is Nothing Then
            Listener.Stop()                                 '■TCPクライアント要求の待ち受けを終了
            Thread.Sleep(20)
            ' Cleared so that a second call skips this block instead of stopping the listener
            ' again.
            Listener = Nothing
        End If

        If Not threadServer Is Nothing Then
            ' Abort raises ThreadAbortException in the accept thread, which ServerListen catches
            ' without logging.
            threadServer.Abort()
            threadServer = Nothing
        End If

        WriteLog("サーバーが閉じられました。")
    End Sub
    '___________________________________________________________________________________________________
    'ログファイル作成
    '___________________________________________________________________________________________________
    Public Sub WriteLog(ByVal strlog As String, Optional ByVal exMsg As Exception = Nothing)
        Try
            Dim DateSpec As String = "yyyy/MM/dd HH:mm:ss"
            Dim dt As Date = Now
            'ログ記録がおこなわれた日時がログの内容の前に来るようにする
            Dim logPath As String = AppDomain.CurrentDomain.BaseDirectory() & "Log"
            ' CreateDirectory does nothing when the Log folder already exists.
            System.IO.Directory.CreateDirectory(logPath)
            'ログを記録するファイル名
            Dim logfn As String = logPath & "\" & dt.ToString("dd") & ".log"
            Dim deletefn As String = logPath + "\" + dt.AddDays(1).ToString("dd") & ".log"
            ' File.Delete does not throw when the file does not exist.
            System.IO.File.Delete(deletefn)
            'ログに書き込む内容
            Dim logstr As String
            logstr = dt.ToString(DateSpec) & vbTab & strlog

            If Not exMsg Is Nothing Then
                logstr = logstr & vbCrLf & exMsg.ToString
            End If
            '書き込み
            Dim sw As System.IO.StreamWriter = Nothing
            Try
                '追記モードで開く
                sw = New System.IO.StreamWriter( _
                        logfn, _
                        True, _
                        System.Text.Encoding.GetEncoding("Shift-JIS"))
                'ログに書き込む
                sw.WriteLine(logstr)
            Catch ex As Exception
                Console.Write(ex.Message)
                Console.ReadLine()
            Finally
                If Not sw Is Nothing Then
                    '閉じる
                    sw.Close()
                End If
            End Try
        Catch ex As Exception
            Console.Write(ex.Message)
            Console.ReadLine()
        End Try
    End Sub
End Module
