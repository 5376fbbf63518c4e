''' <summary>
''' 退職者情報の表示条件を選ぶ画面。選んだ条件は FormSyokuinTaisyokuList に渡し、次回のために PN.ini に残す。
''' </summary>
Public Class FormSyokuinTaisyoku

    ''' <summary>表示条件（PN.ini の MODE に数値で残す）</summary>
    Public Enum enumHaikiMode
        ''' <summary>
        ''' The numbers are written to PN.ini and read back as text in the Load handler, so changing
        ''' them breaks stored settings.
        ''' </summary>
        TaisyokuDate = 0    '退職日指定
        HaikiDate = 1       '廃棄予定日指定
        TaisyokuList = 2    '退職者一覧
    End Enum

    ''' <summary>退職者一覧の並び順（PN.ini の LIST_MODE に数値で残す）</summary>
    Public Enum enumTaisyokuListMode
        OrderTaisyoku = 0   '退職日順
        OrderHaiki = 1      '廃棄予定日順
    End Enum

    ''' <summary>
    ''' 呼び出し元は Dispose の後に読むので、値はフィールドに持つ。
    ''' </summary>
    Private _haikiMode As enumHaikiMode
    Public ReadOnly Property HaikiMode() As enumHaikiMode
        Get
            Return _haikiMode
        End Get
    End Property
    ''' <summary>
    ''' Stays today in list mode, since ButtonOk_Click parses a date only for the two date modes.
    ''' </summary>
    Private _setDate As Date = Today
    Public ReadOnly Property SetDate() As Date
        Get
            Return _setDate
        End Get
    End Property
    Private _listMode As enumTaisyokuListMode
    Public ReadOnly Property TaisyokuListMode() As enumTaisyokuListMode
        Get
            Return _listMode
        End Get
    End Property

    Private Sub FormSyokuinTaisyoku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '前回の条件
        Select Case GetiniFile(SEC_TAISYOKU, KEY_TAISYOKU_MODE)
            Case "1"
                Me.RadioButtonHaikiDate.Checked = True
            Case "2"
                Me.RadioButtonTaisyokuList.Checked = True
            Case Else
                Me.RadioButtonTaisyokuDate.Checked = True
        End Select
        If GetiniFile(SEC_TAISYOKU, KEY_TAISYOKU_LIST_MODE) = "1" Then
            Me.RadioButtonOrderHaiki.Checked = True
        Else
            Me.RadioButtonOrderTaisyoku.Checked = True
        End If
        ' 日付は「次回も表示する」がチェックされていたときだけ前回のものを、それ以外は今日を表示する。
        Me.CheckBoxSetDate.Checked = (GetiniFile(SEC_TAISYOKU, KEY_SET_DATE) = "1")
        ' IniDate reads CheckBoxSetDate, so that box must be set on the line before.
        Me.TextBoxTaisyokuDate.Text = IniDate(KEY_TAISYOKU_DATE)
        Me.TextBoxHaikiDate.Text = IniDate(KEY_HAIKI_DATE)
    End Sub

    ''' <summary>
    ''' Returns the stored date in Japanese-era form, or today when the box is unchecked or the
    ''' stored text does not convert to a value above 0; today is built as yyyymmdd, that is year
    ''' times 10000 plus month times 100 plus day.
    ''' </summary>
    Private Function IniDate(ByVal key As String) As String
        Dim ymd As Integer = InputDateToInteger(GetiniFile(SEC_TAISYOKU, key))
        If Me.CheckBoxSetDate.Checked = False OrElse ymd <= 0 Then
            ymd = Today.Year * 10000 + Today.Month * 100 + Today.Day
        End If
        Return ConvertWarekiDate(ymd)
    End Function

    ''' <summary>
    ''' Runs for the button losing its check as well as the one gaining it, and the Checked settings
    ''' in Load trigger it, so the enabled states are correct from the start.
    ''' </summary>
    Private Sub RadioButtonMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTaisyokuDate.CheckedChanged, RadioButtonHaikiDate.CheckedChanged, RadioButtonTaisyokuList.CheckedChanged
        '選んだ条件の入力欄だけ使える
        Me.TextBoxTaisyokuDate.Enabled = Me.RadioButtonTaisyokuDate.Checked
        Me.TextBoxHaikiDate.Enabled = Me.RadioButtonHaikiDate.Checked
        Me.PanelListMode.Enabled = Me.RadioButtonTaisyokuList.Checked
    End Sub

    Private Sub FormSyokuinTaisyoku_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ESC は CancelButton（ButtonClose）が受ける
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Return moves focus to the next tab stop, wrapping from the last control back to the
            ' first.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTaisyokuDate.Enter, TextBoxHaikiDate.Enter
        Dim txt As TextBox = DirectCast(sender, TextBox)
        txt.SelectionLength = 0
        txt.SelectionStart = txt.Text.Length
        txt.BackColor = FOCUS_COLOR
    End Sub

    Private Sub TextBoxDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTaisyokuDate.Leave, TextBoxHaikiDate.Leave
        Dim txt As TextBox = DirectCast(sender, TextBox)
        Dim ymd As Integer = InputDateToInteger(txt.Text)
        ' Unreadable text is left as typed so the user can correct it; ButtonOk_Click rejects it
        ' later.
        If ymd > 0 Then
            '読めた日付は和暦で表示し直す
            txt.Text = ConvertWarekiDate(ymd)
        End If
        txt.BackColor = LOST_COLOR
    End Sub

    Private Sub TextBoxDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxTaisyokuDate.KeyPress, TextBoxHaikiDate.KeyPress
        If IsKeyDate(DirectCast(sender, TextBox), e.KeyChar) = vbNullChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Stays Nothing in list mode, which skips the date check below.
        Dim txt As TextBox = Nothing
        If Me.RadioButtonTaisyokuDate.Checked Then
            _haikiMode = enumHaikiMode.TaisyokuDate
            txt = Me.TextBoxTaisyokuDate
        ElseIf Me.RadioButtonHaikiDate.Checked Then
            _haikiMode = enumHaikiMode.HaikiDate
            txt = Me.TextBoxHaikiDate
        Else
            _haikiMode = enumHaikiMode.TaisyokuList
        End If
        ' Saved in every mode, so the order choice is remembered even when the list is not chosen.
        _listMode = If(Me.RadioButtonOrderHaiki.Checked, enumTaisyokuListMode.OrderHaiki, enumTaisyokuListMode.OrderTaisyoku)

        '日付チェック（退職者一覧は日付を使わない）
        If txt IsNot Nothing Then
            Dim ymd As Integer = InputDateToInteger(txt.Text)
            If ymd <= 0 Then
                txt.Focus()
                MessageBox.Show(Me, "日付を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' VB evaluates \ before Mod, so ymd \ 100 Mod 100 gives the middle two digits; for a
            ' yyyymmdd value the three parts are the year, month and day.
            _setDate = New Date(ymd \ 10000, ymd \ 100 Mod 100, ymd Mod 100)
        End If

        '次回のために条件を残す
        PutiniFile(SEC_TAISYOKU, KEY_TAISYOKU_MODE, CInt(_haikiMode).ToString)
        PutiniFile(SEC_TAISYOKU, KEY_TAISYOKU_LIST_MODE, CInt(_listMode).ToString)
        PutiniFile(SEC_TAISYOKU, KEY_SET_DATE, If(Me.CheckBoxSetDate.Checked, "1", "0"))
        ' Both date boxes are saved whatever the mode; text that does not convert stores a value
        ' not above 0, which IniDate replaces with today.
        PutiniFile(SEC_TAISYOKU, KEY_TAISYOKU_DATE, InputDateToInteger(Me.TextBoxTaisyokuDate.Text).ToString)
        PutiniFile(SEC_TAISYOKU, KEY_HAIKI_DATE, InputDateToInteger(Me.TextBoxHaikiDate.Text).ToString)

        '操作履歴（退職管理）
        Dim db As New ClassNumberDB
        db.NumberOpen()
        ' The operation log is written to the database before the form closes with OK.
        LogUser.OperationType = enumOperation.TaisyokuSyokuin
        LogUser.LogComment = ""
        SetLogUser(db.DBNumber, LogUser)
        db.NumberClose()

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
