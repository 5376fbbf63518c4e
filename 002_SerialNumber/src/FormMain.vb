Imports System.Text
Imports KyugenLib.Common.Dao.Impl
Imports KyugenLib.Kyuyo.Mst
Imports KyugenLib.Kyuyo.Trn
Imports KyugenLib.Mynumber.Mst
Imports KyugenLib.Mynumber.Trn
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Main window of the application: it performs the startup sequence and the login when first shown,
''' docks child screens into PanelFormDock in place of the menu, and runs the logout and disposal
''' checks when it is closed.
''' </summary>
Public Class FormMain

    Private MyNumberJigyousyoName As String '個人番号事業所名称
    Private KyuyoJigyousyoName As String    '給与事業所名称
    ''' <summary>
    ''' Rolling buffer of the last four characters typed on the form or the title panel. A
    ''' double-click on the title panel compares it with a fixed code and then clears it.
    ''' </summary>
    Private MentCode As String = ""
    ''' <summary>
    ''' Set to True only while the shutdown-time disposal list is shown, so that FormClosing lets
    ''' any close request through without the usual checks and prompts.
    ''' </summary>
    Private SystemShutdown As Boolean = False

    ''' <summary>
    ''' Prepares the window and resolves the database paths. FormMain_Shown relies on these paths
    ''' when it checks the files and opens the databases, so this work has to finish first.
    ''' </summary>
    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs first because the title and the version label below read Assembly.
        GetAssembly()

        'テキストコンポーネント初期化
        Me.Text = Assembly.Product
        LabelVersion.Text = "Version:" + Assembly.Version.ProductVersion

        'Excel.Application\CurVer
        Dim ExcelVersion As String = GetStrRegistry("Excel.Application\CurVer", "")
        ' Turns the registry's current-version string into a display name. Any value that cannot
        ' be parsed shows as unknown instead of stopping the load.
        LabelExcelVersion.Text = GetExcelversion(ExcelVersion)


        LabelLoginUser.Text = ""
        LabelMyNumberName.Text = ""

        'フォーム位置初期化
        InitFormPosition()

        'フォーム中央寄せ(位置が動かないためクリッピングしない)
        AdjustFormcenter(True)

        'INIファイルコンバート(旧バージョンは、スタート地点のフォルダ)
        Dim DoConvert As Boolean = KyuyoIniConvert()

        ''INIファイル書き込み/読み込み
        If DoConvert Then
            '旧給与データを新給与データ変数に設定
            ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo = OldKyuyo.Kyuyo
            ClassKyuyoDB.KyuyoDatabaseName.Syokuin = OldKyuyo.Syokuin
            ClassKyuyoDB.KyuyoDatabaseName.Kihon = OldKyuyo.Kihon
            ' Writes the converted legacy paths back to the INI, so later launches take the Else
            ' branch and read them directly.
            PutiniFile("DATABASE", "KYUYO_DATA", OldKyuyo.Kyuyo, "")       'DB給与
            PutiniFile("DATABASE", "SYOKUIN_DATA", OldKyuyo.Syokuin, "")   'DB職員
            PutiniFile("DATABASE", "KIHON_DATA", OldKyuyo.Kihon, "")       'DB基本
        Else
            ' An INI without these keys gives empty paths here. FormMain_Shown then treats them as
            ' missing files and asks the user for the data folder.
            ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo = GetiniFile("DATABASE", "KYUYO_DATA", "", "")       'DB給与
            ClassKyuyoDB.KyuyoDatabaseName.Syokuin = GetiniFile("DATABASE", "SYOKUIN_DATA", "", "")    'DB職員
            ClassKyuyoDB.KyuyoDatabaseName.Kihon = GetiniFile("DATABASE", "KIHON_DATA", "", "")        'DB基本
        End If
        ' The number database path comes from a separate INI in the user folder, section
        ' SEC_NUMBER_DATA and key KEY_NUMBER. This is kept apart from the DATABASE section used
        ' for the payroll files.
        ClassNumberDB.DatabaseName = GetiniFile(SEC_NUMBER_DATA, KEY_NUMBER, "", UserFolder & "\evtarex\" & INI_NUMBER_FILE)

        ' When the configured file does not exist, the path falls back to DB_PN.MDB in the initial
        ' folder and that fallback is saved. The fallback is saved without checking that the file
        ' itself exists.
        If File.Exists(ClassNumberDB.DatabaseName) = False Then
            ClassNumberDB.DatabaseName = ClassNumberDB.InitialMyNumberDatabaseFolder & "\DB_PN.MDB"
            PutiniFile(SEC_NUMBER_DATA, KEY_NUMBER, ClassNumberDB.DatabaseName, UserFolder & "\evtarex\" & INI_NUMBER_FILE)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds M_SYOZOKU in the number database from the 所属マスター table of the Kihon payroll file.
    ''' It returns the count of inserted rows, or 0 without touching the table when the Kihon file
    ''' is missing. SQL errors are not caught here; they reach the caller after the cursor is
    ''' restored.
    ''' </summary>
    Private Function InsertSyozoku(DB As OleDbConnection) As Integer

        Dim SQL As New StringBuilder()
        InsertSyozoku = 0

        If File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kihon) = False Then Exit Function

        Me.Cursor = Cursors.WaitCursor
        Try

            'M_SYOZOKU Delete
            SQL.AppendLine("DELETE")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_SYOZOKU")
            '
            Dim Comm As New OleDbCommand(SQL.ToString, DB)
            ' Deletes every row first. The delete count is not added to the result.
            Comm.ExecuteNonQuery()

            'M_SYOZOKU Insert
            SQL = New StringBuilder()
            SQL.AppendLine("INSERT INTO M_SYOZOKU (")
            SQL.AppendLine("  SYOZOKU_ID,")
            SQL.AppendLine("  SYOZOKU_NAME")
            SQL.AppendLine(")")
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  所属ID,")
            SQL.AppendLine("  所属名")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  (")
            SQL.AppendLine("    SELECT")
            SQL.AppendLine("      *")
            SQL.AppendLine("    FROM")
            ' The Jet IN clause reads the table straight from the external MDB file. Doubling each
            ' apostrophe keeps a path such as O'Neil\KIHON.MDB inside one quoted literal.
            SQL.AppendLine("      所属マスター IN '" & ClassKyuyoDB.KyuyoDatabaseName.Kihon.Replace("'", "''") & "'")
            SQL.AppendLine("  ) AS KYUYO_SYOZOKU")
            ' The anti-join inserts only source IDs that are not already present in M_SYOZOKU.
            SQL.AppendLine("  LEFT JOIN M_SYOZOKU ON KYUYO_SYOZOKU.所属ID = M_SYOZOKU.SYOZOKU_ID")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  M_SYOZOKU.SYOZOKU_ID IS NULL")
            '
            Comm = New OleDbCommand(SQL.ToString, DB)
            ' ExecuteNonQuery returns the number of rows inserted, and that becomes the function's
            ' result.
            InsertSyozoku = InsertSyozoku + Comm.ExecuteNonQuery()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Same delete-then-copy procedure as InsertSyozoku, applied to M_HAIZOKU from 配属マスター in the
    ''' Kihon file. It returns the inserted count, or 0 when the Kihon file is missing.
    ''' </summary>
    Private Function InsertHaizoku(DB As OleDbConnection) As Integer

        Dim SQL As New StringBuilder()
        InsertHaizoku = 0

        If File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kihon) = False Then Exit Function

        Me.Cursor = Cursors.WaitCursor
        Try

            'M_HAIZOKU Delete
            SQL.AppendLine("DELETE")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_HAIZOKU")
            '
            Dim Comm As New OleDbCommand(SQL.ToString, DB)
            Comm.ExecuteNonQuery()

            'M_HAIZOKU Insert
            SQL = New StringBuilder()
            SQL.AppendLine("INSERT INTO M_HAIZOKU (")
            SQL.AppendLine("  HAIZOKU_ID,")
            SQL.AppendLine("  HAIZOKU_NAME")
            SQL.AppendLine(")")
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  配属ID,")
            SQL.AppendLine("  配属名")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  (")
            SQL.AppendLine("    SELECT")
            SQL.AppendLine("      *")
            SQL.AppendLine("    FROM")
            ' The path is escaped the same way as in InsertSyozoku, so a path containing an
            ' apostrophe still forms one SQL string literal.
            SQL.AppendLine("      配属マスター IN '" & ClassKyuyoDB.KyuyoDatabaseName.Kihon.Replace("'", "''") & "'")
            SQL.AppendLine("  ) AS KYUYO_HAIZOKU")
            SQL.AppendLine("  LEFT JOIN M_HAIZOKU ON KYUYO_HAIZOKU.配属ID = M_HAIZOKU.HAIZOKU_ID")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  M_HAIZOKU.HAIZOKU_ID IS NULL")
            '
            Comm = New OleDbCommand(SQL.ToString, DB)
            InsertHaizoku = InsertHaizoku + Comm.ExecuteNonQuery()
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function


    ' フォームを中央寄せする
    Private Sub AdjustFormcenter(ScreenCenter As Boolean)

        'フォームの中央寄せ（Normalの時のみ）
        If (Me.WindowState = FormWindowState.Normal) Then
            ' Only the startup call passes True. Resize calls pass False, so they re-center the
            ' panels but leave the window where the user put it.
            If ScreenCenter Then
                Dim wkL As Double
                Dim wkH As Double
                ' Example: with a working area 1920 wide and a form 1000 wide, the left edge is
                ' (1920-1000)/2 = 460. The area's own X and Y offsets are not added.
                wkL = (Screen.GetWorkingArea(Me).Width - Me.Width) / 2
                wkH = (Screen.GetWorkingArea(Me).Height - Me.Height) / 2
                Me.Location = New Point(CInt(wkL), CInt(wkH))
            End If
        End If

        'システムタイトル表示位置調整
        PanelSystemTitle.Left = CInt((Me.PanelFormDock.Width - PanelSystemTitle.Width) / 2)
        PanelSystemTitle.Invalidate()

        PanelMenu.Left = CInt((Me.PanelFormDock.Width - PanelMenu.Width) / 2)
        PanelMenu.Top = CInt((Me.PanelFormDock.Height - PanelMenu.Height) / 2)

        PanelButton.Invalidate()

        ' Places the selected data-set name 28 pixels above the menu panel, aligned with its left
        ' edge, so the label follows the menu when the menu moves.
        LabelMyNumberName.Left = PanelMenu.Left
        LabelMyNumberName.Top = PanelMenu.Top - 28

    End Sub

    ''' <summary>
    ''' Attached to the Closed event of each docked child so that the menu, title and labels
    ''' reappear once the child goes away.
    ''' </summary>
    Private Sub Form_Closed()
        MenuVisible(True)
    End Sub

    ''' <summary>
    ''' Excelバージョン取得
    ''' </summary>
    ''' <param name="excelVer"></param>
    ''' <returns></returns>
    Private Function GetExcelversion(excelVer As String) As String

        Try

            Dim version As Integer
            ' Takes the text after the last dot. For example, "Excel.Application.14" gives 14. An
            ' empty or non-numeric suffix makes CInt throw, and the Catch returns the unknown
            ' label.
            version = CInt(excelVer.Substring(excelVer.LastIndexOf(".") + 1))

            If IsNumeric(version) Then
                ' The cases run from high to low and the first match wins. So 13, which has no
                ' case of its own, falls into ">= 12", and anything above 16 still reports the
                ' newest name.
                Select Case version
                    Case Is >= 16
                        Return "Microsoft Office Excel 2016"
                    Case Is >= 15
                        Return "Microsoft Office Excel 2013"
                    Case Is >= 14
                        Return "Microsoft Office Excel 2010"
                    Case Is >= 12
                        Return "Microsoft Office Excel 2007"
                    Case Is >= 11
                        Return "Microsoft Office Excel 2003"
                    Case Is >= 10
                        Return "Microsoft Office Excel XP(2002)"
                    Case Is >= 9
                        Return "Microsoft Office Excel 2000"
                    Case Else
                        Return "Microsoft Office Excel(不明)"
                End Select
            Else
                Return "Microsoft Office Excel(不明)"
            End If

        Catch ex As Exception
            Return "Microsoft Office Excel(不明)"
        End Try

    End Function

    ''' <summary>
    ''' 子フォームをドッキング
    ''' </summary>
    ''' <param name="frm">子フォーム</param>
    Public Sub DockPanelForm(frm As System.Windows.Forms.Form)

        '表示部をクリア
        Me.MenuVisible(False)

        '子フォームの設定
        frm.TopLevel = False
        frm.FormBorderStyle = FormBorderStyle.None
        ' Parenting a form to a panel works only because TopLevel was set to False above; WinForms
        ' refuses to add a top-level form to a control.
        frm.Parent = PanelFormDock
        frm.Location = PanelFormDock.Location
        ' Fills the dock panel. PanelFormDock_Resize keeps this size in step when the main window
        ' changes size.
        frm.Size = PanelFormDock.Size

        '子フォームの表示
        frm.Show()

    End Sub

    ''' <summary>
    ''' メニュー系表示
    ''' </summary>
    ''' <param name="value">True:表示、False:非表示</param>
    Public Sub MenuVisible(value As Boolean)

        ' Hides or shows the menu group as a unit, so a docked child has the panel to itself.
        ' Form_Closed reverses this with True.
        If value = False Then
            PanelSystemTitle.Hide()
            PanelMenu.Hide()
            LabelVersion.Hide()
            LabelExcelVersion.Hide()
            LabelMyNumberName.Hide()
        Else
            PanelSystemTitle.Show()
            PanelMenu.Show()
            LabelVersion.Show()
            LabelExcelVersion.Show()
            LabelMyNumberName.Show()
        End If

    End Sub


    ''' <summary>
    ''' Shows the staff list docked inside the main window instead of in a separate window.
    ''' </summary>
    Private Sub menuMyNumber_Click(sender As Object, e As EventArgs) Handles menuMyNumber.Click

        Dim frm As New FormSyokuinList    ' 新しいフォームを作成
        'インスタンスに入ったときの処理
        AddHandler frm.Closed, AddressOf Form_Closed
        DockPanelForm(frm)

    End Sub

    ''' <summary>
    ''' Restores the saved window state, plus location and size only when the state is Normal. In
    ''' Normal state the location is then replaced by AdjustFormcenter(True) during Load, so only
    ''' the saved size remains.
    ''' </summary>
    Private Sub InitFormPosition()


        Dim formPos As ModuleFormSettings.stFormPosition
        If ModuleFormSettings.GetFormPosition(Me.Name, formPos) Then
            Me.WindowState = formPos.WindowState
            If formPos.WindowState = FormWindowState.Normal Then
                Me.Location = New Point(formPos.FormLocation.X, formPos.FormLocation.Y)
                Me.Size = New Size(formPos.FormSize.Width, formPos.FormSize.Height)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the window geometry read by InitFormPosition at the next start. It then writes a
    ''' logout record using a fresh connection, opened and closed just for this entry.
    ''' </summary>
    Private Sub FormMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ModuleFormSettings.SetFormPosition(Me.Name, Me.Location, Me.Size, Me.WindowState)

        'ログアウト設定
        ModuleLogUser.LogUser.OperationType = enumOperation.LogOut
        ModuleLogUser.LogUser.LogComment = ""
        ' Today carries the date only, so the logout entry has no time of day.
        ModuleLogUser.LogUser.LogDateTime = Today

        Dim NumberDB As New ClassNumberDB
        NumberDB.NumberOpen()
        Call ModuleLogUser.SetLogUser(NumberDB.DBNumber, ModuleLogUser.LogUser)
        NumberDB.NumberClose()

    End Sub

    ''' <summary>
    ''' フォームクロース時のログオフ
    ''' </summary>
    Private Sub FormMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closes caused by Application.Exit, which the startup error paths use, skip all checks.
        ' So do closes during the shutdown disposal list, and closes after a failed or cancelled
        ' login.
        If e.CloseReason = CloseReason.ApplicationExitCall Or SystemShutdown Then

        Else
            If ModuleLogUser.LoginErrorEnd = False And ModuleLogUser.LoginCancel = False Then
                Dim OpenForm As Object
                ' Closing is refused while any staff edit window is open, to avoid losing unsaved
                ' edits.
                For Each OpenForm In Application.OpenForms
                    If TypeOf OpenForm Is FormSyokuinEdit Then
                        MessageBox.Show(Me, "職員情報画面を閉じてから終了してください。", Me.Text,
                                        System.Windows.Forms.MessageBoxButtons.OK,
                                        System.Windows.Forms.MessageBoxIcon.Information)
                        e.Cancel = True
                        Exit Sub
                    End If
                Next

                '廃棄対象者アラート
                If ModuleLogUser.LogUser.UserAuth >= enumUserAuth.AdminUser AndAlso ModuleApplication.MyNumberHaikiPattern = enumAutoHaiki.Shutdown Then
                    ' For admin-level users with the shutdown disposal pattern, staff past their
                    ' disposal date are listed before the exit prompt. The connection is closed in
                    ' Finally even if the list logic throws.
                    Dim NumberDB As New ClassNumberDB()
                    NumberDB.NumberOpen()
                    Try
                        If CheckHaikiList(NumberDB.DBNumber) = True Then
                            '表示処理を行う
                            MessageBox.Show(Me, "廃棄予定日を超過した職員が存在するため" + vbCrLf + "廃棄者一覧を表示します。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Dim f As Windows.Forms.Form
                            ' Walks from the end because each Close removes a form from OpenForms.
                            ' Counting downward keeps the remaining indices valid.
                            For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                f = Application.OpenForms(i)
                                If Not TypeOf f Is FormMain Then
                                    f.Close()
                                End If
                            Next
                            Dim frm As New FormSyokuinTaisyokuList
                            frm.HaikiMode = FormSyokuinTaisyoku.enumHaikiMode.HaikiDate
                            frm.SetDate = Today
                            frm.ButtonReturn.Enabled = False
                            frm.ButtonClose.Text = "終了(&X)"
                            AddHandler frm.Closed, AddressOf Form_Closed
                            DockPanelForm(frm)
                            ' Any close request that arrives while the list is open passes
                            ' FormClosing unchecked.
                            SystemShutdown = True

                            ' Pumps messages until the user closes the disposal list, so this
                            ' closing handler waits without blocking the UI.
                            While CheckTaisyokuForm()
                                Call Application.DoEvents()
                            End While
                            SystemShutdown = False

                        End If

                    Finally
                        NumberDB.NumberClose()
                    End Try
                End If


                Try
                    ' Final confirmation. Answering No cancels the close. An exception while
                    ' showing the prompt is swallowed, and the close continues.
                    If MessageBox.Show(Me, Application.ProductName + "を終了します。よろしいですか？", Me.Text,
                                        System.Windows.Forms.MessageBoxButtons.YesNo,
                                        System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If

                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True while any disposal/retirement list window is still open. The shutdown loop in
    ''' FormClosing polls it.
    ''' </summary>
    Private Function CheckTaisyokuForm() As Boolean

        CheckTaisyokuForm = False

        For Each Frm As Form In Application.OpenForms
            If TypeOf Frm Is FormSyokuinTaisyokuList Then
                CheckTaisyokuForm = True
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Startup sequence that runs once the window is visible, in this order: payroll file location,
    ''' data-set choice, login, schema updates, office-name sync, connection check, master refresh,
    ''' disposal alert, and permission-based buttons. Every abort path calls Application.Exit, which
    ''' FormClosing lets through without a prompt.
    ''' </summary>
    Private Sub FormMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        'INI無（9.4.0から追加）
        Dim Flag As Boolean = False
        ' If any one of the three payroll files is missing, the user must pick the folder again.
        If File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo) = False OrElse
            File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Syokuin) = False Then
            Flag = True
        Else
            If File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kihon) = False Then
                Flag = True
            End If
        End If

        If Flag Then
            Dim KyuyoDefaultFolder As String = ClassKyuyoDB.InitialKyuyoDatabaseFolder
            Dim Exist As Boolean = False
            ' Repeats until a folder holding all three MDB files is chosen, or the user confirms
            ' the exit. Cancelling the picker and then answering No starts the loop over.
            While Exist = False
                Using D As New FolderBrowserDialog
                    With D
                        .ShowNewFolderButton = False
                        .SelectedPath = KyuyoDefaultFolder
                        .Description = "給与データが存在するフォルダを指定してください。"
                        If D.ShowDialog(Me) = DialogResult.OK Then
                            Dim SelectFolder As String = D.SelectedPath
                            ' All three files must be in the same folder. A partial match is
                            ' rejected with a message and the picker opens again.
                            If File.Exists(SelectFolder + "\KYUUYO.MDB") = False OrElse
                                File.Exists(SelectFolder + "\SYOKUIN.MDB") = False OrElse
                                File.Exists(SelectFolder + "\KIHON.MDB") = False Then
                                MessageBox.Show(Me, "給与データが確認できませんでした。再度設定してください。", Assembly.Product, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo = SelectFolder + "\KYUUYO.MDB"
                                ClassKyuyoDB.KyuyoDatabaseName.Syokuin = SelectFolder + "\SYOKUIN.MDB"
                                ClassKyuyoDB.KyuyoDatabaseName.Kihon = SelectFolder + "\KIHON.MDB"
                                PutiniFile("DATABASE", "KYUYO_DATA", ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo, "")       'DB給与
                                PutiniFile("DATABASE", "SYOKUIN_DATA", ClassKyuyoDB.KyuyoDatabaseName.Syokuin, "")   'DB職員
                                PutiniFile("DATABASE", "KIHON_DATA", ClassKyuyoDB.KyuyoDatabaseName.Kihon, "")       'DB基本
                                Exist = True
                            End If
                            ' Reopens the picker at the last folder chosen, even when that folder
                            ' was rejected.
                            KyuyoDefaultFolder = D.SelectedPath
                        Else
                            If MessageBox.Show(Me, "給与データが設定できなかったため、システムを終了します。" + vbCrLf +
                                                "よろしいですか？", Assembly.Product, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                                Application.Exit()
                                Exist = True
                                Exit Sub
                            End If
                        End If
                    End With
                End Using

            End While

        End If

        ' A numeric PN_COUNT in the INI means a data set has to be chosen before login. Without
        ' it, SelectDBNo stays empty and no name is shown.
        Dim ValueString As String = GetiniFile("DATABASE", "PN_COUNT", "", "")
        If IsNumeric(ValueString) Then
            'MyNumberServer定義
            Dim dlgD As FormDataSelect = New FormDataSelect()
            If dlgD.ShowDialog(Me) = vbOK Then
                ModuleApplication.SelectDBNo = dlgD.SelectDbNo
                LabelMyNumberName.Text = dlgD.MyNumberName
            Else
                MessageBox.Show(Me, "データが選択されなかったためシステムを終了します。", Me.Text,
                                 System.Windows.Forms.MessageBoxButtons.OK,
                                 System.Windows.Forms.MessageBoxIcon.Information)
                Application.Exit()
                Exit Sub
            End If
        Else
            ModuleApplication.SelectDBNo = ""
            LabelMyNumberName.Text = ""
        End If

        Dim auth As Boolean = False
        Dim NumberDB As ClassNumberDB
        ' Login loop. Cancel exits the application. A successful login with the admin ID opens the
        ' user editor and then returns to the login dialog, so only a different user ID sets auth
        ' and leaves the loop.
        While auth = False
            'ログイン実行
            Dim Dlg As New FormLogin
            Dim DlgResult As DialogResult = Dlg.ShowDialog(Me)
            Try
                If DlgResult = vbCancel Then
                    ModuleLogUser.LoginCancel = True
                    Application.Exit()
                    Exit Sub
                End If
            Finally
                Dlg.Dispose()
            End Try

            'Admin関連ログイン
            If LogUser.UserID = "admin" Then
                Dim DlgAdmin As New FormUserEdit
                Dim AdminResult As DialogResult = DlgAdmin.ShowDialog(Me)
                Try
                    If AdminResult = vbCancel Then
                        ModuleLogUser.LoginCancel = True
                        Application.Exit()
                        Exit Sub
                    End If
                Finally
                    DlgAdmin.Dispose()
                End Try
            Else
                auth = True
            End If
        End While

        Dim ChangeMyNumberJigyousyoName As Boolean = False

        '事業所アップデータ用
        NumberDB = New ClassNumberDB
        NumberDB.NumberOpen()

        Try

            ' Runs before any table is read, so the queries below can rely on the updated schema.
            DatabaseVersionUp(Me, NumberDB)

            ' Both names are converted to full-width and trimmed before comparing. For example,
            ' "ABC " and "ＡＢＣ" count as the same, and the user is asked only about a real
            ' difference.
            Dim MyNumberJigyousyo As String = StrConv(GetJigyousyoName(NumberDB.DBNumber), vbWide).Trim
            Dim KyuyoJigyousyo As String = StrConv(GetKyuyoJigyousyoName(), vbWide).Trim
            If KyuyoJigyousyo <> "" Then
                If (MyNumberJigyousyo <> "" AndAlso KyuyoJigyousyo <> "") AndAlso MyNumberJigyousyo <> KyuyoJigyousyo Then

                    Dim dlgMainJigyou As New FormMainJigyousyo
                    dlgMainJigyou.MyNumberJigyousyoName = MyNumberJigyousyo
                    dlgMainJigyou.KyuyoJigyousyoName = KyuyoJigyousyo
                    If dlgMainJigyou.ShowDialog(Me) = vbCancel Then
                        ModuleLogUser.LoginCancel = True
                        Application.Exit()
                        Exit Sub
                    End If
                    ' Yes means the number database should take the payroll name. Any other
                    ' non-cancel result keeps the current name.
                    ChangeMyNumberJigyousyoName = (dlgMainJigyou.DialogResult = DialogResult.Yes)
                End If
            End If

            ' When no ID 1 office row exists, one is copied from the payroll data. Otherwise the
            ' name is replaced only when the user chose that in the dialog above.
            If Me.Visible Then
                If ExistJigyousyo(NumberDB.DBNumber) = False Then
                    CopyJigyousyoName(NumberDB.DBNumber)
                Else
                    If ChangeMyNumberJigyousyoName Then '事業所コピー済みは名称変更する必要なし
                        UpdateJigyousyoName(NumberDB.DBNumber, KyuyoJigyousyo)
                    End If
                End If
            End If
            ' Re-read after any copy or rename so that the window title shows the stored value.
            MyNumberJigyousyoName = GetJigyousyoName(NumberDB.DBNumber)

            ' Opens all three payroll databases only as a connection test. OrElse stops at the
            ' first failure, and the collected error texts go into the exit message.
            Dim DB As New ClassKyuyoDB()
            '給与データベース接続確認
            If DB.KyuyoOpen() = False OrElse DB.SyokuinOpen() = False OrElse DB.KihonOpen() = False Then
                Dim DBErrorMessage As String = ""
                If DB.DBKyuyoError <> "" Then
                    DBErrorMessage = DBErrorMessage + DB.DBKyuyoError + vbCrLf
                End If
                If DB.DBSyokuinError <> "" Then
                    DBErrorMessage = DBErrorMessage + DB.DBSyokuinError + vbCrLf
                End If
                If DB.DBKihonError <> "" Then
                    DBErrorMessage = DBErrorMessage + DB.DBKihonError
                End If
                MessageBox.Show(Me, "給与データベースに接続することができないためシステムを終了します。" + vbCrLf +
                                    "給与データベースを確認してください。" + vbCrLf + DBErrorMessage, Me.Text,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                Application.Exit()
                Exit Sub
            Else
                DB.KyuyoClose()
                DB.SyokuinClose()
                DB.KihonClose()
            End If

            ' Schema update for the payroll file. It runs only after the connection check has
            ' passed.
            KyuyoDBUpdate()

            '所属、配属マスタ更新
            InsertSyozoku(NumberDB.DBNumber)
            ' Refreshes the copied department and assignment masters, so screens that read the
            ' number database see the current payroll masters.
            InsertHaizoku(NumberDB.DBNumber)

            '廃棄対象者アラート
            ModuleApplication.MyNumberHaikiPattern = GetMyNumberHaiki(NumberDB.DBNumber)
            ' The pattern is stored in ModuleApplication, because FormClosing reads it again to
            ' decide whether to show the list at shutdown. Here only the StartUp pattern triggers
            ' the list.
            If ModuleLogUser.LogUser.UserAuth >= enumUserAuth.AdminUser AndAlso ModuleApplication.MyNumberHaikiPattern = enumAutoHaiki.StartUp Then
                If CheckHaikiList(NumberDB.DBNumber) = True Then
                    '表示処理を行う
                    MessageBox.Show(Me, "廃棄予定日を超過した職員が存在するため" + vbCrLf + "廃棄者一覧を表示します。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Dim frm As New FormSyokuinTaisyokuList
                    frm.HaikiMode = FormSyokuinTaisyoku.enumHaikiMode.HaikiDate
                    frm.SetDate = Today
                    frm.ButtonReturn.Enabled = False
                    AddHandler frm.Closed, AddressOf Form_Closed
                    DockPanelForm(frm)
                End If
            End If


        Finally

            NumberDB.NumberClose()

        End Try

        ' Buttons follow the logged-in authority level: the log viewer from SystemUser up, and
        ' user and retirement management from AdminUser up.
        If ModuleLogUser.LogUser.UserAuth >= enumUserAuth.SystemUser Then
            ButtonLog.Enabled = True
        Else
            ButtonLog.Enabled = False
        End If
        If ModuleLogUser.LogUser.UserAuth >= enumUserAuth.AdminUser Then
            ButtonUser.Enabled = True
            ButtonTaisyoku.Enabled = True
        Else
            ButtonUser.Enabled = False
            ButtonTaisyoku.Enabled = False
        End If

        Me.Text = ModuleApplication.Assembly.Product + "  " + MyNumberJigyousyoName
        LabelLoginUser.Text = "ログインユーザー：" + ModuleLogUser.LogUser.UserName + " さん"

        PanelSystemTitle.Focus()

        ' Holds the payroll's current year and month as a number, or -1 when it cannot be read.
        ModuleShare.DefaultKyuyoMonth = GetKyuyo_yyyymm()

    End Sub

    ''' <summary>
    ''' True when at least one staff row has a disposal date on or before today. Rows without a date
    ''' are excluded.
    ''' </summary>
    Private Function CheckHaikiList(DB_NUMBER As OleDbConnection) As Boolean

        CheckHaikiList = False

        Dim SQL = New StringBuilder()

        Me.Cursor = Cursors.WaitCursor
        Try
            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  M_SYOKUIN")
            SQL.AppendLine("WHERE")
            SQL.AppendLine("  NOT HAIKI_YOTEI_DATE IS NULL")
            SQL.AppendLine("  AND HAIKI_YOTEI_DATE <= ?")
            '
            Dim comm As New OleDbCommand(SQL.ToString, DB_NUMBER)
            ' OleDb binds ? placeholders by position, so the parameter name is only a label.
            comm.Parameters.Add("@HAIKI_YOTEI_DATE", OleDbType.Date).Value = Today
            Dim reader As OleDbDataReader = comm.ExecuteReader
            Using (reader)
                If reader.HasRows = True Then
                    CheckHaikiList = True
                End If
            End Using

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' 個人番号廃棄パターン取得
    ''' </summary>
    ''' <param name="DB"></param>
    ''' <returns></returns>
    Private Function GetMyNumberHaiki(DB As OleDbConnection) As Integer

        Dim comm As OleDbCommand
        Dim SQL As New StringBuilder()
        Dim HaikiMyNumber As Integer
        Dim HaikiPattern As Integer

        ' The result is 0 unless the ID 1 office row enables disposal, that is, HAIKI_MY_NUMBER is
        ' numeric and not 0, and HAIKI_PATTERN matches an ID in AutoHaikiList.
        GetMyNumberHaiki = 0

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  HAIKI_MY_NUMBER,")
        SQL.AppendLine("  HAIKI_PATTERN")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_JIGYOUSYO")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = 1")
        '
        comm = New OleDbCommand(SQL.ToString, DB)
        Dim reader As OleDbDataReader = comm.ExecuteReader
        Try
            If reader.Read Then

                ' DBNull and non-numeric values fail IsNumeric and count as 0. For example, a flag
                ' of 1 with a pattern found in the list returns that pattern, while a pattern
                ' missing from the list returns 0.
                HaikiMyNumber = If(IsNumeric(reader("HAIKI_MY_NUMBER")), CInt(reader("HAIKI_MY_NUMBER")), 0)
                If HaikiMyNumber <> 0 Then
                    HaikiPattern = If(IsNumeric(reader("HAIKI_PATTERN")), CInt(reader("HAIKI_PATTERN")), 0)

                    For i As Integer = 0 To AutoHaikiList.Count - 1
                        If AutoHaikiList(i).ID = HaikiPattern Then
                            Return HaikiPattern
                        End If
                    Next

                End If

            End If

        Finally
            reader.Close()        ' データリーダーを閉じる

        End Try

    End Function

    ''' <summary>
    ''' 事業所名称取得
    ''' </summary>
    ''' <param name="DB"></param>
    ''' <returns></returns>
    Private Function GetJigyousyoName(DB As OleDbConnection) As String

        Dim comm As OleDbCommand
        Dim SQL As New StringBuilder()

        ' Returns the name from the ID 1 office row, or an empty string when that row is absent.
        GetJigyousyoName = ""

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_JIGYOUSYO")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = 1")
        '
        comm = New OleDbCommand(SQL.ToString, DB)
        Dim reader As OleDbDataReader = comm.ExecuteReader
        Try
            If reader.Read Then
                GetJigyousyoName = reader("JIGYOUSYO_NAME").ToString
            End If

        Finally
            reader.Close()        ' データリーダーを閉じる

        End Try

    End Function

    ''' <summary>
    ''' Adds the 配偶者控除 LONG column to 年調 in the payroll file if it is not there yet. The existence
    ''' check means repeated starts do not alter the table again.
    ''' </summary>
    Private Sub KyuyoDBUpdate()

        Dim DB As New ClassKyuyoDB()

        If DB.KyuyoOpen Then
            Try
                If ColumnExists(DB.DBKyuyo, "年調", "配偶者控除") = False Then
                    Dim comm As OleDbCommand
                    Dim SQL As New StringBuilder()

                    SQL.AppendLine("ALTER TABLE 年調")
                    SQL.AppendLine("  ADD COLUMN 配偶者控除 LONG")
                    '
                    comm = New OleDbCommand(SQL.ToString, DB.DBKyuyo)
                    comm.ExecuteNonQuery()
                End If

            Finally
                DB.KyuyoClose()

            End Try
        End If

    End Sub

    ''' <summary>
    ''' 給与事業所名称取得
    ''' </summary>
    ''' <returns></returns>
    Private Function GetKyuyoJigyousyoName() As String

        Dim db As New ClassKyuyoDB()
        Dim SQL As New StringBuilder()
        Dim comm As OleDbCommand

        ' Returns the first 事業所名 from the payroll file. The result is empty when the file is
        ' missing, the connection did not open, or the table has no rows.
        GetKyuyoJigyousyoName = ""
        If File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo) Then
            db.KyuyoOpen()

            If db.DBKyuyo.State <> ConnectionState.Closed Then
                SQL.AppendLine("SELECT")
                SQL.AppendLine("  事業所名")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  事業所データ")
                '
                comm = New OleDbCommand(SQL.ToString, db.DBKyuyo)
                Dim reader As OleDbDataReader = comm.ExecuteReader
                Try
                    If reader.Read Then
                        GetKyuyoJigyousyoName = reader("事業所名").ToString
                    End If

                Finally
                    reader.Close()        ' データリーダーを閉じる

                End Try

            End If

            db.KyuyoClose()
        End If

    End Function

    ''' <summary>
    ''' 個人番号事業所レコード存在判定
    ''' </summary>
    ''' <param name="DB"></param>
    ''' <returns></returns>
    Private Function ExistJigyousyo(DB As OleDbConnection) As Boolean

        Dim SQL As New StringBuilder()
        Dim comm As OleDbCommand

        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_JIGYOUSYO")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = 1")
        '
        comm = New OleDbCommand(SQL.ToString, DB)
        Dim reader As OleDbDataReader = comm.ExecuteReader
        Try
            ' HasRows is read before Finally closes the reader, so the result is fixed before the
            ' reader closes.
            Return reader.HasRows
        Finally
            reader.Close()        ' データリーダーを閉じる

        End Try

    End Function

    ''' <summary>
    ''' 個人番号事業所レコード更新
    ''' </summary>
    ''' <param name="DB"></param>
    Private Sub UpdateJigyousyoName(DB As OleDbConnection, JigyousyoName As String)

        Dim SQL As New StringBuilder()
        Dim comm As OleDbCommand

        SQL.AppendLine("UPDATE M_JIGYOUSYO SET")
        SQL.AppendLine("  JIGYOUSYO_NAME = ?")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  ID = 1")
        '
        comm = New OleDbCommand(SQL.ToString, DB)
        ' A Nothing name is written as an empty string.
        comm.Parameters.AddWithValue("@JIGYOUSYO_NAME", If(JigyousyoName, ""))
        comm.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' 個人番号事業所レコードコピー(単純INSERT)
    ''' </summary>
    ''' <param name="DB"></param>
    Private Sub CopyJigyousyoName(DB As OleDbConnection)

        Dim SQL As New StringBuilder()
        Dim comm As OleDbCommand
        Dim CopyCount As Integer

        SQL.AppendLine("INSERT INTO M_JIGYOUSYO (")
        SQL.AppendLine("  ID,")
        SQL.AppendLine("  JIGYOUSYO_NAME")
        SQL.AppendLine(")")
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  1,")
        SQL.AppendLine("  事業所名")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  事業所データ IN '" & ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo.Replace("'", "''") & "'")
        SQL.AppendLine("WHERE")
        SQL.AppendLine("  NOT EXISTS (")
        SQL.AppendLine("    SELECT")
        SQL.AppendLine("      *")
        SQL.AppendLine("    FROM")
        SQL.AppendLine("      M_JIGYOUSYO")
        SQL.AppendLine("    WHERE")
        SQL.AppendLine("      ID = 1")
        SQL.AppendLine("  )")
        '
        comm = New OleDbCommand(SQL.ToString, DB)
        CopyCount = comm.ExecuteNonQuery

    End Sub

    Private Sub PanelSystemTitle_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelSystemTitle.Paint

        Dim rect As Rectangle = PanelSystemTitle.ClientRectangle
        rect.Inflate(-2, -2)
        Dim p As New Pen(Color.FromArgb(0, 102, 153), 2)
        e.Graphics.DrawRectangle(p, rect)
        rect.Inflate(-3, -3)
        p.Dispose()
        p = New Pen(Color.FromArgb(0, 102, 153), 1)
        e.Graphics.DrawRectangle(p, rect)
        p.Dispose()

    End Sub

    Private Sub ButtonJigyousyo_Click(sender As Object, e As EventArgs) Handles ButtonJigyousyo.Click

        Dim dlg As New FormMasterJigyousyo
        Dim ret As DialogResult = dlg.ShowDialog(Me)
        dlg.Dispose()

    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()

    End Sub

    Private Sub ButtonLog_Click(sender As Object, e As EventArgs) Handles ButtonLog.Click

        Dim frm As New FormLogView    ' 新しいフォームを作成
        'インスタンスに入ったときの処理
        AddHandler frm.Closed, AddressOf Form_Closed
        DockPanelForm(frm)

    End Sub

    Private Sub ButtonUser_Click(sender As Object, e As EventArgs) Handles ButtonUser.Click

        Dim frm As New FormUserList    ' 新しいフォームを作成
        'インスタンスに入ったときの処理
        AddHandler frm.Closed, AddressOf Form_Closed
        DockPanelForm(frm)

    End Sub


    ''' <summary>
    ''' After the user finishes a resize, only the panels are re-centered; the window itself is not
    ''' moved.
    ''' </summary>
    Private Sub FormMain_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        'フォーム中央寄せをクリッピングする
        AdjustFormcenter(False)
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Also handles maximize and restore, which change the size without a ResizeEnd event.
    ''' </summary>
    Private Sub FormMain_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        'フォーム中央寄せをクリッピングする
        AdjustFormcenter(False)
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Repaints the title frame after the window moves.
    ''' </summary>
    Private Sub FormMain_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        PanelSystemTitle.Invalidate()

    End Sub

    ''' <summary>
    ''' メインフォームのリサイズに従い子フォームもリサイズする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PanelFormDock_Resize(sender As Object, e As EventArgs) Handles PanelFormDock.Resize

        Dim frm As Form
        ' Resizes only the forms docked by DockPanelForm, which are the ones whose parent is this
        ' panel, so they keep filling it.
        For Each frm In My.Application.OpenForms
            If frm.Parent Is PanelFormDock Then
                frm.Size = PanelFormDock.Size
            End If
        Next

    End Sub

    ''' <summary>
    ''' Raised 3D border with a 2-pixel sea-green frame drawn over it, inset 1 pixel from the panel
    ''' edge.
    ''' </summary>
    Private Sub PanelButton_Paint(sender As Object, e As PaintEventArgs) Handles PanelButton.Paint

        Dim rect As Rectangle = PanelButton.ClientRectangle
        rect.Inflate(-1, -1)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)
        Using p As New Pen(Color.SeaGreen, 2)
            e.Graphics.DrawRectangle(p, rect)
        End Using

    End Sub

    ''' <summary>
    ''' Raised 3D border around the label's client area.
    ''' </summary>
    Private Sub LabelTaikiKanriTitle_Paint(sender As Object, e As PaintEventArgs) Handles LabelTaikiKanriTitle.Paint

        Dim rect As Rectangle = LabelTaikiKanriTitle.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)

    End Sub

    ''' <summary>
    ''' Draws the raised border using the client rectangle of LabelTaikiKanriTitle.
    ''' </summary>
    Private Sub LabelMasterTitle_Paint(sender As Object, e As PaintEventArgs) Handles LabelMasterTitle.Paint

        Dim rect As Rectangle = LabelTaikiKanriTitle.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)

    End Sub

    Private Sub LabelKihonTitle_Paint(sender As Object, e As PaintEventArgs) Handles LabelKihonTitle.Paint

        Dim rect As Rectangle = LabelTaikiKanriTitle.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)

    End Sub

    Private Sub LabelMentTitle_Paint(sender As Object, e As PaintEventArgs) Handles LabelMentTitle.Paint

        Dim rect As Rectangle = LabelTaikiKanriTitle.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)

    End Sub

    Private Sub Label1_Paint(sender As Object, e As PaintEventArgs) Handles Label1.Paint

        Dim rect As Rectangle = LabelTaikiKanriTitle.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)

    End Sub

    Private Sub ButtonGensen_Click(sender As Object, e As EventArgs) Handles ButtonGensen.Click

        Dim dlg As New FormGensen
        dlg.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' The sunken border makes the bottom bar look recessed, in contrast to the raised title
    ''' labels.
    ''' </summary>
    Private Sub PanelBottom_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelBottom.Paint

        Dim rect As Rectangle = PanelBottom.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Sunken)

    End Sub

    Private Sub Label2_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint

        Dim rect As Rectangle = LabelTaikiKanriTitle.ClientRectangle
        rect.Inflate(0, 0)
        ControlPaint.DrawBorder3D(e.Graphics, rect, Border3DStyle.Raised)

    End Sub


    ''' <summary>
    ''' Shows the retirement condition dialog. On OK, the chosen mode, date and list type are passed
    ''' to a docked list.
    ''' </summary>
    Private Sub ButtonTaisyoku_Click(sender As Object, e As EventArgs) Handles ButtonTaisyoku.Click

        Dim dlg As New FormSyokuinTaisyoku
        Dim ret As DialogResult = dlg.ShowDialog(Me)
        dlg.Dispose()
        If ret = Windows.Forms.DialogResult.OK Then
            Dim HaikiMode As FormSyokuinTaisyoku.enumHaikiMode = dlg.HaikiMode
            Dim SetDate As Date = dlg.SetDate
            Dim TaisyokuListMode As FormSyokuinTaisyoku.enumTaisyokuListMode = dlg.TaisyokuListMode
            ' Processes pending messages so the closed dialog's area repaints before the list is
            ' built.
            Application.DoEvents()
            Dim frm As New FormSyokuinTaisyokuList    ' 新しいフォームを作成
            frm.HaikiMode = HaikiMode
            frm.SetDate = SetDate
            frm.TaisyokuList = TaisyokuListMode
            'インスタンスに入ったときの処理
            AddHandler frm.Closed, AddressOf Form_Closed
            ' The list's return button brings back the condition dialog, through ShowTaisyoku.
            AddHandler frm.ButtonReturn.Click, AddressOf ShowTaisyoku
            DockPanelForm(frm)
        End If

    End Sub

    ''' <summary>
    ''' Re-runs ButtonTaisyoku_Click, so the user can change the conditions from inside the docked
    ''' list.
    ''' </summary>
    Private Sub ShowTaisyoku()

        ButtonTaisyoku.PerformClick()

    End Sub

    ''' <summary>
    ''' Opens the maintenance dialog only if the last four keys typed match the fixed code. The
    ''' buffer is cleared after every double-click, whether or not it matched.
    ''' </summary>
    Private Sub PanelSystemTitle_DoubleClick(sender As Object, e As EventArgs) Handles PanelSystemTitle.DoubleClick
        If MentCode = "1234" Then

            Using dlg As New FormMent
                dlg.ShowDialog(Me)
            End Using
        End If
        MentCode = ""

    End Sub

    ''' <summary>
    ''' Keeps the last four characters. For example, a buffer of "abcd" plus 'e' becomes "bcd" &amp;
    ''' "e" = "bcde". Handled stops the keys from reaching other handlers.
    ''' </summary>
    Private Sub FormMain_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress, PanelSystemTitle.KeyPress

        If MentCode.Length >= 4 Then
            MentCode = MentCode.Substring(1, 3)
        End If
        MentCode = MentCode & CStr(e.KeyChar)
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Returns the payroll's current year times 100 plus the current month. For example, year 12
    ''' and month 4 give 1204. The result is -1 when the file is missing or either field is not
    ''' numeric.
    ''' </summary>
    Private Function GetKyuyo_yyyymm() As Integer

        Dim db As New ClassKyuyoDB()
        Dim SQL As New StringBuilder()
        Dim comm As OleDbCommand

        GetKyuyo_yyyymm = -1
        If File.Exists(ClassKyuyoDB.KyuyoDatabaseName.Kyuuyo) Then
            db.KyuyoOpen()

            Try
                SQL.AppendLine("SELECT")
                SQL.AppendLine("  *")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  事業所データ")
                '
                comm = New OleDbCommand(SQL.ToString, db.DBKyuyo)
                Dim reader As OleDbDataReader = comm.ExecuteReader
                Try
                    If reader.Read Then
                        If IsNumeric(reader("現在年度")) AndAlso IsNumeric(reader("現在月")) Then
                            GetKyuyo_yyyymm = CInt(reader("現在年度")) * 100 + CInt(reader("現在月"))
                        End If
                    End If

                Finally
                    reader.Close()        ' データリーダーを閉じる

                End Try

            Finally
                db.KyuyoClose()

            End Try
        End If

    End Function

    Private Sub ButtonPrivateInfo_Click(sender As Object, e As EventArgs) Handles ButtonPrivateInfo.Click

        ' The year-and-month value, possibly -1, is passed to the personal information dialog as
        ' SyoriYear.
        Dim KyuyoYYYYMM As Integer = GetKyuyo_yyyymm()
        Dim dlg As New FormSyokuinInfo
        dlg.SyoriYear = KyuyoYYYYMM
        Dim result As System.Windows.Forms.DialogResult
        Try
            result = dlg.ShowDialog(Me)
        Finally
            dlg.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the maintenance dialog without the key-code check used by the title panel.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick

        Using dlg As New FormMent
            dlg.ShowDialog(Me)
        End Using

    End Sub

    ''' <summary>
    ''' Maintenance dialog, shown modally and disposed when it closes.
    ''' </summary>
    Private Sub ButtonHosyu_Click(sender As Object, e As EventArgs) Handles ButtonHosyu.Click
        Dim dlg As New FormHosyuDailog()
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub
End Class
