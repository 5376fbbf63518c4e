' Keeps one shared TcpClient. ClientStart connects it to port 51038 within a two-second limit and
' starts a background thread that decodes each received Shift-JIS chunk and hands it to
' ClassGensen.TcpRecv through RecvData and the Received flag. CloseClient closes the socket and
' aborts that thread. WriteLog appends timestamped lines to a day-of-month file in a Log folder
' beside the application, and the connection methods report failures through it.
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.IO
Imports System.Windows.Forms

Module ModuleTcpClient

    Private Class State
        Public Property Client() As TcpClient
            Get
                Return m_Client
            End Get
            Set(ByVal value As TcpClient)
                m_Client = Value
            End Set
        End Property
        Private m_Client As TcpClient
        Public Property Success() As Boolean
            Get
                Return m_Success
            End Get
            Set(ByVal Value As Boolean)
                m_Success = Value
            End Set
        End Property
        Private m_Success As Boolean
    End Class

    Private Const TCP_TIMEOUT As Integer = 2000
    ''' <summary>
    ''' Replaced by each ClientStart and read by ClientListen, so the listener may only start after
    ''' a successful connect.
    ''' </summary>
    Public client As TcpClient = Nothing
    Private threadClient As Thread = Nothing

    Dim ecUni As Encoding = Encoding.GetEncoding("utf-16")
    Dim ecSjis As Encoding = Encoding.GetEncoding("shift-jis")
    Dim GOMI As Boolean = False

    Public Function ClientStart(ByVal IpAddr As String) As Boolean

        Try
            '非同期でソケット接続
            Dim state As New State()
            state.Client = client
            state.Success = True

            'ソケットの作成
            client = New TcpClient()

            'サーバーに接続
            Dim ar As IAsyncResult = client.BeginConnect(IpAddr, 51038, Nothing, Nothing)

            '2000ミリ秒待機する
            state.Success = ar.AsyncWaitHandle.WaitOne(TCP_TIMEOUT, False)

            If state.Success = False OrElse client.Connected = False Then
                WriteLog("クライアント接続エラー")
                client.Close()                                  '繋がらなかったソケットを閉じる（接続待ちも終わる）
                client = Nothing                                '閉じたTcpClientのConnectedは例外になるため
                Return False
            End If

            'リスナースレッド起動
            threadClient = New Thread(AddressOf ClientListen)
            ' The listener starts only once Connected is True, so GetStream in ClientListen gets a
            ' live socket.
            threadClient.Start()
            Return True

        Catch ex As Exception
            WriteLog("クライアント接続エラー:" & ex.Message)
            Return False
        End Try

    End Function

    Public Sub CloseClient()

        '切断
        If Not (client Is Nothing) Then
            If (client.Connected) Then client.Close()
        End If

        If Not (threadClient Is Nothing) Then
            ' Abort raises ThreadAbortException in ClientListen, whose catch ends the read loop.
            threadClient.Abort()
            WriteLog("クライアントが閉じられました。")
        End If

    End Sub

    Private Sub ClientListen()

        Dim stream As NetworkStream = client.GetStream()
        ' New Byte(4096) declares an upper bound, giving 4097 bytes per Read.
        Dim encodedBytes As Byte() = New Byte(4096) {}

        While True
            Try
                '読込
                Dim b As Integer = stream.Read(encodedBytes, 0, encodedBytes.Length)
                Dim bytStr(b - 1) As Byte
                Dim StrData As String

                If b <> 0 Then
                    Console.Write(b & ":")
                    Array.Copy(encodedBytes, 0, bytStr, 0, bytStr.Length)
                    ' Each Read result is decoded on its own as Shift-JIS and becomes one RecvData
                    ' value.
                    Dim newBytes As Byte() = Encoding.Convert(ecSjis, ecUni, bytStr)
                    StrData = ecUni.GetString(newBytes)

                    If Not GOMI Then
                        ' RecvData is stored before Received is raised, so a reader polling the
                        ' flag finds the new data already in place.
                        ClassGensen.TcpRecv.RecvData = StrData
                        ClassGensen.TcpRecv.Received = True
                    Else
                        ' Here Received is set before the data, so a reader that sees the flag
                        ' during the DoEvents calls still finds the previous RecvData.
                        ClassGensen.TcpRecv.Received = True
                        Application.DoEvents()
                        Application.DoEvents()
                        Application.DoEvents()
                        Application.DoEvents()
                        Application.DoEvents()
                        Application.DoEvents()
                        Application.DoEvents()
                        ClassGensen.TcpRecv.RecvData = StrData
                    End If
                Else
                    ' Read returns 0 once the server closes the connection, which ends the thread.
                    Exit While
                End If

            Catch ex As ThreadAbortException
                Exit While
            Catch ex As Exception
                ' Other errors, such as a read failing after CloseClient closes the socket, also
                ' end the thread without logging.
                Exit While
            End Try
        End While

    End Sub

    Public Sub WriteLog(ByVal strlog As String, Optional ByVal exMsg As Exception = Nothing)

        Try
            '現在時刻の取得
            Dim dt As DateTime = Now

            'ログフォルダーの取得
            Dim logFolder As String = System.AppDomain.CurrentDomain.BaseDirectory & "Log"
            Dim di As IO.DirectoryInfo = IO.Directory.CreateDirectory(logFolder)

            'ログファイル名の取得
            Dim logFileNow As String = logFolder & "\" & "client_" & dt.ToString("dd") & ".log"
            ' Deleting tomorrow's file makes each day start fresh. On day 15 it appends to
            ' client_15.log and removes client_16.log, so day 16 does not append to last month's
            ' lines, provided something was logged on day 15.
            Dim logFileFuture As String = logFolder & "\" & "client_" & dt.AddDays(1).ToString("dd") & ".log"

            '繰り越しファイルが存在する場合、確実に削除する
            IO.File.Delete(logFileFuture)


            '出力する文字列の組み立て
            Dim str As String = dt.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & strlog
            If Not exMsg Is Nothing Then
                str &= vbCrLf & exMsg.ToString
            End If

            '書き込む
            Dim sw As IO.StreamWriter = Nothing

            Try
                ' Opens the file in append mode with Shift-JIS on each call, and the Finally
                ' closes it even if WriteLine fails.
                sw = New IO.StreamWriter(logFileNow, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
                sw.WriteLine(str)
            Catch ex As Exception
                Console.Write(ex.Message)
                Console.ReadLine()
            Finally
                If (sw IsNot Nothing) Then sw.Close()
            End Try
        Catch ex As Exception
            Console.Write(ex.Message)
            Console.ReadLine()
        End Try

    End Sub

End Module
