' Runs as a tray-resident window that starts and stops the network socket service and shows
' whether it is running. A one-second timer checks two things: that the number database file
' exists on drive C:, and that M_SYOKUIN holds at least one row with NEW_RECORD = 0. The timer
' starts the socket when both hold and stops it when the file check fails, then repaints the
' status label, picture and tray icon green or red. Pressing 開始 or 停止 sets Manual, after which the
' timer does nothing, so from then on only the buttons control the socket. A user close only hides
' the form to the tray, while the 終了 menu item stops the socket and ends the application.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Public Class FormNotifyMain

    Dim PNiniFileName As String = UserFolder & "\evtarex\PN.ini"
    '------------------------------------------------------------
    '	フォームの作成
    '------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
    End Sub
    Public clsMyNumber As New ClassTcpMyNumber
    Private Timer1 As System.Windows.Forms.Timer = Nothing
    ''' <summary>
    ''' True while the socket is taken to be running; it is set from StartSocket's result and
    ''' cleared after StopSocket, and both the timer and the buttons test it so the socket is never
    ''' started twice.
    ''' </summary>
    Dim StartNetwork As Boolean = False
    ''' <summary>
    ''' Set by either button. Once True, Timer1_Tick returns at once, so automatic start, automatic
    ''' stop and the periodic redraw all end for the rest of the session.
    ''' </summary>
    Dim Manual As Boolean = False

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.Demand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Assigns rather than ORs, so any extended style bits from the base class are replaced
            ' by &H80 alone.
            cp.ExStyle = &H80
            Return cp
        End Get
    End Property

    Private tasktrayIcons As Icon()
    Private tasktrayBitmaps As Bitmap()

    Private Sub FormNotifyMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Timer1 can still be Nothing here if Load never ran, hence the checks before disposing.
        StopSocket()

        If Timer1 IsNot Nothing Then
            Timer1.Dispose()
        End If

        If NotifyIcon1 IsNot Nothing Then
            NotifyIcon1.Dispose()
        End If
    End Sub

    Private Sub FormNotifyMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        GetAssembly()
        Me.Text = Assembly.Product

        ' In both arrays index 0 (green) means running and index 1 (red) means stopped;
        ' Timer1_Tick picks by that index.
        tasktrayBitmaps = _
             { _
              New Bitmap(My.Resources.cycle_green), _
             New Bitmap(My.Resources.cycle_red) _
             }

        tasktrayIcons = _
            { _
            New Icon(My.Resources.IconCycleGreen, New Size(32, 32)), _
            New Icon(My.Resources.IconCycleRed, New Size(32, 32)) _
            }

        ' The handler and interval are set while the timer is disabled, so the first tick arrives
        ' about one second after Load.
        Timer1 = New System.Windows.Forms.Timer
        Timer1.Enabled = False
        Timer1.Interval = 1000
        AddHandler Timer1.Tick, AddressOf Timer1_Tick
        Timer1.Enabled = True

        ' Shows the stopped (red) state until the first tick decides otherwise.
        NotifyIcon1.Icon = tasktrayIcons(1)
        NotifyIcon1.Text = Text
        NotifyIcon1.ContextMenuStrip = ContextMenuStrip1

        Me.Visible = False
    End Sub

    Private Function CheckSyokuinRecord() As Boolean
        Dim clsDB As New ClassNumberDB

        ' Opened outside the Try, so the outer Finally runs only once the open has succeeded; the
        ' inner Finally blocks close the reader and restore the cursor before the database is
        ' closed.
        clsDB.NumberOpen()

        Try
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim strSQL As New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  COUNT(SYOKUIN_ID) AS SYOKUIN_RECORD")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  M_SYOKUIN")
                strSQL.AppendLine("WHERE")
                strSQL.AppendLine("  NEW_RECORD = 0")

                Dim cmd As New OleDb.OleDbCommand(strSQL.ToString, clsDB.DBNumber)
                ' COUNT yields one row, so the result is True only when the count is above zero:
                ' for example, 3 rows with NEW_RECORD = 0 give True and none give False.
                Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                Try
                    '
                    ' データが存在している場合
                    '
                    If dr.Read() AndAlso CInt(dr("SYOKUIN_RECORD")) > 0 Then
                        Return True
                    End If
                    '
                    ' データが存在しない場合
                    '
                    Return False
                Finally
                    '
                    ' オブジェクトを閉じる
                    '
                    dr.Close()
                End Try
            Finally
                Me.Cursor = Cursors.Default
            End Try
        Finally
            '
            ' データベースを閉じる
            '
            clsDB.NumberClose()
        End Try
    End Function

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim DBOnline As Boolean = False
        If Manual Then Return

        If System.IO.File.Exists(ClassNumberDB.DatabaseName) Then
            ' The root is compared in upper case, so "c:\data\x.mdb" gives "c:\", becomes "C:\"
            ' and counts as online, while a path on another drive or a UNC share does not.
            Dim strRoot As String = System.IO.Path.GetPathRoot(ClassNumberDB.DatabaseName)
            If StrConv(strRoot, vbUpperCase) = "C:\" Then
                DBOnline = True

                If StartNetwork = False Then
                    ' The database is queried on every tick until the socket starts; if
                    ' StartSocket returns False, the next tick tries again.
                    If CheckSyokuinRecord() Then
                        StartNetwork = StartSocket()
                    End If
                End If
            End If
        End If

        ' Stopping happens only when the file test fails; a file on C: with no qualifying row
        ' neither starts nor stops the socket.
        If DBOnline = False Then
            If StartNetwork Then
                StopSocket()
                StartNetwork = False
            End If
        End If


        '
        ' 通信状態の表示
        '
        If StartNetwork Then
            LabelStatus.Text = "ネットワーク通信は開始しています。"
            LabelStatus.ForeColor = Color.Green
            PictureBox1.Image = tasktrayBitmaps(0)

            ButtonStart.Enabled = False
            ButtonStop.Enabled = True
            NotifyIcon1.Icon = tasktrayIcons(0)
        Else
            LabelStatus.Text = "ネットワーク通信は停止しています。"
            LabelStatus.ForeColor = Color.Red
            PictureBox1.Image = tasktrayBitmaps(1)

            ButtonStart.Enabled = True
            ButtonStop.Enabled = False
            NotifyIcon1.Icon = tasktrayIcons(1)
        End If
    End Sub

    Private Sub FormNotifyMain_ClientSizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ClientSizeChanged
        ' Minimizing swaps the taskbar entry for the tray icon; NotifyIcon1_DoubleClick and 起動
        ' reverse these steps.
        If WindowState = FormWindowState.Minimized Then
            Me.Hide()
            NotifyIcon1.Visible = True
            Me.ShowInTaskbar = False
        End If
    End Sub

    ' 
    '	タスクトレイのアイコンでのダブルクリックでフォームを表示する.
    '	
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles NotifyIcon1.DoubleClick
        Me.Show()
        WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
        ShowInTaskbar = True

        Me.Activate()
    End Sub

    Public Function GetProcessesByWindowTitle(ByVal windowTitle As String) As Process()
        Dim Processes As New ArrayList()

        For Each p As Process In Process.GetProcesses()
            ' IndexOf matches anywhere in the title and is case-sensitive; an empty windowTitle
            ' returns index 0 and so matches every process.
            If (0 <= p.MainWindowTitle.IndexOf(windowTitle)) Then Processes.Add(p)
        Next
        Return DirectCast(Processes.ToArray(GetType(Process)), Process())
    End Function

    Private Sub FormNotifyMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' ユーザーがフォームのコントロールメニューで閉じるを選択した場合
        If e.CloseReason = CloseReason.WindowsShutDown Then
            '閉じる処理中にWindowsのシステム終了シーケンスが開始された場合に閉じる
            Timer1.Enabled = False
            ' With the icon hidden, the NotifyIcon1.Visible check below does not cancel, so a
            ' Windows shutdown closes the form.
            NotifyIcon1.Visible = False
            NotifyIcon1.Icon = Nothing
        ElseIf e.CloseReason = CloseReason.UserClosing Then
            ' A user close is turned into hide-to-tray and cancelled, and Exit Sub skips the check
            ' below.
            WindowState = FormWindowState.Minimized
            Me.Visible = False
            NotifyIcon1.Visible = True
            e.Cancel = True
            Exit Sub
        End If

        ' すでにタスクトレイにアイコンが表示されている場合
        If NotifyIcon1.Visible Then
            '閉じる処理をキャンセル
            e.Cancel = True
        End If

    End Sub


    Private Sub 終了XToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 終了XToolStripMenuItem.Click
        Timer1.Enabled = False
        ' The icon is hidden before Application.Exit so FormClosing does not cancel the close.
        NotifyIcon1.Visible = False
        StopSocket()

        Application.Exit()
    End Sub

    Private Sub 起動OToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 起動OToolStripMenuItem.Click
        Me.Show()
        WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
        ShowInTaskbar = True

        Me.Activate()
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        If StartNetwork Then Exit Sub

        StartNetwork = StartSocket()
        ' A start that failed (the port in use) leaves the window showing stopped, Manual as it
        ' was and 開始 enabled for another try.
        If StartNetwork = False Then Exit Sub

        ButtonStart.Enabled = False
        ButtonStop.Enabled = True

        LabelStatus.Text = "ネットワーク通信は開始しています。"
        LabelStatus.ForeColor = Color.Green
        PictureBox1.Image = My.Resources.cycle_green

        ' From here on the timer no longer drives the socket or the display.
        Manual = True
    End Sub

    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' Ignored when already stopped, so StopSocket is only called after a successful start.
        If StartNetwork = False Then Exit Sub

        StopSocket()
        StartNetwork = False
        ButtonStart.Enabled = True
        ButtonStop.Enabled = False

        LabelStatus.Text = "ネットワーク通信は停止しています。"
        LabelStatus.ForeColor = Color.Red
        PictureBox1.Image = My.Resources.cycle_red

        Manual = True
    End Sub

    Private Sub FormNotifyMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Stores this form in MainForm, then hides it right after its first showing.
        MainForm = Me
        Me.Visible = False
    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click
        WindowState = FormWindowState.Minimized
        Me.Visible = False
        ' Mono raises no ClientSizeChanged for the minimizing above, so the icon is shown here.
        NotifyIcon1.Visible = True
    End Sub

End Class
