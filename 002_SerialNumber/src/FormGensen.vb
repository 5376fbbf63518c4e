' Collects the print settings for a run of withholding slips from this form: the style radio,
' employed or retired, the department, the sort order and, where offered, the previous year's data
' folder. It then hands them to ClassGensen, which connects over TCP and prints. The server
' address lives in a single-row S_SERVER table (ID = 1) in the database opened through
' ClassNumberDB. When the connection fails, the user can pick another server through
' FormGensenServer and retry, and the new address is saved only after a connection to it succeeds.
' The sort order is shared through ModuleShare.PrintOrder and written back to the ini PRINT/ORDER
' key when the form closes.
Imports System.Data.OleDb
Imports System.Text
Imports System.Net
Imports System.Runtime.InteropServices
Imports KyugenLib
Imports System.IO

Public Class FormGensen

    ''' <summary>
    ''' Filled by SetYousikiArray with the six style radios. GetYousiki returns a position in this
    ''' array, and that position is the style index passed to ClassGensen.Print.
    ''' </summary>
    Private YousikiArray() As RadioButton           '印刷様式
    ''' <summary>
    ''' Index of the year entry in ComboBoxSelectData that the user last confirmed. It lets the
    ''' change handler put the combo back when the user declines the switch.
    ''' </summary>
    Private SelectDataIndex As Integer = 0

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加してください。
    End Sub

    ''' <summary>
    ''' 印刷様式を選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum enumYousiki As Integer
        ''' <summary>
        ''' Each value equals the position in YousikiArray of the radio for that style, so
        ''' GetYousiki's result can be read as one of these values.
        ''' </summary>
        A4_2MAI = 0
        A4_ZEIMUSYO = 1
        A4_SICHOUSON = 2
        A5_UKETORI = 3
        A5_ZEIMUSYO = 4
        A5_SICHOUSON = 5
    End Enum

    ''' <summary>
    ''' サーバー情報を取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetServerHostName() As String
        ' Reads the server name stored in row ID = 1 of S_SERVER. If there is no such row, it
        ' returns this machine's name. It does not create the table, so it relies on
        ' GetServerIPAddress having run first, as both callers do.
        Dim number As New ClassNumberDB

        'デフォルト値
        Dim name As String = Environment.MachineName

        Call number.NumberOpen()
        Try
            Dim sql As New StringBuilder
            '
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  S_SERVER")
            sql.AppendLine("WHERE")
            sql.AppendLine("  ID = 1")
            Dim com As New OleDbCommand(sql.ToString, number.DBNumber)

            Dim dr As OleDbDataReader = com.ExecuteReader
            Try
                If dr.Read = True Then
                    name = dr("SERVER_NAME").ToString
                End If
            Finally
                dr.Close()
            End Try

        Finally
            Call number.NumberClose()
        End Try

        Return name
    End Function

    ''' <summary>
    ''' サーバー情報を取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetServerIPAddress() As String
        Dim number As New ClassNumberDB

        'デフォルト値
        Dim ipaddr As String = "127.0.0.1"
        '
        Call number.NumberOpen()
        Try
            'テーブルの存在を確認
            Dim res As DataTable
            Dim flg As Boolean = False
            ' Lists only user tables (fourth restriction "TABLE"), so system tables are not
            ' matched when looking for S_SERVER.
            res = number.DBNumber.GetSchema("Tables", _
                    New String() {Nothing, Nothing, Nothing, "TABLE"})
            For Each row As DataRow In res.Rows
                If row("TABLE_NAME") = "S_SERVER" Then
                    flg = True
                    Exit For
                End If
            Next
            ' On a database that has never stored a server, the table is created empty. The SELECT
            ' below then finds no row and the loopback default is returned.
            If flg = False Then
                Dim sql As New StringBuilder
                '
                sql.AppendLine("CREATE TABLE S_SERVER (")
                sql.AppendLine("  ID INTEGER,")
                sql.AppendLine("  IP_ADDR VARCHAR(50),")
                sql.AppendLine("  SERVER_NAME VARCHAR(50)")
                sql.AppendLine(")")
                Dim com1 As New OleDbCommand(sql.ToString, number.DBNumber)
                '
                Call com1.ExecuteNonQuery()
            End If

            Dim sql1 As New StringBuilder
            '
            sql1.AppendLine("SELECT")
            sql1.AppendLine("  *")
            sql1.AppendLine("FROM")
            sql1.AppendLine("  S_SERVER")
            sql1.AppendLine("WHERE")
            sql1.AppendLine("  ID = 1")
            Dim com As New OleDbCommand(sql1.ToString, number.DBNumber)

            Dim dr As OleDbDataReader = com.ExecuteReader
            Try
                If dr.Read = True Then
                    ipaddr = dr("IP_ADDR").ToString
                End If
            Finally
                dr.Close()
            End Try

        Finally
            Call number.NumberClose()
        End Try

        Return ipaddr
    End Function

    ''' <summary>
    ''' サーバー情報を保存
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Sub SaveServerIPAddress(ByVal Server As stNetworkServer)
        ' Upserts the single server row. If row ID = 1 exists it is updated, otherwise it is
        ' inserted with ID 1, so the table never holds more than that one row through this method.
        Dim number As New ClassNumberDB

        Call number.NumberOpen()
        Try
            Dim sql As New StringBuilder
            '
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  S_SERVER")
            sql.AppendLine("WHERE")
            sql.AppendLine("  ID = 1")
            Dim com As New OleDbCommand(sql.ToString, number.DBNumber)

            Dim dr As OleDbDataReader = com.ExecuteReader
            Try
                ' HasRows is used only to choose between UPDATE and INSERT. The reader stays open
                ' until the Finally, while the second command runs on the same connection.
                If dr.HasRows = True Then
                    sql = New StringBuilder
                    '
                    sql.AppendLine("UPDATE S_SERVER SET")
                    sql.AppendLine("  IP_ADDR = ?,")
                    sql.AppendLine("  SERVER_NAME = ?")
                    sql.AppendLine("WHERE")
                    sql.AppendLine("  ID = 1")
                    Dim com1 As New OleDbCommand(sql.ToString, number.DBNumber)
                    ' OleDb binds "?" placeholders by position, not by name, so these two
                    ' AddWithValue calls must stay in the same order as the placeholders. A null
                    ' address or name is stored as an empty string.
                    com1.Parameters.AddWithValue("@IP_ADDR", If(Server.IpAddr, ""))
                    com1.Parameters.AddWithValue("@SERVER_NAME", If(Server.ServerName, ""))
                    '
                    Call com1.ExecuteNonQuery()
                Else
                    sql = New StringBuilder
                    '
                    sql.AppendLine("INSERT INTO S_SERVER (")
                    sql.AppendLine("  ID,")
                    sql.AppendLine("  IP_ADDR,")
                    sql.AppendLine("  SERVER_NAME")
                    sql.AppendLine(") VALUES (")
                    sql.AppendLine("  1,")
                    sql.AppendLine("  ?,")
                    sql.AppendLine("  ?")
                    sql.AppendLine(")")
                    Dim com1 As New OleDbCommand(sql.ToString, number.DBNumber)
                    com1.Parameters.AddWithValue("@IP_ADDR", If(Server.IpAddr, ""))
                    com1.Parameters.AddWithValue("@SERVER_NAME", If(Server.ServerName, ""))
                    Call com1.ExecuteNonQuery()
                End If
            Finally
                dr.Close()
            End Try

        Finally
            Call number.NumberClose()
        End Try

    End Sub

    ''' <summary>
    ''' 印刷様式を取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>印刷する様式を取得</remarks>
    Private Function GetYousiki() As Integer
        ' Returns the array position of the first checked style radio, or -1 when none is checked.
        ' ButtonPrint_Click treats -1 as "no style chosen".
        Dim index As Integer = -1
        For i As Integer = 0 To YousikiArray.Length - 1
            If YousikiArray(i).Checked = True Then
                index = i
                Exit For
            End If
        Next
        Return index
    End Function

    ''' <summary>
    ''' 印刷
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' The checks run in order (style, then employed or retired, then department), and each one
        ' stops the print with a message before any server work starts.
        Dim index As Integer = GetYousiki()
        If index < 0 Then
            '様式の選択ないよ
            MessageBox.Show(Me, "様式の選択を設定してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim taisyoku As Boolean = False
        If RadioButtonZaisyoku.Checked = True OrElse RadioButtonTaisyoku.Checked = True Then
            ' Exactly one of the two radios is checked here, so taisyoku is True only for the
            ' retired radio.
            taisyoku = Me.RadioButtonTaisyoku.Checked
        Else
            '退職の選択しがない
            MessageBox.Show(Me, "在職または退職を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim SyozokuName As String = ""
        If ComboBoxSyozoku.SelectedIndex >= 0 Then
            ' The "all departments" entry added in SetComboBoxSyozoku has Data -1. Choosing it
            ' leaves SyozokuName empty, while any real department passes its display text.
            If DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem).Data >= 0 Then
                SyozokuName = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem).Text
            End If
        Else
            '所属の選択しがない
            MessageBox.Show(Me, "所属を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'ログインユーザー情報のアドレス取得
        ' A handle, as Mono marshals no Date field (LogDateTime) into memory.
        Dim ptr As IntPtr = GCHandle.ToIntPtr(GCHandle.Alloc(LogUser))
        Try
            Dim server As New stNetworkServer      '使用しているサーバー
            ' server2 keeps the server as first resolved. After a successful connection it is
            ' compared with server, which the dialog below may have replaced, to decide whether
            ' anything needs saving.
            Dim server2 As stNetworkServer      '使用しているサーバー

            '使用しているサーバーを取得
            Me.Cursor = Cursors.WaitCursor
            Try
                server.IpAddr = GetServerIPAddress()
                Try
                    ' Reverse-resolves the stored address to a host name. If the lookup throws,
                    ' the name stored in S_SERVER is used instead.
                    server.ServerName = Dns.GetHostEntry(server.IpAddr).HostName
                Catch ex As System.Exception
                    server.ServerName = GetServerHostName()
                End Try
                server2 = server
            Finally
                Me.Cursor = Cursors.Default
            End Try

            Dim tcpconnect As Boolean = False
            'メニューを開く
            Do Until tcpconnect = True
                Dim strNumberFile As String = ""         'データベースファイル
                ' A numeric SelectDBNo above 1 picks the numbered ini section, e.g. "3" reads
                ' section "DATABASE3". A value of 1 or less, a non-numeric value, or an empty
                ' result falls back to the plain "DATABASE" section.
                If IsNumeric(ModuleApplication.SelectDBNo) = True Then
                    If CInt(ModuleApplication.SelectDBNo) > 1 Then
                        strNumberFile = GetiniFile("DATABASE" & ModuleApplication.SelectDBNo, KEY_NUMBER, "", "")
                    Else
                        strNumberFile = GetiniFile("DATABASE", KEY_NUMBER, "", "")
                    End If
                End If
                If strNumberFile = "" Then
                    strNumberFile = GetiniFile("DATABASE", KEY_NUMBER, "", "")
                End If

                Dim Folder As String = Path.GetDirectoryName(ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo)
                ' Index 0 is the current year and keeps the current data folder. Index 1 is the
                ' previous-year entry, whose folder path was given as the third ComboItem argument
                ' in SetComboBoxDataSelect.
                If Me.ComboBoxSelectData.SelectedIndex > 0 Then
                    Dim item As ComboItem = DirectCast(Me.ComboBoxSelectData.SelectedItem, ComboItem)
                    Folder = item.OptionText
                End If

                ' A new ClassGensen is built on each pass of the loop, using the server address
                ' current for that attempt. The Finally below disposes it before the next attempt
                ' or the exit.
                Dim kyugen As New ClassGensen(Me, strNumberFile, Folder, ptr, server.IpAddr) '新しいデータベース
                ' A processing year of zero or less aborts the print. This check sits outside the
                ' inner Try, so Dispose is called explicitly before leaving.
                If kyugen.SyoriYear <= 0 Then
                    MessageBox.Show(Me, "給与の処理年を取得できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    kyugen.Dispose()
                    Exit Sub
                End If
                Try
                    tcpconnect = kyugen.TcpConnect
                    If tcpconnect = True Then      'TCP接続成功
                        ' The server is written only after it has been reached, so a mistyped
                        ' address entered in the dialog is never stored.
                        If server.IpAddr <> server2.IpAddr OrElse server.ServerName <> server2.ServerName Then
                            '使用しているサーバーとメニューを開いたサーバーが異なっている
                            Call SaveServerIPAddress(server)
                        End If
                        ' The form is disabled while Print runs, and the Finally re-enables it
                        ' even if Print throws.
                        Me.Enabled = False
                        Try
                            kyugen.Print(Me, index, taisyoku, SyozokuName, kyugen.SyoriYear, CInt(ModuleShare.PrintOrder))
                        Finally
                            Me.Enabled = True
                        End Try

                    Else    'TCP接続失敗
                        Dim msg As String = "サーバーとの接続に失敗しました。" & _
                                vbCrLf & "接続先を変更しますか？" & vbCrLf & vbCrLf & _
                                "サーバー名：" & server.ServerName & vbCrLf & _
                                "以下を確認してください。" & vbCrLf & _
                                "１．サーバーが起動していない。" & vbCrLf & _
                                "２．サーバーの接続先が違う。"
                        ' "No" is the default button. Answering No leaves the method, while Yes
                        ' opens the server dialog and loops for another attempt.
                        If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                            '変更する場合
                            Dim dlg As New FormGensenServer
                            dlg.Server = server
                            Try
                                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                    ' The next pass connects to the server chosen here. Cancelling
                                    ' the dialog ends the loop without printing.
                                    server = dlg.Server
                                Else
                                    Exit Do
                                End If
                            Finally
                                Call dlg.Dispose()
                            End Try
                        Else
                            Exit Sub
                        End If
                    End If
                Finally
                    kyugen.Dispose()
                End Try
            Loop
        Finally
            GCHandle.FromIntPtr(ptr).Free()
        End Try
    End Sub

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult closes the form when it was shown with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' ESCキーで閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormGensen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Routes Escape through the Close button, so both paths close the form the same way.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 選択できる様式をセット
    ''' </summary>
    ''' <remarks>リストの順番で印刷様式が設定される、追加の時はリストに追加</remarks>
    Private Sub SetYousikiArray()

        ' ReDim (5) gives six slots, positions 0 to 5, one per style radio below. A new style
        ' needs a larger bound and a new With block in the same order.
        ReDim YousikiArray(5)

        'A4　2枚組（受給者・税務署）（市町村）
        With RadioButtonA4_1
            ' TabIndex follows the array position, so keyboard tab order matches the order of the
            ' style indexes.
            .TabIndex = 0
            .Tag = enumYousiki.A4_ZEIMUSYO
            AddHandler .CheckedChanged, AddressOf Yousiki_CheckedChanged
            YousikiArray(0) = RadioButtonA4_1
        End With

        'A4（受給者・税務署）
        With RadioButtonA4_2
            .TabIndex = 1
            .Tag = enumYousiki.A4_ZEIMUSYO
            AddHandler .CheckedChanged, AddressOf Yousiki_CheckedChanged
            YousikiArray(1) = RadioButtonA4_2
        End With

        'A4（市町村）
        With RadioButtonA4_3
            .TabIndex = 2
            .Tag = enumYousiki.A4_SICHOUSON
            AddHandler .CheckedChanged, AddressOf Yousiki_CheckedChanged
            YousikiArray(2) = RadioButtonA4_3
        End With

        'A5（受給者）
        With RadioButtonA5_1
            .TabIndex = 3
            .Tag = enumYousiki.A5_UKETORI
            AddHandler .CheckedChanged, AddressOf Yousiki_CheckedChanged
            YousikiArray(3) = RadioButtonA5_1
        End With

        'A5（税務署）
        With RadioButtonA5_2
            .TabIndex = 4
            .Tag = enumYousiki.A5_ZEIMUSYO
            AddHandler .CheckedChanged, AddressOf Yousiki_CheckedChanged
            YousikiArray(4) = RadioButtonA5_2
        End With

        'A5（市町村）
        With RadioButtonA5_3
            .TabIndex = 5
            .Tag = enumYousiki.A5_SICHOUSON
            AddHandler .CheckedChanged, AddressOf Yousiki_CheckedChanged
            YousikiArray(5) = RadioButtonA5_3
        End With

    End Sub

    Private Sub SetComboBoxSyozoku()
        ' Fills the department combo. An "all departments" entry with Data -1 comes first,
        ' followed by every M_SYOZOKU row sorted by SYOZOKU_ID with its ID as Data. The "all"
        ' entry is selected by default.
        Dim number As New ClassNumberDB

        ComboBoxSyozoku.Items.Clear()
        ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", -1, ""))

        Call number.NumberOpen()

        Try
            Dim sql As New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  M_SYOZOKU")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  SYOZOKU_ID")
            Dim com As New OleDbCommand(sql.ToString, number.DBNumber)
            Dim dr As OleDbDataReader = com.ExecuteReader()
            Try
                Do Until dr.Read = False
                    ' Data carries the department ID. ButtonPrint_Click only checks that it is not
                    ' negative, to tell a real department from the "all" entry.
                    ComboBoxSyozoku.Items.Add(New ComboItem(dr("SYOZOKU_NAME").ToString, CInt(dr("SYOZOKU_ID")), ""))
                Loop
            Finally
                dr.Close()
            End Try
        Finally
            Call number.NumberClose()
        End Try
        If ComboBoxSyozoku.Items.Count > 0 Then
            ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    Private Sub FormGensen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This must run before the permission check below, which indexes YousikiArray and would
        ' fail on an unfilled array.
        Call SetYousikiArray()              '選択できる様式をセット
        '
        Call SetComboBoxSyozoku()
        '
        If LogUser.UserAuth <= enumUserAuth.GeneralUser Then
            '閲覧宛ゲストの場合
            'A5（受給者）のみ有効
            '
            Dim i As Integer
            '
            For i = 0 To YousikiArray.Length - 1
                ' For users at or below GeneralUser, every style is disabled except position 3 (A5
                ' recipient copy).
                YousikiArray(i).Enabled = False
            Next i
            YousikiArray(3).Enabled = True
        End If
        '
        If LogUser.UserAuth >= enumUserAuth.AdminUser Then
            '管理以上なら
            ButtonServer.Visible = True
        Else
            ' The server settings button is shown only to AdminUser and above. Everyone else can
            ' change the server only through the retry dialog shown after a failed connection.
            ButtonServer.Visible = False
        End If
        '並び順取得
        Dim order As String = GetiniFile("PRINT", "ORDER", "", "")
        ' A stored value of 0 selects staff-ID order, and any other number selects furigana order.
        ' A missing or non-numeric value defaults to staff-ID order. Setting Checked fires the
        ' CheckedChanged handlers, which set ModuleShare.PrintOrder.
        If IsNumeric(order) = True Then
            'グループ順
            If CInt(order) = 0 Then
                Me.RadioButtonSyokuinID.Checked = True
            Else
                'フリガナ順
                Me.RadioButtonFurikana.Checked = True
            End If
        Else
            Me.RadioButtonSyokuinID.Checked = True
        End If

        '年度切り替え
        ComboBoxSelectData.Visible = False
        ' The combo is hidden first and becomes visible only if SetComboBoxDataSelect finds a
        ' complete previous-year folder.
        Call SetComboBoxDataSelect()
    End Sub

    ''' <summary>
    ''' 年度切り替えコンボのデータをセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboBoxDataSelect()

        ' Integer division drops the last two digits and one is then subtracted. For example,
        ' 123456 \ 100 - 1 = 1233, which is the folder name looked for.
        Dim BMonth As Integer = DefaultKyuyoMonth \ 100 - 1
        Dim folder As String = System.IO.Path.GetDirectoryName(ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo)
        ' The wildcard only narrows the search. A folder such as "x1233" is found but rejected
        ' below, because its whole name must be numeric and equal to BMonth.
        Dim dirs() As String = System.IO.Directory.GetDirectories(folder, "*" + BMonth.ToString + "*")

        For Each path As String In dirs
            Dim nen As String = System.IO.Path.GetFileName(path)
            If IsNumeric(nen) = True Then
                If BMonth = CDbl(Trim(nen)) Then
                    'フォルダー名が前年と一致
                    Dim files() As String = System.IO.Directory.GetFiles(path)
                    ' Counts the three required database files, compared in upper case so
                    ' file-name case does not matter. Only a folder with all three (dbf = 3) is
                    ' offered.
                    Dim dbf As Integer = 0
                    For Each file As String In files
                        If "KYUUYO.MDB" = StrConv(System.IO.Path.GetFileName(file), vbUpperCase) Then
                            dbf = dbf + 1
                        ElseIf "SYOKUIN.MDB" = StrConv(System.IO.Path.GetFileName(file), vbUpperCase) Then
                            dbf = dbf + 1
                        ElseIf "KIHON.MDB" = StrConv(System.IO.Path.GetFileName(file), vbUpperCase) Then
                            dbf = dbf + 1
                        End If
                    Next
                    If dbf = 3 Then
                        ' The entry list is rebuilt with the current year at index 0 and the
                        ' previous year at index 1, which carries the folder path. Index 0 is
                        ' selected, so printing uses current data until the user switches.
                        Me.ComboBoxSelectData.Items.Clear()
                        Me.ComboBoxSelectData.Items.Add(New ComboItem("現在処理年　源泉徴収票", 0, ""))
                        Me.ComboBoxSelectData.Items.Add(New ComboItem(BMonth.ToString + "年　源泉徴収票", BMonth, path))
                        Me.ComboBoxSelectData.SelectedIndex = 0
                        Me.ComboBoxSelectData.Visible = True
                        Exit For
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' サーバーの設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonServer.Click
        ' Resolves the server the same way as ButtonPrint_Click, with GetServerIPAddress called
        ' first so the table exists. It saves only when the dialog returns OK with an address or
        ' name that differs from the current one.
        Dim server As New stNetworkServer  '使用しているサーバー
        Dim current As stNetworkServer      '現在のサーバー
        '使用しているサーバーを取得
        server.IpAddr = GetServerIPAddress()            'サーバーのIPアドレスとサーバー名を取得
        Try
            server.ServerName = Dns.GetHostEntry(server.IpAddr).HostName
        Catch ex As System.Exception
            server.ServerName = GetServerHostName()
        End Try
        current = server
        '
        Dim dlg As New FormGensenServer
        dlg.Server = server
        Try
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                server = dlg.Server
                If server.IpAddr <> current.IpAddr OrElse server.ServerName <> current.ServerName Then
                    Call SaveServerIPAddress(server)
                End If
            End If
        Finally
            Call dlg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 様式が選択された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Yousiki_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub RadioButtonSyokuinID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSyokuinID.CheckedChanged
        Dim radio As RadioButton = DirectCast(sender, RadioButton)
        If radio.Checked = True Then
            ' Only the radio that becomes checked writes PrintOrder, so the uncheck event of the
            ' other radio does not overwrite it.
            ModuleShare.PrintOrder = ModuleShare.enumPrintOrder.SyokuinID
        End If
    End Sub

    Private Sub RadioButtonFurikana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFurikana.CheckedChanged
        Dim radio As RadioButton = DirectCast(sender, RadioButton)
        If radio.Checked = True Then
            ModuleShare.PrintOrder = ModuleShare.enumPrintOrder.Furikana
        End If
    End Sub

    Private Sub FormGensen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Stores the enum's integer value. FormGensen_Load reads it back as 0 for staff-ID order
        ' and any other number for furigana order.
        PutiniFile("PRINT", "ORDER", CStr(CInt(ModuleShare.PrintOrder)), "")
    End Sub

    ''' <summary>
    ''' コンボボックスを描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBoxSelectData_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxSelectData.DrawItem
        ' Owner-draw handler. Index -1 is the edit portion of the combo, so the combo's current
        ' Text is drawn there instead of an item.
        e.DrawBackground()

        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim Text As String

        If e.Index > -1 Then
            Text = combo.Items(e.Index).ToString
        Else
            Text = combo.Text
        End If

        Dim brush As New SolidBrush(e.ForeColor)
        ' Centres the text vertically in the item bounds. For example, a 20-pixel item with
        ' 14-pixel text gives top = (20 - 14) / 2 = 3.
        Dim top As Single = (e.Bounds.Height - e.Graphics.MeasureString(Text, combo.Font).Height) / 2.0!
        e.Graphics.DrawString(Text, combo.Font, brush, e.Bounds.X, e.Bounds.Y + top)
        ' The brush is created on every draw call and disposed here, right after use.
        brush.Dispose()

        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' コンボボックスを描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBoxSyozoku_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxSyozoku.DrawItem
        ' Same drawing as ComboBoxSelectData_DrawItem, applied to the department combo.
        e.DrawBackground()

        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim Text As String

        If e.Index > -1 Then
            Text = combo.Items(e.Index).ToString
        Else
            Text = combo.Text
        End If

        Dim brush As New SolidBrush(e.ForeColor)
        ' Vertical centring as above: half of the item height left over after the measured text
        ' height.
        Dim top As Single = (e.Bounds.Height - e.Graphics.MeasureString(Text, combo.Font).Height) / 2.0!
        e.Graphics.DrawString(Text, combo.Font, brush, e.Bounds.X, e.Bounds.Y + top)
        brush.Dispose()

        e.DrawFocusRectangle()

    End Sub

    Private Sub ComboBoxSelectData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSelectData.SelectedIndexChanged
        Dim combo As ComboBox = DirectCast(sender, ComboBox)

        ' Switching to the previous year (index above 0) asks for confirmation, while returning to
        ' index 0 is accepted silently. Reselecting the already confirmed index does not ask
        ' again.
        If combo.SelectedIndex > 0 Then

            If SelectDataIndex <> combo.SelectedIndex Then
                Dim item As ComboItem = DirectCast(combo.Items(combo.SelectedIndex), ComboItem)
                ' StrConv with VbStrConv.Wide turns the year digits into full-width characters to
                ' match the Japanese message text.
                Dim msg As String = "源泉徴収票の印刷を" + StrConv(item.Data.ToString, VbStrConv.Wide) + _
                "年に切り換えます" + vbCrLf + "よろしいですか？"

                If MessageBox.Show(Me, msg, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                Windows.Forms.DialogResult.No Then
                    ' Setting SelectedIndex raises this handler again. Because the restored index
                    ' equals SelectDataIndex, or is 0, no second prompt appears.
                    combo.SelectedIndex = SelectDataIndex
                Else
                    SelectDataIndex = combo.SelectedIndex
                End If
            End If
        Else
            ' Index 0, or -1 when nothing is selected, is recorded directly as the confirmed
            ' choice.
            SelectDataIndex = combo.SelectedIndex
        End If

    End Sub

End Class
