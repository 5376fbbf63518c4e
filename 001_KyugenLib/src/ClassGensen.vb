Imports System.Text
Imports KyugenLib.ModuleDateTime

Public Class ClassGensen
    Implements IDisposable
    '既に破棄されているかどうか
    Protected disposed As Boolean = False
    'マネージリソース解放用
    Dim managedResource As ComponentModel.Component
    'アンマネージリソース解放用
    Dim unmanagedResource As IntPtr

    ''' <summary>
    ''' Filled once in the constructor from the object behind the GCHandle; GetTcpMyNumber sends its
    ''' UserID, Password and UserAuth with every My Number request.
    ''' </summary>
    Dim LogUser As stLogUser                    'ログインユーザー情報
    ''' <summary>
    ''' The form passed to the constructor. Print switches its cursor and parents the preview dialog
    ''' on it, while Print's message boxes and progress form use Print's own _owner argument.
    ''' </summary>
    Dim Owner As Form                           '親フォーム情報
    ''' <summary>
    ''' Stays -1 until the constructor reads 現在年度, and remains -1 when the database cannot be opened
    ''' or the value is missing or not numeric.
    ''' </summary>
    Public SyoriYear As Integer = -1
    ''' <summary>
    ''' Holds what ClientStart returned; stays False if that call throws.
    ''' </summary>
    Public TcpConnect As Boolean = False

    ''' <summary>
    ''' Shared mailbox for server replies. Each request method clears it, writes to the socket, then
    ''' polls Received for up to two seconds, so the reply has to be stored here while that poll
    ''' runs. Being Shared, all instances see the same reply.
    ''' </summary>
    Public Shared TcpRecv As stTcpRecv
    ''' <summary>
    ''' Shared, so each new instance overwrites it; Print sends it as a DB: command only when it is
    ''' not empty.
    ''' </summary>
    Public Shared SelectDBName As String = ""
    ''' <summary>
    ''' When False, GetTcpMyNumber empties RecvData before each request; when True the previous text
    ''' is kept and only Received is reset.
    ''' </summary>
    Dim GOMI As Boolean = False

    ''' <summary>
    ''' One decoded reply from TcpDecompInfo: the employee, the spouse, and two lists of
    ''' stGensenKazoku split by dependant kind. FuyouHiKyojuCount counts the spouse and each family
    ''' member whose HI_KYOJU value was nonzero. Fuyou and Nensyou stay Nothing until a first member
    ''' of that kind arrives.
    ''' </summary>
    Private Structure stGensenMyNumber
        Dim SyokuinID As Integer
        Dim MyNumber As String
        Dim HaigusyaName As String
        Dim HaigusyaFurigana As String
        Dim HaigusyaKubun As Integer
        Dim HaigusyaMyNumber As String
        Dim HaigusyaHiKyoju As Integer
        Dim FuyouHiKyojuCount As Integer
        Dim Fuyou As ArrayList
        Dim Nensyou As ArrayList
    End Structure

    ''' <summary>
    ''' One KAZOKU line of a reply; KazokuKubun decides which list of stGensenMyNumber the entry
    ''' lands in.
    ''' </summary>
    Private Structure stGensenKazoku
        Dim KazokuName As String
        Dim KazokuFurigana As String
        Dim KazokuKubun As Integer
        Dim KazokuMyNumber As String
        Dim KazokuHiKyoju As Integer
    End Structure

    '-------------------------------------------------
    '   TCPリクエストコマンド受信
    '-------------------------------------------------
    Public Structure stTcpRecv
        Dim Received As Boolean     'True:リクエストコマンド受信済み False:未受信
        Dim RecvData As String      'TCPサーバーからの返信データ
    End Structure

    ''' <summary>
    ''' Sets the shared database name, reads the login user, looks up the current year and connects
    ''' to the TCP server, with a wait cursor on _owner throughout. The year lookup and the connect
    ''' step each have an empty Catch, so a failure there leaves SyoriYear at -1 or TcpConnect at
    ''' False without stopping construction; a failure while reading the user still propagates,
    ''' after the cursor is reset. _logUser must be an IntPtr created from a GCHandle.
    ''' </summary>
    Public Sub New(ByVal _owner As Form, _
                   ByVal _myNumberDB As String, _
                   ByVal _kyuyoDB As String, _
                   ByVal _logUser As IntPtr, _
                   ByVal IpAddr As String)
        Owner = _owner                                          'call元フォーム設定
        Owner.Cursor = Cursors.WaitCursor

        SelectDBName = _myNumberDB                              'マイナンバーデーターベース名

        Try
            ClassKyuyoDB.KyuyoFolder = _kyuyoDB                     'データーフォルダー名確定

            '===============================================================================
            '   ログインユーザー情報取得
            '===============================================================================
            Dim u As Object = Runtime.InteropServices.GCHandle.FromIntPtr(_logUser).Target
            ' u is a late-bound Object, so UserID, Password and UserAuth are resolved at run time;
            ' a target lacking any of them throws here and construction fails.
            LogUser.UserID = u.UserID : LogUser.Password = u.Password : LogUser.UserAuth = u.UserAuth

            '年度取得
            Dim kd As New ClassKyuyoDB
            ' Open sits inside this Try so an unreachable database only leaves SyoriYear at -1;
            ' the inner Finally is entered only after Open succeeded, so Close is never called on
            ' a connection that failed to open.
            Try
                '現在年度取得
                kd.DBKyuyo.Open()
                Try
                    SyoriYear = GetSyoriYear(kd.DBKyuyo)
                Finally
                    kd.DBKyuyo.Close()
                End Try
            Catch ex As Exception

            End Try

            '===============================================================================
            '   TCPサーバーへの接続
            '===============================================================================
            Try
                ' Any exception from ClientStart is swallowed, leaving TcpConnect False; the
                ' request methods separately check client and client.Connected before each send.
                TcpConnect = ClientStart(IpAddr)
            Catch ex As Exception

            End Try
        Finally
            ' Runs on every exit path of the constructor, so the wait cursor is always reset.
            Owner.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets disposed after the first call; both release branches are empty in this class.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                'ここでマネージリソースを解放する
            End If
            'ここでアンマネージリソースを解放する
        End If

        Me.disposed = True
    End Sub

    ''' <summary>
    ''' CloseClient runs before the disposed check, so it is called on every Dispose() call, not
    ''' only the first; SuppressFinalize follows.
    ''' </summary>
    Overloads Sub Dispose() Implements IDisposable.Dispose
        CloseClient()
        Dispose(True)

        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Reads the first row of 事業所データ from the already open connection and returns its 現在年度 as an
    ''' Integer. Returns -1 when there is no row, the value is not numeric, or the query throws. The
    ''' caller owns opening and closing the connection.
    ''' </summary>
    Private Function GetSyoriYear(ByVal DB As OleDb.OleDbConnection) As Integer

        Dim Nendo As Integer = -1

        Try
            Dim sb As New StringBuilder
            sb.AppendLine("SELECT")
            sb.AppendLine("  *")
            sb.AppendLine("FROM")
            sb.AppendLine("  事業所データ")
            Dim cmd As New OleDb.OleDbCommand(sb.ToString, DB)
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
            Try
                ' AndAlso keeps the field access off an empty reader.
                If dr.Read AndAlso IsNumeric(dr("現在年度")) Then
                    Nendo = CInt(dr("現在年度"))
                End If
            Finally
                dr.Close()
            End Try
        Catch ex As Exception

        End Try

        ' -1 is the failure value the constructor stores in SyoriYear.
        Return Nendo
    End Function

    ''' <summary>
    ''' Sends one request built from the login user, the employee ID, the birth date and Command,
    ''' then waits up to two seconds for TcpRecv.Received. Returns the received text, or an empty
    ''' string when there is no client, it is not connected, the wait times out or the write throws.
    ''' For SyokuinID 15 the request carries SI:15 between the AT: and BS: fields. Print calls it
    ''' once with ID -1 for the 事業所番号 digits and once per employee page.
    ''' </summary>
    Private Function GetTcpMyNumber(ByVal Command As String, _
                               ByVal SyokuinID As Integer, _
                               ByVal BirthDay As Date) As String

        Dim MyNumber As String = ""


        '受信クリア
        TcpRecv.Received = False
        ' Received is cleared before sending, so a flag left over from an earlier request cannot
        ' end the wait at once.
        If GOMI = False Then
            TcpRecv.RecvData = ""
        End If

        If client IsNot Nothing Then
            If client.Connected = True Then
                ' Fields are joined by vbTab and each starts with a two-letter key and a colon;
                ' BirthDay is concatenated in the current culture's default Date format.
                Dim SendString As String = "UR:" & LogUser.UserID & _
                  vbTab & "PW:" & LogUser.Password & _
                  vbTab & "AT:" & LogUser.UserAuth & _
                  vbTab & "SI:" & SyokuinID & _
                  vbTab & "BS:" & BirthDay & _
                  vbTab & "CM:" & Command

                Dim stream As System.Net.Sockets.NetworkStream = Nothing ' NetworkStreamの宣言
                Try
                    ' The request is encoded in Shift-JIS; all three senders in this class use the
                    ' same encoding.
                    Dim sendBytes As Byte() = System.Text.Encoding.GetEncoding("shift-jis").GetBytes(SendString)
                    stream = client.GetStream()
                    stream.Write(sendBytes, 0, sendBytes.Length)

                    Dim WaitTime As Long
                    Dim tc As Long = System.Environment.TickCount
                    WaitTime = System.Environment.TickCount
                    ' Busy-waits on TickCount milliseconds and stops when 2000 ms have passed or
                    ' as soon as Received turns True, which nothing inside the loop sets. With tc
                    ' = 100000 the loop ends at the first TickCount reading of 102000 or more.
                    Do Until WaitTime - tc >= 2000                  '２秒間待ってみる（TCPサーバーからのデータ受信）
                        If TcpRecv.Received = True Then
                            Exit Do                                         'TCPサーバーからのデータ受信完了
                        End If

                        WaitTime = System.Environment.TickCount
                    Loop

                    ' Received is tested again because the loop also ends on timeout; after a
                    ' timeout MyNumber stays empty.
                    If TcpRecv.Received = True Then
                        MyNumber = TcpRecv.RecvData                    'TCPサーバーから受信データーセット
                    End If
                    ' Writes the elapsed milliseconds to the console, e.g. "35:" for a reply after
                    ' 35 ms, or about "2000:" after a timeout.
                    Console.Write(WaitTime - tc & ":")

                Catch ex As Exception 'エラー
                    Console.Write(ex.Message)
                End Try
            End If
        End If

        Return MyNumber
    End Function

    ''' <summary>
    ''' Parses a reply into stGensenMyNumber. The text is split on vbCr into lines, and a line
    ''' containing SYOKUIN, HAIGUSYA or KAZOKU, tested in that order so the first match wins, is
    ''' split on vbTab into KEY:VALUE pairs. Nothing or an empty reply gives a structure with
    ''' SyokuinID 0 and both lists Nothing.
    ''' </summary>
    Private Function TcpDecompInfo(ByVal RecvData As String) As stGensenMyNumber

        Dim GensenMyNumberInfo As New stGensenMyNumber
        If RecvData IsNot Nothing Then
            For Each List As String In RecvData.Split(vbCr)
                If List.IndexOf("SYOKUIN") >= 0 Then
                    For Each Items As String In List.Split(vbTab)
                        ' Only pairs that split into exactly two parts are used: "ID:123" gives
                        ' {"ID","123"} and sets SyokuinID to 123, while "NAME" alone or a value
                        ' holding a second colon such as "A:B:C" is skipped.
                        Dim item() As String = Items.Split(":")
                        If item.Length = 2 Then
                            Select Case item(0)
                                Case "ID"
                                    If IsNumeric(item(1)) = True Then
                                        GensenMyNumberInfo.SyokuinID = CInt(item(1))
                                    End If
                                Case "MY_NUMBER"
                                    If item(1) <> "" Then
                                        ' My Number values arrive encrypted and are decrypted
                                        ' here; an empty value leaves the field Nothing, which the
                                        ' printing code tests before writing digits.
                                        GensenMyNumberInfo.MyNumber = ClassEncrypt.DecryptString(item(1))
                                    End If
                            End Select
                        End If
                    Next
                ElseIf List.IndexOf("HAIGUSYA") >= 0 Then
                    For Each Items As String In List.Split(vbTab)
                        Dim item() As String = Items.Split(":")
                        If item.Length = 2 Then
                            Select Case item(0)
                                Case "KOUJO"
                                    If IsNumeric(item(1)) = True Then
                                        GensenMyNumberInfo.HaigusyaKubun = CInt(item(1))
                                    End If
                                Case "NAME"
                                    GensenMyNumberInfo.HaigusyaName = item(1)
                                Case "FURIGANA"
                                    GensenMyNumberInfo.HaigusyaFurigana = item(1)
                                Case "MY_NUMBER"
                                    If item(1) <> "" Then
                                        GensenMyNumberInfo.HaigusyaMyNumber = ClassEncrypt.DecryptString(item(1))
                                    End If
                                Case "HI_KYOJU"
                                    ' Only a nonzero HI_KYOJU counts: HI_KYOJU:1 both sets
                                    ' HaigusyaHiKyoju and adds one to FuyouHiKyojuCount, which
                                    ' Print writes to 非居住者人数.
                                    If IsNumeric(item(1)) = True AndAlso CInt(item(1)) <> 0 Then
                                        GensenMyNumberInfo.HaigusyaHiKyoju = CInt(item(1))
                                        GensenMyNumberInfo.FuyouHiKyojuCount += 1
                                    End If
                            End Select
                        End If
                    Next
                ElseIf List.IndexOf("KAZOKU") >= 0 Then
                    ' A fresh stGensenKazoku is made for each KAZOKU line, so every such line
                    ' becomes exactly one list entry even when some keys are missing.
                    Dim Kazoku As New stGensenKazoku
                    For Each Items As String In List.Split(vbTab)
                        Dim item() As String = Items.Split(":")
                        If item.Length = 2 Then
                            Select Case item(0)
                                Case "NAME"
                                    Kazoku.KazokuName = item(1)
                                Case "FURIGANA"
                                    Kazoku.KazokuFurigana = item(1)
                                Case "FUYOU"
                                    If IsNumeric(item(1)) = True Then
                                        Kazoku.KazokuKubun = CInt(item(1))
                                    End If
                                Case "HI_KYOJU"
                                    If IsNumeric(item(1)) = True AndAlso CInt(item(1)) <> 0 Then
                                        Kazoku.KazokuHiKyoju = CInt(item(1))
                                        ' Family members add to the same total as the spouse; a
                                        ' nonresident spouse plus two nonresident dependants gives
                                        ' 3.
                                        GensenMyNumberInfo.FuyouHiKyojuCount += 1
                                    End If
                                Case "MY_NUMBER"
                                    If item(1) <> "" Then
                                        Kazoku.KazokuMyNumber = ClassEncrypt.DecryptString(item(1))
                                    End If
                            End Select
                        End If
                    Next
                    ' Only a KazokuKubun equal to enumFuyouKubun.Nensyou goes to Nensyou; every
                    ' other value, including 0 when FUYOU was absent or not numeric, goes to
                    ' Fuyou.
                    If Kazoku.KazokuKubun = enumFuyouKubun.Nensyou Then             '年少扶養
                        ' The lists are created on first use, so callers must test them for
                        ' Nothing before iterating, as Print does.
                        If GensenMyNumberInfo.Nensyou Is Nothing = True Then
                            GensenMyNumberInfo.Nensyou = New ArrayList
                        End If
                        GensenMyNumberInfo.Nensyou.Add(Kazoku)

                    Else                                                            '扶養家族
                        If GensenMyNumberInfo.Fuyou Is Nothing = True Then
                            GensenMyNumberInfo.Fuyou = New ArrayList
                        End If
                        GensenMyNumberInfo.Fuyou.Add(Kazoku)
                    End If
                End If
            Next
        End If

        Return GensenMyNumberInfo
    End Function

    ''' <summary>
    ''' Sends "DB:" plus the name with the same clear, send and two-second wait steps as
    ''' GetTcpMyNumber, and returns the reply text or an empty string. Unlike GetTcpMyNumber,
    ''' RecvData is always cleared first. Print does not use the returned text.
    ''' </summary>
    Private Function SetTcpMyNumberDatabase(ByVal DatabaseName As String) As String

        Dim RecvDatabase As String = ""

        '受信クリア
        TcpRecv.Received = False
        TcpRecv.RecvData = ""

        If client IsNot Nothing Then
            If client.Connected = True Then
                ' Colons in the name become @, e.g. C:\Data\mn.mdb is sent as DB:C@\Data\mn.mdb,
                ' so the colon after the DB key is the only one in the message.
                Dim SendString As String = "DB:" & DatabaseName.Replace(":", "@")

                Dim stream As System.Net.Sockets.NetworkStream = Nothing ' NetworkStreamの宣言
                Try
                    Dim sendBytes As Byte() = System.Text.Encoding.GetEncoding("shift-jis").GetBytes(SendString)
                    stream = client.GetStream()
                    stream.Write(sendBytes, 0, sendBytes.Length)

                    Dim WaitTime As Long
                    Dim tc As Long = System.Environment.TickCount
                    WaitTime = System.Environment.TickCount
                    Do Until WaitTime - tc >= 2000                  '２秒間待ってみる（TCPサーバーからのデータ受信）
                        If TcpRecv.Received = True Then
                            Exit Do                                         'TCPサーバーからのデータ受信完了
                        End If

                        WaitTime = System.Environment.TickCount
                    Loop

                    If TcpRecv.Received = True Then
                        RecvDatabase = TcpRecv.RecvData                    'TCPサーバーから受信データーセット
                    End If
                Catch ex As Exception 'エラー
                    Console.Write(ex.Message)
                End Try
            End If
        End If

        Return RecvDatabase
    End Function

    ''' <summary>
    ''' Sends NC: without waiting for a reply. Print calls it from its outermost Finally, so it goes
    ''' out after every print attempt, whether or not a DB: command was sent first.
    ''' </summary>
    Private Sub CloseTcpMyNumberDatabase()

        '受信クリア
        TcpRecv.Received = False
        TcpRecv.RecvData = ""

        If client IsNot Nothing Then
            If client.Connected = True Then
                Dim SendString As String = "NC:"

                Dim stream As System.Net.Sockets.NetworkStream = Nothing ' NetworkStreamの宣言
                Try
                    Dim sendBytes As Byte() = System.Text.Encoding.GetEncoding("shift-jis").GetBytes(SendString)
                    stream = client.GetStream()
                    stream.Write(sendBytes, 0, sendBytes.Length)
                Catch ex As Exception 'エラー
                    Console.Write(ex.Message)
                End Try
            End If
        End If
    End Sub

    '-------------------------------------------------------
    '   源泉徴収票印刷
    '-------------------------------------------------------
    Sub Print(ByVal _owner As Form, ByVal Yousiki As Integer, ByVal Taisyoku As Boolean, ByVal SyozokuName As String, ByVal GenzaiNen As Integer, ByVal PrintOrder As Integer)

        ' Builds one preview document of withholding slips for GenzaiNen. Yousiki picks the copy
        ' layout (0 gives two pages per employee, other values one), Taisyoku selects rows with
        ' 打出区分 = 2 or all others, a non-empty SyozokuName limits rows to one 所属名, and PrintOrder
        ' picks ID or furigana order. Each 年調 row is combined with that employee's 基本情報 data and
        ' the TCP server's My Number reply, written into template cells, and the finished document
        ' is shown modally.
        Dim kd As New ClassKyuyoDB

        ' Sent before any GetTcpMyNumber call so that the later requests follow it on the same
        ' connection; the reply is not checked.
        If SelectDBName <> "" Then
            '通信端末のマイナンバー用データベースを設定
            SetTcpMyNumberDatabase(SelectDBName)
        End If

        Owner.Cursor = Cursors.WaitCursor

        Try
            ' Both connections stay open for the whole run; the outermost Finally closes them.
            kd.DBKyuyo.Open()
            kd.DBSyokuin.Open()

            Dim sb As StringBuilder

            ' The progress form is shown modeless and kept responsive by DoEvents calls; its
            ' Cancel flag is polled before each page.
            Dim msg As New FormMessagePrint
            msg.StartPosition = FormStartPosition.CenterScreen
            msg.LabelWaitMessage.Text = "印刷の準備中です．．．"
            msg.LabelCount.Text = ""
            msg.TopLevel = True
            msg.Show(_owner)
            Application.DoEvents()

            Try
                Dim NextNen As String
                ' GenzaiNen 2019 becomes 20191231, the last day of that year. When the returned
                ' yymmdd has 1 as its year part (11231 \ 10000 = 1) the title uses 元 in place of
                ' the digit, and the whole label is made full-width.
                Dim nen As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(GenzaiNen * 10000 + 1231)
                Dim Gannen As String = ""
                If nen.yymmdd \ 10000 = 1 Then
                    Gannen = StrConv(nen.Kanji & "元", VbStrConv.Wide) & "年分"
                Else
                    Gannen = StrConv(nen.Kanji & nen.yymmdd \ 10000, VbStrConv.Wide) & "年分"
                End If

                ' NextNen is only the era year number of 1 January of the following year, e.g.
                ' GenzaiNen 2020 passes 20210101; NextPage writes it as the entire title of
                ' municipal copies.
                nen = ModuleDateTime.SeirekiToWarekiStructure((GenzaiNen + 1) * 10000 + 101)
                NextNen = nen.yymmdd \ 10000

                Dim XlsReport As New AdvanceSoftware.VBReport7.Xls.XlsReport

                Try
                    ' Template by year: 2020 and later use 源泉徴収票_2.xls, 2018 and 2019 use
                    ' 源泉徴収票_1.xls, earlier years 28源泉徴収票.xls. The same thresholds recur below to
                    ' decide which cells are written.
                    If GenzaiNen >= 2020 Then
                        XlsReport.FileName = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\XLT\源泉徴収票_2.xls"
                    ElseIf GenzaiNen >= 2018 Then
                        XlsReport.FileName = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\XLT\源泉徴収票_1.xls"
                    Else
                        XlsReport.FileName = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\XLT\28源泉徴収票.xls"
                    End If

                    Dim PreviewTest As New PPLib.frmPreview
                    With PreviewTest
                        .WindowState = FormWindowState.Maximized
                        .ViewerControl1.Clear()

                        .DocumentTitle = Gannen & "源泉徴収票"
                        ' Only Yousiki 3 turns on the viewer's save button; every other value,
                        ' listed or not, turns it off.
                        Select Case Yousiki
                            Case 0
                                .ViewerControl1.EnableSaveButton = False
                            Case 1
                                .ViewerControl1.EnableSaveButton = False
                            Case 2
                                .ViewerControl1.EnableSaveButton = False
                            Case 3
                                .ViewerControl1.EnableSaveButton = True
                            Case 4
                                .ViewerControl1.EnableSaveButton = False
                            Case 5
                                .ViewerControl1.EnableSaveButton = False
                            Case Else
                                .ViewerControl1.EnableSaveButton = False
                        End Select
                    End With

                    ' The report has to be started and its template file loaded before NextPage
                    ' calls Page.Start.
                    XlsReport.Report.Start()
                    XlsReport.Report.File()

                    '会社名取得
                    sb = New StringBuilder
                    sb.AppendLine("SELECT")
                    sb.AppendLine("  *")
                    sb.AppendLine("FROM")
                    sb.AppendLine("  事業所データ")
                    Dim cmdJigyosyo As New OleDb.OleDbCommand(sb.ToString, kd.DBKyuyo)
                    ' Read once, this reader's single current row supplies the company name,
                    ' address and phone for every page, so it stays open until all employees are
                    ' done.
                    Dim drJigyosyo As OleDb.OleDbDataReader = cmdJigyosyo.ExecuteReader

                    Try

                        Dim rtn As Boolean
                        rtn = drJigyosyo.Read()


                        '計算区分，届出区分問い合わせ
                        sb = New StringBuilder
                        ' The per-employee query left-joins three tables onto 基本情報 by 職員ID, so an
                        ' employee without rows in them still returns one row, with nulls in those
                        ' columns.
                        sb.AppendLine("SELECT")

                        sb.AppendLine("  基本情報.*,")                          '03/01/13
                        sb.AppendLine("  家族区分.*,")                          '03/05/10
                        sb.AppendLine("  計算区分.*,")
                        sb.AppendLine("  本人区分.*")
                        sb.AppendLine("FROM")

                        sb.AppendLine("  ((基本情報")
                        sb.AppendLine("  LEFT JOIN 家族区分 ON 基本情報.職員ID = 家族区分.職員ID)")
                        sb.AppendLine("  LEFT JOIN 計算区分 ON 基本情報.職員ID = 計算区分.職員ID)")
                        sb.AppendLine("  LEFT JOIN 本人区分 ON 基本情報.職員ID = 本人区分.職員ID")

                        sb.AppendLine("WHERE")
                        sb.AppendLine("  基本情報.職員ID = @職員ID")
                        '03/01/13 ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

                        Dim cmdSyokuin As New OleDb.OleDbCommand(sb.ToString, kd.DBSyokuin)

                        cmdSyokuin.CreateParameter()
                        ' The command and its @職員ID parameter are built once and re-executed for
                        ' each page with a new value.
                        cmdSyokuin.Parameters.Add("@職員ID", OleDb.OleDbType.Integer)

                        sb = New StringBuilder
                        sb.AppendLine("SELECT")
                        sb.AppendLine("  年調.*")
                        sb.AppendLine("FROM")
                        sb.AppendLine("  年調")
                        sb.AppendLine("  LEFT JOIN (")
                        sb.AppendLine("    SELECT")
                        sb.AppendLine("      *")
                        sb.AppendLine("    FROM")
                        ' Pulls 基本情報 from Syokuin.mdb in KyuyoFolder through Access's IN clause;
                        ' single quotes in the folder path are doubled so the SQL string literal
                        ' stays intact. This join is what supplies ﾌﾘｶﾞﾅ for the furigana sort
                        ' order.
                        sb.AppendLine("      基本情報 IN '" & Replace(ClassKyuyoDB.KyuyoFolder, "'", "''") & "\Syokuin.mdb'")
                        sb.AppendLine("  ) AS KYUYO_KIHON ON 年調.職員ID = KYUYO_KIHON.職員ID")
                        sb.AppendLine("WHERE")
                        ' True keeps only 打出区分 = 2 rows; False keeps every other value, including
                        ' 1 and 3.
                        If Taisyoku = True Then
                            '退職者のみ
                            sb.AppendLine("  (年調.打出区分 = 2)")
                        Else
                            '現職員
                            sb.AppendLine("  (年調.打出区分 <> 2)")
                        End If
                        ' The @所属名 parameter is added only when this clause is, keeping OleDb's
                        ' positional parameters matched to the SQL.
                        If SyozokuName <> "" Then
                            sb.AppendLine("  AND 年調.所属名 = @所属名")
                        End If
                        sb.AppendLine("ORDER BY")
                        sb.AppendLine("  年調.所属ID,")
                        sb.AppendLine("  年調.配属ID,")
                        ' Rows are always grouped by 所属ID then 配属ID; PrintOrder decides only the
                        ' last sort key.
                        If PrintOrder = enumPrintOrder.SyokuinID Then
                            sb.AppendLine("  年調.職員ID")
                        Else
                            sb.AppendLine("  KYUYO_KIHON.ﾌﾘｶﾞﾅ")
                        End If

                        Dim cmd As New OleDb.OleDbCommand(sb.ToString, kd.DBKyuyo)
                        If SyozokuName <> "" Then
                            cmd.Parameters.AddWithValue("@所属名", SyozokuName)
                        End If
                        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                        Try
                            If dr.HasRows Then
                                Dim KojinNumber As String
                                Dim PageSet As Integer
                                Dim Genzai As String = ""
                                Dim sln As Integer

                                ' Fetched once before the loop with ID -1 and a default Date; its
                                ' digits are written to 事業所番号 on every page when the reply is
                                ' numeric.
                                KojinNumber = GetTcpMyNumber(TCP_J_MY_NUM, -1, New Date)

                                PageSet = 1
                                ' Yousiki 0 prints two pages per employee: pp 0 is laid out by
                                ' NextPage as the recipient and tax office page, pp 1 as the
                                ' municipal page.
                                If Yousiki = 0 Then
                                    PageSet = 2
                                End If

                                sln = 0
                                Do While dr.Read = True

                                    For pp As Integer = 0 To PageSet - 1

                                        ' Answering Yes leaves Print at once; the Finally blocks
                                        ' still close the readers, dispose the report and progress
                                        ' form, close the connections and send NC:, but no preview
                                        ' is shown.
                                        If msg.Cancel = True Then
                                            If MessageBox.Show(_owner, "印刷をキャンセルします。よろしいですか？", _owner.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                                Exit Sub
                                            End If
                                        End If

                                        ' sln counts pages, not employees, so with Yousiki 0 it
                                        ' rises by two per employee.
                                        sln += 1
                                        msg.LabelCount.Text = sln

                                        Application.DoEvents()


                                        ' The employee query runs again for each page, so both
                                        ' pages of a Yousiki 0 pair read fresh data; an employee
                                        ' with no 基本情報 row gets no page.
                                        cmdSyokuin.Parameters("@職員ID").Value = dr("職員ID")
                                        Dim drSyokuin As OleDb.OleDbDataReader = cmdSyokuin.ExecuteReader
                                        Try
                                            If drSyokuin.Read Then

                                                Genzai = ""
                                                ' NextPage starts the page on the sheet matching
                                                ' Yousiki and pp, and every Cell write below goes to
                                                ' that page until Page.End.
                                                NextPage(XlsReport, pp, Yousiki, Gannen, NextNen)
                                                ' The page name is the employee's full name; both
                                                ' pages of a Yousiki 0 pair get the same name.
                                                XlsReport.Page.Name = drSyokuin("名字").ToString & "　" & drSyokuin("名前").ToString

                                                Genzai = ""
                                                Dim sID As Integer
                                                sID = dr("職員ID")
                                                ' Without a valid birth date no request is sent and
                                                ' Genzai stays empty, so every My Number field on
                                                ' this page stays blank.
                                                If IsDate(drSyokuin("生年月日")) Then
                                                    Dim BirthDay As Date = drSyokuin("生年月日")
                                                    Genzai = GetTcpMyNumber(TCP_S_MY_NUM, sID, BirthDay)
                                                End If

                                                ' An empty or unusable reply decodes to SyokuinID 0,
                                                ' which fails the check below and resets every field
                                                ' to its default.
                                                Dim GensenInfo As stGensenMyNumber = TcpDecompInfo(Genzai)
                                                '他の職員への返信（待ち時間を過ぎて届いたもの）は使わない
                                                If GensenInfo.SyokuinID <> sID Then GensenInfo = Nothing

                                                XlsReport.Cell("**職員ID").Value = sID.ToString

                                                ' After that reset, SyokuinID > 0 holds only for a
                                                ' reply that named this employee.
                                                If GensenInfo.SyokuinID > 0 Then
                                                    'TCPサーバーからの返信を受信している
                                                    If GensenInfo.MyNumber IsNot Nothing Then
                                                        If IsNumeric(GensenInfo.MyNumber) = True Then
                                                            For i As Integer = 0 To GensenInfo.MyNumber.Length - 1
                                                                ' Each digit is made full-width and placed three
                                                                ' columns apart from the 個人番号 anchor: a 12-digit
                                                                ' number uses offsets 0, 3, ... 33. A non-numeric
                                                                ' value prints nothing.
                                                                XlsReport.Cell("**個人番号", i * 3, 0).Value = StrConv(GensenInfo.MyNumber.Substring(i, 1), VbStrConv.Wide)
                                                            Next
                                                        End If
                                                    End If
                                                End If

                                                '住所（1,2行目）
                                                Dim st As String = drSyokuin("住所１").ToString
                                                ' The second address line is added after a line
                                                ' break only when it is not blank; the first line is
                                                ' used untrimmed.
                                                If drSyokuin("住所２").ToString.Trim <> "" Then
                                                    st += vbCrLf & drSyokuin("住所２").ToString.Trim
                                                End If
                                                XlsReport.Cell("**住所").Value = st

                                                '氏名欄
                                                XlsReport.Cell("**フリガナ").Value = StrConv(drSyokuin("ﾌﾘｶﾞﾅ").ToString, VbStrConv.Narrow Or VbStrConv.Katakana)
                                                ' The name joins 名字 and 名前 with a full-width space,
                                                ' the same text used as the page name.
                                                XlsReport.Cell("**氏名").Value = drSyokuin("名字").ToString & "　" & drSyokuin("名前").ToString

                                                '給与・賞与欄
                                                XlsReport.Cell("**種別").Value = "給与・賞与"
                                                XlsReport.Cell("**支払金額").Attr.Format = "#,##0"
                                                ' Each amount gets the #,##0 format before its
                                                ' value, so 3500000 shows as 3,500,000.
                                                XlsReport.Cell("**支払金額").Value = CInt(dr("総支払額"))

                                                '給与所得控除後額
                                                '00/12/06    vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv
                                                If CInt(dr("打出区分")) <> 3 Then
                                                    If IsNumeric(dr("給与控除後")) = True Then
                                                        XlsReport.Cell("**給与所得控除後額").Attr.Format = "#,##0"
                                                        XlsReport.Cell("**給与所得控除後額").Value = CInt(dr("給与控除後"))
                                                    End If
                                                Else
                                                    ' 打出区分 3 always prints 0 here; other rows print
                                                    ' 給与控除後 only when it is numeric and otherwise leave
                                                    ' the cell untouched.
                                                    XlsReport.Cell("**給与所得控除後額").Value = 0
                                                End If
                                                '00/12/06    ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

                                                '所得控除計額
                                                If IsNumeric(dr("各種控除計")) = True Then
                                                    XlsReport.Cell("**所得控除合計額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**所得控除合計額").Value = CInt(dr("各種控除計"))
                                                End If

                                                '01/05/01   vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv
                                                '源泉徴収税額
                                                XlsReport.Cell("**源泉徴収税額").Attr.Format = "#,##0"
                                                ' For 打出区分 other than 2 and 3 the year-end figure is
                                                ' printed: 特減差引年税額 when 特別減税額 is nonzero, else
                                                ' 差引年税額. For 2, only a 退職年月日 in December of
                                                ' GenzaiNen gets that figure, while other retirees
                                                ' get 源泉所得税計; 3 always gets 源泉所得税計. A retiree
                                                ' leaving in June of GenzaiNen therefore prints
                                                ' 源泉所得税計.
                                                If CInt(dr("打出区分")) <> 3 And _
                                                    CInt(dr("打出区分")) <> 2 Then
                                                    If CInt(dr("特別減税額")) <> 0 Then
                                                        '特別減税時仕様（平成11年度）
                                                        XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("特減差引年税額"))
                                                    Else
                                                        XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("差引年税額"))
                                                    End If
                                                Else
                                                    If CInt(dr("打出区分")) = 2 Then
                                                        '02/04/02   vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv
                                                        If CDate(drSyokuin("退職年月日")).Year = GenzaiNen Then
                                                            '当該年内退職者
                                                            If CDate(drSyokuin("退職年月日")).Month = 12 Then
                                                                If CInt(dr("特別減税額")) <> 0 Then
                                                                    '特別減税時仕様（平成11年度）
                                                                    XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("特減差引年税額"))
                                                                Else
                                                                    XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("差引年税額"))
                                                                End If
                                                            Else
                                                                XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("源泉所得税計"))
                                                            End If
                                                        Else
                                                            XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("源泉所得税計"))
                                                        End If
                                                        '02/04/02   ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
                                                    Else
                                                        XlsReport.Cell("**源泉徴収税額").Value = CInt(dr("源泉所得税計"))
                                                    End If
                                                End If
                                                '01/05/01   ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

                                                '控除対象配偶者の有無
                                                If CInt(drSyokuin("配偶者")) = 2 Then
                                                    ' 配偶者 2 marks 控除配偶者 and 3 marks 配偶者老人; any other
                                                    ' value leaves both cells empty. The same two codes
                                                    ' decide below whether the spouse goes into the main
                                                    ' spouse cells.
                                                    XlsReport.Cell("**控除配偶者").Value = "○"
                                                    '老人
                                                ElseIf CInt(drSyokuin("配偶者")) = 3 Then
                                                    XlsReport.Cell("**配偶者老人").Value = "○"
                                                End If

                                                ' A thin black bottom border is drawn on this cell
                                                ' on every page, whatever the data.
                                                XlsReport.Cell("**従賃控除配偶者").Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, AdvanceSoftware.VBReport7.xlColor.Black)

                                                XlsReport.Cell("**特定扶養人数").Value = CInt(drSyokuin("特定扶養者"))
                                                XlsReport.Cell("**内老人配偶者人数").Value = CInt(drSyokuin("同居老親等"))
                                                XlsReport.Cell("**老人扶養人数").Value = CInt(drSyokuin("老人扶養"))
                                                ' The other-dependants count subtracts 特定扶養者 from
                                                ' その他扶養者, e.g. 3 - 1 = 2, so specific dependants are
                                                ' not counted twice.
                                                XlsReport.Cell("**その他扶養人数").Value = CInt(drSyokuin("その他扶養者")) - CInt(drSyokuin("特定扶養者"))
                                                XlsReport.Cell("**年少扶養人数").Value = CInt(drSyokuin("年少扶養親族"))
                                                XlsReport.Cell("**内特別障害人数").Value = CInt(drSyokuin("同居特別障害者"))
                                                XlsReport.Cell("**特別障害人数").Value = CInt(drSyokuin("特別障害者"))
                                                XlsReport.Cell("**その他障害人数").Value = CInt(drSyokuin("一般障害者"))
                                                'マイナンバーの為
                                                XlsReport.Cell("**非居住者人数").Value = GensenInfo.FuyouHiKyojuCount

                                                '配偶者特別控除の額
                                                XlsReport.Cell("**配偶者特別控除額").Attr.Format = "#,##0"
                                                ' From 2018 the cell shows 配偶者控除 plus 特別配偶控除 with
                                                ' nulls treated as 0, e.g. 380000 + 0 = 380000;
                                                ' earlier years show 特別配偶控除 alone.
                                                If GenzaiNen >= 2018 Then
                                                    XlsReport.Cell("**配偶者特別控除額").Value = If(IsDBNull(dr("配偶者控除")), 0, CInt(dr("配偶者控除"))) + If(IsDBNull(dr("特別配偶控除")), 0, CInt(dr("特別配偶控除")))
                                                Else
                                                    XlsReport.Cell("**配偶者特別控除額").Value = CInt(dr("特別配偶控除"))
                                                End If
                                                '社会保険料等の金額
                                                XlsReport.Cell("**社会保険料額").Attr.Format = "#,##0"
                                                ' Three columns are added, e.g. 450000 + 20000 +
                                                ' 30000 = 500000; 社保申告分 is also printed on its own
                                                ' in 国民年金保険料 below.
                                                XlsReport.Cell("**社会保険料額").Value = CInt(dr("社保控除計")) + CInt(dr("社保申告分")) + CInt(dr("小規模共済"))
                                                '生命保険料の控除額
                                                XlsReport.Cell("**生命保険料額").Attr.Format = "#,##0"
                                                XlsReport.Cell("**生命保険料額").Value = CInt(dr("生命保険控除"))
                                                XlsReport.Cell("**地震保険料額").Attr.Format = "#,##0"
                                                XlsReport.Cell("**地震保険料額").Value = CInt(dr("損害保険控除"))

                                                '住宅借入金等特別控除の額
                                                If CInt(dr("住宅控除")) > CInt(dr("年税額")) Then
                                                    ' The printed housing loan credit is capped at the
                                                    ' annual tax: with 住宅控除 120000 and 年税額 80000 this
                                                    ' cell shows 80000 and 控除可能額 shows 120000. When 住宅控除
                                                    ' is not larger it is printed unchanged and 控除可能額 is
                                                    ' left alone.
                                                    XlsReport.Cell("**住宅借入金特別控除額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**住宅借入金特別控除額").Value = CInt(dr("年税額"))
                                                Else
                                                    XlsReport.Cell("**住宅借入金特別控除額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**住宅借入金特別控除額").Value = CInt(dr("住宅控除"))
                                                End If
                                                If CInt(dr("住宅控除")) > CInt(dr("年税額")) Then
                                                    XlsReport.Cell("**住宅借入金特別控除可能額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**住宅借入金特別控除可能額").Value = CInt(dr("住宅控除"))
                                                End If

                                                XlsReport.Cell("**配偶者合計所得").Attr.Format = "#,##0"
                                                XlsReport.Cell("**配偶者合計所得").Value = CInt(dr("特別配偶合計所得"))

                                                ' 基礎控除 and 所得金額調整控除 are written only for 2020 and
                                                ' later, the years that use 源泉徴収票_2.xls.
                                                If GenzaiNen >= 2020 Then
                                                    XlsReport.Cell("**基礎控除の額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**基礎控除の額").Value = CInt(dr("基礎控除額"))
                                                    XlsReport.Cell("**所得金額調整控除額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**所得金額調整控除額").Value = CInt(dr("所得金額調整控除額"))
                                                End If

                                                XlsReport.Cell("**長期損害保険料").Attr.Format = "#,##0"
                                                XlsReport.Cell("**長期損害保険料").Value = CInt(dr("長期損害保険料"))

                                                If CInt(dr("社保申告分")) <> 0 Then
                                                    XlsReport.Cell("**国民年金保険料").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**国民年金保険料").Value = CInt(dr("社保申告分"))
                                                Else
                                                    XlsReport.Cell("**国民年金保険料").Value = 0
                                                End If

                                                XlsReport.Cell("**新生命保険料").Attr.Format = "#,##0"
                                                ' These five amounts fall back to 0 when the column
                                                ' is null or not numeric; 旧生命保険料 and 新生命保険料 read
                                                ' their own columns, but 旧個人年金保険料 reads 個人年金控除.
                                                XlsReport.Cell("**新生命保険料").Value = If(IsNumeric(dr("新生命保険料")) = True, CInt(dr("新生命保険料")), 0)

                                                XlsReport.Cell("**旧生命保険料").Attr.Format = "#,##0"
                                                XlsReport.Cell("**旧生命保険料").Value = If(IsNumeric(dr("旧生命保険料")) = True, CInt(dr("旧生命保険料")), 0)

                                                XlsReport.Cell("**介護医療保険料").Attr.Format = "#,##0"
                                                XlsReport.Cell("**介護医療保険料").Value = If(IsNumeric(dr("介護医療保険料")) = True, CInt(dr("介護医療保険料")), 0)

                                                XlsReport.Cell("**新個人年金保険料").Attr.Format = "#,##0"
                                                XlsReport.Cell("**新個人年金保険料").Value = If(IsNumeric(dr("新個人年金保険料")) = True, CInt(dr("新個人年金保険料")), 0)

                                                XlsReport.Cell("**旧個人年金保険料").Attr.Format = "#,##0"
                                                XlsReport.Cell("**旧個人年金保険料").Value = If(IsNumeric(dr("個人年金控除")) = True, CInt(dr("個人年金控除")), 0)

                                                ' Each flag column goes through CBool and puts ○ in
                                                ' its cell only when true.
                                                If CBool(drSyokuin("未成年")) Then
                                                    XlsReport.Cell("**未成年").Value = "○"
                                                End If

                                                If CBool(drSyokuin("外国人")) Then
                                                    XlsReport.Cell("**外国人").Value = "○"
                                                End If

                                                If CBool(drSyokuin("災害者")) Then
                                                    XlsReport.Cell("**災害者").Value = "○"
                                                End If

                                                ' 税金欄 2 marks 乙欄; below, 障害者 1 marks 障害特別 and 2
                                                ' marks 障害一般.
                                                If CInt(drSyokuin("税金欄")) = 2 Then
                                                    XlsReport.Cell("**乙欄").Value = "○"
                                                End If

                                                If CInt(drSyokuin("障害者")) = 1 Then
                                                    XlsReport.Cell("**障害特別").Value = "○"
                                                ElseIf CInt(drSyokuin("障害者")) = 2 Then
                                                    XlsReport.Cell("**障害一般").Value = "○"
                                                End If

                                                ' 性別 True with 寡夫婦 marks 寡婦 in every year, while 性別
                                                ' False with 寡夫婦 marks 寡夫 only before 2020, so from
                                                ' 2020 that case prints no mark. 特寡婦 is marked from
                                                ' its own flag.
                                                If CBool(drSyokuin("性別")) AndAlso CBool(drSyokuin("寡夫婦")) Then
                                                    XlsReport.Cell("**寡婦").Value = "○"

                                                End If
                                                If CBool(drSyokuin("特寡婦")) Then
                                                    XlsReport.Cell("**特寡婦").Value = "○"
                                                End If
                                                If GenzaiNen < 2020 AndAlso CBool(drSyokuin("性別")) = False AndAlso CBool(drSyokuin("寡夫婦")) = True Then
                                                    XlsReport.Cell("**寡夫").Value = "○"
                                                End If

                                                If CBool(drSyokuin("勤労学生")) Then
                                                    XlsReport.Cell("**勤労学生").Value = "○"
                                                End If

                                                ' ToHanasu gathers the free-text remarks in order,
                                                ' 摘要欄１, 摘要欄２ and a previous-employer line, each
                                                ' ending in two spaces so they stay apart once
                                                ' joined.
                                                Dim ToHanasu As New ArrayList

                                                If dr("摘要欄１").ToString.Trim <> "" Then
                                                    ToHanasu.Add(dr("摘要欄１").ToString.Trim & "  ")
                                                End If
                                                If dr("摘要欄２").ToString.Trim <> "" Then
                                                    ToHanasu.Add(dr("摘要欄２").ToString.Trim & "  ")
                                                End If

                                                If CInt(dr("前職総支給額")) <> 0 Then
                                                    ' The format string carries the yen sign and closing
                                                    ' bracket into each number, e.g. 1234567 becomes
                                                    ' "1,234,567円 )".
                                                    ToHanasu.Add("　前職分( " & CInt(dr("前職総支給額")).ToString("#,##0円 )") & "  税額( " & CInt(dr("前職所得税")).ToString("#,##0円 )") & "  社保( " & CInt(dr("前職社保控除")).ToString("#,##0円 ) "))
                                                End If

                                                Dim Zandaka As Integer
                                                Dim msu As Integer

                                                '住宅借入金等控除
                                                msu = 0
                                                Dim KyojuKubun As String = ""
                                                Dim RecvText As String

                                                Dim KariNo As Integer
                                                Dim KariBiko As String
                                                Dim Kazoku As stGensenKazoku
                                                Dim ArrayFuyou As ArrayList
                                                Dim BikoFuyou As String
                                                Dim FuyouCount As Integer
                                                Dim SyounenCount As Integer
                                                Dim HaigusyaBase As String

                                                ' Two housing loan slots follow one pattern, slot 1
                                                ' from the 居住 columns and slot 2 from the 増改築
                                                ' columns. A slot is filled only when 住宅控除 is
                                                ' positive, its date is valid and its balance is
                                                ' above 0; msu counts the filled slots, 0 to 2.
                                                Zandaka = If(IsNumeric(dr("居住借入金残高")) = True, CInt(dr("居住借入金残高")), 0)
                                                If CInt(dr("住宅控除")) > 0 And IsDate(dr("居住開始年月日")) Then
                                                    '居住用区分
                                                    KyojuKubun = GetStrKyojuKubun(If(IsNumeric(dr("居住区分_1")) = True, CInt(dr("居住区分_1")), -1))
                                                    Try
                                                        ' 住居特定 equal to 1 appends (特) to the category text;
                                                        ' the empty Catch means a failed conversion just
                                                        ' leaves the plain category.
                                                        If (If(IsNumeric(dr("住居特定_1")) = True, CInt(dr("住居特定_1")), -1)) = 1 Then
                                                            KyojuKubun += "(特)"
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    If Zandaka > 0 Then
                                                        If IsDate(dr("居住開始年月日")) Then
                                                            Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(dr("居住開始年月日")))
                                                            ' yymmdd is split arithmetically, e.g. 310501 gives
                                                            ' year 31, month 5, day 1.
                                                            XlsReport.Cell("**居住開始年1").Value = nen2.yymmdd \ 10000
                                                            XlsReport.Cell("**居住開始月1").Value = nen2.yymmdd \ 100 Mod 100
                                                            XlsReport.Cell("**居住開始日1").Value = nen2.yymmdd Mod 100
                                                            XlsReport.Cell("**居住区分1").Value = KyojuKubun

                                                            XlsReport.Cell("**住宅借入金年末残高1").Attr.Format = "#,##0"
                                                            XlsReport.Cell("**住宅借入金年末残高1").Value = Zandaka
                                                            msu += 1
                                                        End If
                                                    End If
                                                End If

                                                '増改築
                                                Zandaka = If(IsNumeric(dr("増改築借入金残高")) = True, CInt(dr("増改築借入金残高")), 0)
                                                If CInt(dr("住宅控除")) > 0 And IsDate(dr("増改築居住年月日")) Then
                                                    '居住用区分
                                                    KyojuKubun = GetStrKyojuKubun(If(IsNumeric(dr("居住区分_2")) = True, CInt(dr("居住区分_2")), -1))
                                                    Try
                                                        If (If(IsNumeric(dr("住居特定_2")) = True, CInt(dr("住居特定_2")), -1)) = 1 Then
                                                            KyojuKubun += "(特)"
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    If Zandaka > 0 Then
                                                        If IsDate(dr("増改築居住年月日")) Then
                                                            Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(dr("増改築居住年月日")))
                                                            XlsReport.Cell("**居住開始年2").Value = nen2.yymmdd \ 10000
                                                            XlsReport.Cell("**居住開始月2").Value = nen2.yymmdd \ 100 Mod 100
                                                            XlsReport.Cell("**居住開始日2").Value = nen2.yymmdd Mod 100
                                                            XlsReport.Cell("**居住区分2").Value = KyojuKubun

                                                            XlsReport.Cell("**住宅借入金年末残高2").Attr.Format = "#,##0"
                                                            XlsReport.Cell("**住宅借入金年末残高2").Value = Zandaka
                                                            msu += 1
                                                        End If
                                                    End If
                                                End If
                                                ' The count cell is written only when at least one
                                                ' slot was filled.
                                                If msu > 0 Then
                                                    XlsReport.Cell("**住宅控除摘要数").Value = msu
                                                End If

                                                If CInt(dr("住宅控除")) > CInt(dr("年税額")) Then
                                                    XlsReport.Cell("**住宅借入金特別控除可能額").Attr.Format = "#,##0"
                                                    XlsReport.Cell("**住宅借入金特別控除可能額").Value = CInt(dr("住宅控除"))
                                                End If

                                                '配偶者

                                                KariNo = 0
                                                ' KariNo numbers the people moved into the remarks:
                                                ' it becomes 1 if the spouse goes there and keeps
                                                ' counting through the overflow dependants below.
                                                ' RecvText stays empty, so it adds nothing to
                                                ' BikoFuyou.
                                                KariBiko = ""
                                                RecvText = ""
                                                ' From 2018 the spouse fills the main spouse cells
                                                ' when 配偶者 is 2 or 3 or the reply's HaigusyaKubun is
                                                ' 3; otherwise only HaigusyaKubun 4 puts the spouse
                                                ' into the remarks, tagged （同配）. Before 2018 only
                                                ' 配偶者 2 or 3 fills the cells, and HaigusyaKubun 3
                                                ' goes to the remarks tagged （特配）, plus （非居住者） when
                                                ' nonresident.
                                                If GenzaiNen >= 2018 Then
                                                    '２０１８版は所得者の配偶者のみ表示
                                                    If CInt(drSyokuin("配偶者")) = 2 OrElse CInt(drSyokuin("配偶者")) = 3 OrElse _
                                                       GensenInfo.HaigusyaKubun = 3 Then

                                                        XlsReport.Cell("**配偶者フリガナ").Value = GensenInfo.HaigusyaFurigana
                                                        XlsReport.Cell("**配偶者氏名").Value = GensenInfo.HaigusyaName
                                                        If GensenInfo.HaigusyaMyNumber IsNot Nothing Then
                                                            If IsNumeric(GensenInfo.HaigusyaMyNumber) = True Then
                                                                For i As Integer = 0 To GensenInfo.HaigusyaMyNumber.Length - 1
                                                                    XlsReport.Cell("**配偶者個人番号", i * 3, 0).Value = StrConv(GensenInfo.HaigusyaMyNumber.Substring(i, 1), VbStrConv.Wide)
                                                                Next
                                                            End If
                                                        End If
                                                        ' Any nonzero HaigusyaHiKyoju marks the spouse as
                                                        ' nonresident.
                                                        If GensenInfo.HaigusyaHiKyoju <> 0 Then
                                                            XlsReport.Cell("**配偶者区分").Value = "○"
                                                        End If
                                                    Else
                                                        If GensenInfo.HaigusyaKubun = 4 Then
                                                            KariNo = KariNo + 1
                                                            KariBiko = "(" & KariNo & ")" & GensenInfo.HaigusyaName & "（同配）"
                                                        End If
                                                    End If

                                                Else
                                                    If CInt(drSyokuin("配偶者")) = 2 OrElse CInt(drSyokuin("配偶者")) = 3 Then

                                                        XlsReport.Cell("**配偶者フリガナ").Value = GensenInfo.HaigusyaFurigana
                                                        XlsReport.Cell("**配偶者氏名").Value = GensenInfo.HaigusyaName
                                                        If GensenInfo.HaigusyaMyNumber IsNot Nothing Then
                                                            If IsNumeric(GensenInfo.HaigusyaMyNumber) = True Then
                                                                For i As Integer = 0 To GensenInfo.HaigusyaMyNumber.Length - 1
                                                                    XlsReport.Cell("**配偶者個人番号", i * 3, 0).Value = StrConv(GensenInfo.HaigusyaMyNumber.Substring(i, 1), VbStrConv.Wide)
                                                                Next
                                                            End If
                                                        End If
                                                        If GensenInfo.HaigusyaHiKyoju <> 0 Then
                                                            XlsReport.Cell("**配偶者区分").Value = "○"
                                                        End If
                                                    Else
                                                        If GensenInfo.HaigusyaKubun = 3 Then
                                                            KariNo = KariNo + 1
                                                            KariBiko = "(" & KariNo & ")" & GensenInfo.HaigusyaName & "（特配）"
                                                            If GensenInfo.HaigusyaHiKyoju <> 0 Then
                                                                KariBiko = KariBiko & "（非居住者）"
                                                            End If
                                                        End If
                                                    End If
                                                End If

                                                '00/11/23    vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv
                                                '扶養
                                                ArrayFuyou = New ArrayList

                                                '           扶養家族人数
                                                FuyouCount = 1

                                                ' The first four dependants fill the numbered cells
                                                ' 扶養氏名1 to 扶養氏名4 and their related cells; the fifth
                                                ' and later go to ArrayFuyou for the remarks. With
                                                ' six dependants, two end up in the remarks as
                                                ' numbered entries.
                                                If GensenInfo.Fuyou IsNot Nothing Then
                                                    For Each Kazoku In GensenInfo.Fuyou
                                                        '扶養控除等
                                                        If FuyouCount <= 4 Then
                                                            '        扶養親族氏名、区分、個人番号

                                                            '扶養親族
                                                            XlsReport.Cell("**扶養フリガナ" & FuyouCount).Value = Kazoku.KazokuFurigana
                                                            XlsReport.Cell("**扶養氏名" & FuyouCount).Value = Kazoku.KazokuName
                                                            If Kazoku.KazokuMyNumber IsNot Nothing Then
                                                                If IsNumeric(Kazoku.KazokuMyNumber) = True Then
                                                                    For i As Integer = 0 To Kazoku.KazokuMyNumber.Length - 1
                                                                        XlsReport.Cell("**扶養個人番号" & FuyouCount, i * 3, 0).Value = StrConv(Kazoku.KazokuMyNumber.Substring(i, 1), VbStrConv.Wide)
                                                                    Next
                                                                End If
                                                            End If
                                                            ' Any nonzero HI_KYOJU marks the 扶養区分 cell.
                                                            If Kazoku.KazokuHiKyoju <> 0 Then
                                                                XlsReport.Cell("**扶養区分" & FuyouCount).Value = "○"
                                                            End If
                                                        Else
                                                            '扶養親族氏名
                                                            ArrayFuyou.Add(Kazoku)
                                                        End If
                                                        FuyouCount = FuyouCount + 1
                                                    Next
                                                End If

                                                '年少扶養家族表示
                                                Dim KariSyounenKazoku As ArrayList
                                                KariSyounenKazoku = New ArrayList

                                                '扶養家族人数
                                                SyounenCount = 1

                                                ' Young dependants follow the same four-cell rule
                                                ' with the 年少 cells; extras go to KariSyounenKazoku.
                                                If GensenInfo.Nensyou IsNot Nothing Then
                                                    For Each Kazoku In GensenInfo.Nensyou
                                                        '年少扶養家族等
                                                        If SyounenCount <= 4 Then
                                                            '        扶養親族氏名、区分、個人番号

                                                            '扶養親族
                                                            XlsReport.Cell("**年少フリガナ" & SyounenCount).Value = Kazoku.KazokuFurigana
                                                            XlsReport.Cell("**年少氏名" & SyounenCount).Value = Kazoku.KazokuName
                                                            ' AndAlso binds tighter than OrElse, so this reads
                                                            ' (Yousiki 0 and pp 1) or Yousiki 2 or 5, the same
                                                            ' test as CheckSichouson: young dependants' My
                                                            ' Numbers appear only on municipal pages.
                                                            If Yousiki = 0 AndAlso pp = 1 OrElse (Yousiki = 2 OrElse Yousiki = 5) Then
                                                                If Kazoku.KazokuMyNumber IsNot Nothing Then
                                                                    If IsNumeric(Kazoku.KazokuMyNumber) = True Then
                                                                        For i As Integer = 0 To Kazoku.KazokuMyNumber.Length - 1
                                                                            XlsReport.Cell("**年少個人番号" & SyounenCount, i * 3, 0).Value = StrConv(Kazoku.KazokuMyNumber.Substring(i, 1), VbStrConv.Wide)
                                                                        Next
                                                                    End If
                                                                End If
                                                            End If
                                                            ' Here only a HI_KYOJU value of exactly 1 sets the
                                                            ' mark, unlike the nonzero test used for the other
                                                            ' dependants.
                                                            If Kazoku.KazokuHiKyoju = 1 Then
                                                                XlsReport.Cell("**年少区分" & SyounenCount).Value = "○"
                                                            End If
                                                        Else
                                                            '扶養親族氏名
                                                            KariSyounenKazoku.Add(Kazoku)
                                                        End If
                                                        SyounenCount = SyounenCount + 1
                                                    Next
                                                End If

                                                '就職・退職
                                                Select Case CInt(dr("打出区分"))
                                                    ' 打出区分 1 prints 就職 with the 入職年月日 date, 2 prints 退職
                                                    ' with the 退職年月日 date, and 3 prints 就職 only when
                                                    ' 入職年月日 falls in GenzaiNen. A converted date is used
                                                    ' only when its Code is above 0, and a year part of
                                                    ' 1 prints 元.
                                                    Case 1          '中途就職者
                                                        If IsDate(drSyokuin("入職年月日")) Then
                                                            Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(drSyokuin("入職年月日")))
                                                            If nen2.Code > 0 Then
                                                                XlsReport.Cell("**就職").Value = "○"
                                                                If nen2.yymmdd \ 10000 = 1 Then
                                                                    XlsReport.Cell("**就退年").Value = "元"
                                                                Else
                                                                    XlsReport.Cell("**就退年").Value = nen2.yymmdd \ 10000
                                                                End If
                                                                XlsReport.Cell("**就退月").Value = nen2.yymmdd \ 100 Mod 100
                                                                XlsReport.Cell("**就退日").Value = nen2.yymmdd Mod 100
                                                            End If
                                                        End If
                                                    Case 2          '退職者
                                                        If IsDate(drSyokuin("退職年月日")) Then
                                                            Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(drSyokuin("退職年月日")))
                                                            If nen2.Code > 0 Then
                                                                XlsReport.Cell("**退職").Value = "○"
                                                                If nen2.yymmdd \ 10000 = 1 Then
                                                                    XlsReport.Cell("**就退年").Value = "元"
                                                                Else
                                                                    XlsReport.Cell("**就退年").Value = nen2.yymmdd \ 10000
                                                                End If
                                                                XlsReport.Cell("**就退月").Value = nen2.yymmdd \ 100 Mod 100
                                                                XlsReport.Cell("**就退日").Value = nen2.yymmdd Mod 100
                                                            End If
                                                        End If
                                                    Case 3
                                                        ' Only a hire date inside the printed year
                                                        ' qualifies, e.g. GenzaiNen 2021 with 入職年月日
                                                        ' 2021-04-01 prints; a hire in 2019 prints nothing.
                                                        If IsDate(drSyokuin("入職年月日")) AndAlso Year(IIf(IsDBNull(drSyokuin("入職年月日")) Or IsDate(drSyokuin("入職年月日")) = False, 0, drSyokuin("入職年月日"))) = GenzaiNen Then
                                                            Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(drSyokuin("入職年月日")))
                                                            If nen2.Code > 0 Then
                                                                XlsReport.Cell("**就職").Value = "○"
                                                                If nen2.yymmdd \ 10000 = 1 Then
                                                                    XlsReport.Cell("**就退年").Value = "元"
                                                                Else
                                                                    XlsReport.Cell("**就退年").Value = nen2.yymmdd \ 10000
                                                                End If
                                                                XlsReport.Cell("**就退月").Value = nen2.yymmdd \ 100 Mod 100
                                                                XlsReport.Cell("**就退日").Value = nen2.yymmdd Mod 100
                                                            End If
                                                        End If
                                                End Select

                                                '生年月日
                                                If IsDate(drSyokuin("生年月日")) Then
                                                    ' From 2020 the era name itself goes into 元号.
                                                    ' Earlier templates instead mark one of four era
                                                    ' cells from the letter in 生年年号 (M, T, S or H) and
                                                    ' take month and day straight from the date.
                                                    If GenzaiNen >= 2020 Then
                                                        Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(drSyokuin("生年月日")))
                                                        XlsReport.Cell("**元号").Value = nen2.Kanji
                                                        XlsReport.Cell("**生年年").Value = nen2.yymmdd \ 10000
                                                        XlsReport.Cell("**生年月").Value = nen2.yymmdd \ 100 Mod 100
                                                        XlsReport.Cell("**生年日").Value = nen2.yymmdd Mod 100
                                                    Else
                                                        '生年年号
                                                        If dr("生年年号").ToString = "M" Then
                                                            XlsReport.Cell("**明治").Value = "○"
                                                        End If
                                                        If dr("生年年号").ToString = "T" Then
                                                            XlsReport.Cell("**大正").Value = "○"
                                                        End If
                                                        If dr("生年年号").ToString = "S" Then
                                                            XlsReport.Cell("**昭和").Value = "○"
                                                        End If
                                                        If dr("生年年号").ToString = "H" Then
                                                            XlsReport.Cell("**平成").Value = "○"
                                                        End If
                                                        Dim nen2 As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(CDate(drSyokuin("生年月日")))
                                                        XlsReport.Cell("**生年年").Value = nen2.yymmdd \ 10000
                                                        XlsReport.Cell("**生年月").Value = CDate(drSyokuin("生年月日")).Month
                                                        XlsReport.Cell("**生年日").Value = CDate(drSyokuin("生年月日")).Day
                                                    End If
                                                End If

                                                '摘要
                                                '00/10/26    vvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvvv
                                                Dim strBiko As String
                                                HaigusyaBase = ""
                                                BikoFuyou = ""
                                                ' The remarks start with the header, the joined
                                                ' ToHanasu items and a line break; the spouse and
                                                ' overflow names follow.
                                                strBiko = "（摘要）  " & String.Join("", CType(ToHanasu.ToArray(GetType(String)), String())) & vbCrLf

                                                ' HaigusyaBase collects names for the current
                                                ' remarks line, and before each name is added a line
                                                ' longer than 88 Shift-JIS bytes is flushed into
                                                ' strBiko. Full-width characters count two bytes, so
                                                ' 45 of them (90 bytes) force a new line.
                                                HaigusyaBase = KariBiko & "  "
                                                BikoFuyou += RecvText

                                                For Each Kazoku In ArrayFuyou
                                                    KariNo = KariNo + 1
                                                    If LenB(HaigusyaBase) > 88 Then
                                                        strBiko = strBiko & HaigusyaBase & vbCrLf
                                                        HaigusyaBase = ""
                                                    End If
                                                    HaigusyaBase = HaigusyaBase & "(" & KariNo & ")" & Kazoku.KazokuName & If(Kazoku.KazokuHiKyoju <> 0, "（非居住者）", "") & "  "
                                                    ' BikoFuyou lists each overflow dependant as "(n)",
                                                    ' a line break, then the My Number, with entries
                                                    ' separated by line breaks.
                                                    BikoFuyou = BikoFuyou & If(BikoFuyou.Length > 0, vbCrLf, "") & "(" & KariNo & ")" & vbCrLf & Kazoku.KazokuMyNumber
                                                Next

                                                Dim KariSyounenMyNumber As String = ""

                                                '年少
                                                For Each Kazoku In KariSyounenKazoku
                                                    KariNo = KariNo + 1
                                                    If LenB(HaigusyaBase) > 88 Then
                                                        strBiko = strBiko & HaigusyaBase & vbCrLf
                                                        HaigusyaBase = ""
                                                    End If
                                                    HaigusyaBase = HaigusyaBase & "(" & KariNo & ")" & Kazoku.KazokuName & "（年少）" & If(Kazoku.KazokuHiKyoju <> 0, "（非居住者）", "") & "  "
                                                    ' Young overflow My Numbers are collected only for
                                                    ' municipal pages, matching the 年少個人番号 cells above.
                                                    If CheckSichouson(pp, Yousiki) = True Then
                                                        KariSyounenMyNumber = KariSyounenMyNumber & If(KariSyounenMyNumber.Length > 0, vbCrLf, "") & "(" & KariNo & ")" & vbCrLf & Kazoku.KazokuMyNumber
                                                    End If
                                                Next
                                                ' The last unflushed line is appended without a
                                                ' trailing line break.
                                                If HaigusyaBase <> "" Then
                                                    strBiko = strBiko & HaigusyaBase
                                                End If
                                                XlsReport.Cell("**摘要").Value = strBiko
                                                XlsReport.Cell("**扶養備考").Value = BikoFuyou
                                                If CheckSichouson(pp, Yousiki) = True Then
                                                    XlsReport.Cell("**年少備考").Value = KariSyounenMyNumber
                                                End If
                                                '00/10/26    ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

                                                '会社関係
                                                If IsNumeric(KojinNumber) = True Then
                                                    ' The number from the first request is split into
                                                    ' full-width digits three columns apart, like the
                                                    ' other number cells.
                                                    For i As Integer = 0 To KojinNumber.Length - 1
                                                        XlsReport.Cell("**事業所番号", i * 3, 0).Value = StrConv(KojinNumber.Substring(i, 1), VbStrConv.Wide)
                                                    Next
                                                End If

                                                ' drJigyosyo stays on the row read before the loop,
                                                ' so every page repeats the same company data.
                                                XlsReport.Cell("**事業所名").Value = drJigyosyo("事業所名").ToString
                                                Dim st2 As String = drJigyosyo("住所１").ToString
                                                If drJigyosyo("住所２").ToString.Trim <> "" Then
                                                    st2 += vbCrLf & drJigyosyo("住所２").ToString.Trim
                                                End If
                                                XlsReport.Cell("**事業所住所").Value = st2
                                                XlsReport.Cell("**事業所電話番号").Value = drJigyosyo("電話番号").ToString

                                                '00/11/23    ^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

                                                XlsReport.Page.End()

                                            End If
                                        Finally
                                            drSyokuin.Close()
                                        End Try

                                    Next

                                Loop

                                If msg IsNot Nothing Then
                                    msg.Close()
                                    msg.Dispose()
                                End If
                            Else
                                If msg IsNot Nothing Then
                                    msg.Close()
                                    msg.Dispose()
                                End If

                                ' With no matching rows the user is told so and Print returns
                                ' before the preview; the Finally blocks still release everything
                                ' and send NC:.
                                MessageBox.Show(_owner, "印刷するデータはありませんでした。", _owner.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                        Finally
                            dr.Close()
                        End Try

                    Finally
                        drJigyosyo.Close()
                    End Try

                    ' After all employee pages the report is ended, and its page count and
                    ' document are handed to the preview, which is shown modally with Owner as
                    ' parent.
                    XlsReport.Page.End()
                    XlsReport.Report.End()

                    PreviewTest.TotalPage = XlsReport.Page.TotalCount
                    PreviewTest.ViewerControl1.Document = XlsReport.Document

                    PreviewTest.ShowDialog(Owner)
                Finally
                    ' The report is disposed only after the modal preview has closed.
                    XlsReport.Dispose()
                End Try

            Finally
                If msg IsNot Nothing Then
                    msg.Close()
                    msg.Dispose()
                End If
            End Try

        Finally
            ' Runs on every exit, including cancel and errors: both connections close, the cursor
            ' resets, and NC: is sent to the server.
            kd.DBSyokuin.Close()
            kd.DBKyuyo.Close()


            Owner.Cursor = Cursors.Default

            CloseTcpMyNumberDatabase()                                          'データベースクローズ要求
        End Try

    End Sub

    ''' <summary>
    ''' True for pages meant for the municipality: the second page of a Yousiki 0 pair (PageSet not
    ''' 0), or any page of Yousiki 2 or 5. Yousiki 0 with PageSet 1 gives True; Yousiki 3 gives
    ''' False.
    ''' </summary>
    Private Function CheckSichouson(ByVal PageSet As Integer, _
                                    ByVal Yousiki As Integer) As Boolean

        Dim st As Boolean = False

        If (Yousiki = 0 AndAlso PageSet <> 0) OrElse _
           Yousiki = 2 OrElse _
           Yousiki = 5 Then

            st = True
        End If

        Return st
    End Function

    ''' <summary>
    ''' True for the first page of a Yousiki 0 pair and for every Yousiki 1 page, the pages NextPage
    ''' lays out as recipient and tax office copies.
    ''' </summary>
    Private Function CheckZeimusyo(ByVal PageSet As Integer, ByVal Yousiki As Integer) As Boolean
        Dim st As Boolean = False

        If (Yousiki = 0 AndAlso PageSet = 0) OrElse _
           Yousiki = 1 Then

            st = True
        End If

        Return st
    End Function

    ''' <summary>
    ''' Starts a new page on the template sheet for the copy type and fills its label cells and
    ''' title. Yousiki 0 switches on PageSet between the recipient/tax-office sheet and the
    ''' municipal sheet; 1 to 5 each use one sheet, and any other value behaves like 1. Two-copy
    ''' sheets get 提出用1 and 提出用2, single-copy sheets one 提出用 cell. Municipal titles get
    ''' strSichousonTitle unchanged, the others strTitle plus the slip name. Returns the report's
    ''' ErrorNo after these calls.
    ''' </summary>
    Private Function NextPage(ByVal XlsReport As AdvanceSoftware.VBReport7.Xls.XlsReport, ByVal PageSet As Integer, ByVal Yousiki As Integer, ByVal strTitle As String, ByVal strSichousonTitle As String) As AdvanceSoftware.VBReport7.ErrorNo
        Select Case Yousiki
            Case 0      '税務署・市町村
                If PageSet = 0 Then
                    XlsReport.Page.Start("受給者・税務署", "1")
                    XlsReport.Cell("**提出用1").Value = "（受給者交付用）"
                    XlsReport.Cell("**提出用2").Value = "（税務署提出用）"
                    XlsReport.Cell("**タイトル").Value = strTitle & "給与所得の源泉徴収票"
                Else
                    XlsReport.Page.Start("市町村・市町村", "1")
                    XlsReport.Cell("**提出用1").Value = "（市町村提出用）"
                    XlsReport.Cell("**提出用2").Value = "（市町村提出用）"
                    XlsReport.Cell("**タイトル").Value = strSichousonTitle
                End If
            Case 1      '受給者・税務署
                XlsReport.Page.Start("受給者・税務署", "1")
                XlsReport.Cell("**提出用1").Value = "（受給者交付用）"
                XlsReport.Cell("**提出用2").Value = "（税務署提出用）"
                XlsReport.Cell("**タイトル").Value = strTitle & "給与所得の源泉徴収票"
            Case 2      '市町村
                XlsReport.Page.Start("市町村・市町村", "1")
                XlsReport.Cell("**提出用1").Value = "（市町村提出用）"
                XlsReport.Cell("**提出用2").Value = "（市町村提出用）"
                XlsReport.Cell("**タイトル").Value = strSichousonTitle
            Case 3      '受給者
                XlsReport.Page.Start("受給者", "1")
                XlsReport.Cell("**提出用").Value = "（受給者交付用）"
                XlsReport.Cell("**タイトル").Value = strTitle & "給与所得の源泉徴収票"
            Case 4      '税務署
                XlsReport.Page.Start("税務署", "1")
                XlsReport.Cell("**提出用").Value = "（税務署提出用）"
                XlsReport.Cell("**タイトル").Value = strTitle & "給与所得の源泉徴収票"
            Case 5      '市町村
                XlsReport.Page.Start("市町村", "1")
                XlsReport.Cell("**提出用").Value = "（市町村提出用）"
                XlsReport.Cell("**タイトル").Value = strSichousonTitle
            Case Else   'その他
                XlsReport.Page.Start("受給者・税務署", "1")
                XlsReport.Cell("**提出用1").Value = "（受給者交付用）"
                XlsReport.Cell("**提出用2").Value = "（税務署提出用）"
                XlsReport.Cell("**タイトル").Value = strTitle & "給与所得の源泉徴収票"
        End Select

        Return XlsReport.ErrorNo
    End Function

    '===================================================================
    '   文字バイト長
    '===================================================================
    Function LenB(ByVal Value As String) As Integer
        ' Counts bytes as Shift-JIS encodes the text, so ASCII characters count 1 and full-width
        ' characters 2: "(1)山田" is 3 + 4 = 7. Print uses it for the 88-byte remarks line limit.
        Return Encoding.GetEncoding("Shift_JIS").GetByteCount(Value)
    End Function

    ''' <summary>
    ''' Writes each character of MyNumber into consecutive columns from FieldName (offset i, not i *
    ''' 3) on an XlsxReport, without full-width conversion; MyNumber must not be Nothing.
    ''' </summary>
    Private Sub PrintMyNumber(ByVal XlsReport As AdvanceSoftware.VBReport7.Xlsx.XlsxReport, ByVal MyNumber As String, ByVal FieldName As String)
        For i As Integer = 0 To MyNumber.Length - 1
            XlsReport.Cell(FieldName, i, 0).Value = MyNumber.Substring(i, 1)
        Next
    End Sub
End Class
