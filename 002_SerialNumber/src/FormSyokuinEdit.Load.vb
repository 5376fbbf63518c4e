' Loads one employee's record into the edit form when it opens, using _syokuinID and _birthDay as
' the key. The Load handler sets up the controls, fills the combo lists and grid columns, and
' opens the shared DB_NUMBER connection. It then calls ViewSyokuin, ViewMyNumber and ViewKazoku in
' turn, and each one reads by that same key through OleDb positional parameters. The combos and
' columns must exist before these calls, because SetComboIndex and SetComboBoxCell turn stored
' codes into items by matching each item's Data value. Stored My Number values are decrypted as
' they are read, and users at or below GeneralUser see them masked and locked. The form's opening
' is then logged.
Partial Public Class FormSyokuinEdit
    Inherits System.Windows.Forms.Form


#Region "フォーム・データグリッドイベント"
    'フォームロード
    Private Sub FormSyokuinEdit_Load(sender As Object, _
                                     e As EventArgs) _
                                     Handles MyBase.Load

        ComboBoxKakunin.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ComboBoxIdent.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ComboBoxHaigusyaRoujinKubun.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ComboBoxHaigusyaSyougai.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ComboBoxHaigusyaDoukyo.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid

        EnableDoubleBuffering(gridKazoku)

        ' ControlClear runs before the lists are filled and any data is read, so it cannot wipe
        ' anything loaded further down.
        ControlClear(Me)

        HaigusyaTokubetuEnable(True, False)

        ' LabelDigit starts empty and is shown only for the one login checked here. Every other
        ' user has it hidden.
        LabelDigit.Text = ""
        If (LogUser.UserID = "evtarex" AndAlso LogUser.Password = "<password>") Then
            LabelDigit.Visible = True
        Else
            LabelDigit.Visible = False
        End If

        ' HaigusyaYomiConv holds the ImeYomiConversion that ties the spouse name box to its
        ' furigana box. Keeping it in a field keeps it referenced for as long as the form lives.
        HaigusyaYomiConv = New SerialNumber.ImeComposition.ImeYomiConversion(TextBoxHaigusyaName, TextBoxHaigusyaFurigana)

        'データグリッドビューの色指定
        defaultCellStyle = New DataGridViewCellStyle

        ' These two styles are kept in fields for use on grid cells. defaultCellStyle is left
        ' unset, and mouseCellStyle has the window background with FOCUS_COLOR as the selection
        ' colour.
        mouseCellStyle = New DataGridViewCellStyle
        mouseCellStyle.BackColor = SystemColors.Window
        mouseCellStyle.SelectionBackColor = FOCUS_COLOR

        ' All five combos must be filled before ViewMyNumber runs. SetComboIndex searches their
        ' items, so an empty list leaves every selection at -1.
        SetComboNumberKakunin(ComboBoxKakunin)

        '身元が確認できる書類の種類
        SetComboMimotoKakunin(ComboBoxIdent)

        '配偶者の老人区分
        SetComboHaigusyaRoujinKubun(ComboBoxHaigusyaRoujinKubun)

        '配偶者の障害
        SetComboSyougai(ComboBoxHaigusyaSyougai)

        '配偶者の同居
        SetComboDoukyo(ComboBoxHaigusyaDoukyo)

        'データグリッドビューの列設定
        SetGridKazokuColumns()
        ' Mono paints no text in a text cell lower than the cell font's line, and the font standing in for
        ' MS UI Gothic here is taller than the designer's 21 px (12 + 9 on Windows): rows are sized to the
        ' font. Mono's Rows.Clear also keeps the entry row InitializeComponent made (21 px, plain combo cells
        ' whose "" fails the save), so it is made anew from the template and the columns set above.
        gridKazoku.RowTemplate.Height = gridKazoku.DefaultCellStyle.Font.Height + 9
        ' Turning AllowUserToAddRows off drops the existing entry row. Turning it back on makes a
        ' fresh one from the resized template and the current columns.
        gridKazoku.AllowUserToAddRows = False
        gridKazoku.AllowUserToAddRows = True

        ' DB_NUMBER is reused when it already exists and is reopened only if its connection is
        ' closed. Otherwise it is created and opened here. All three View methods below need the
        ' connection open.
        If IsNothing(DB_NUMBER) = False Then
            If DB_NUMBER.DBNumber.State = ConnectionState.Closed Then
                DB_NUMBER.NumberOpen()
            End If
        Else
            DB_NUMBER = New ClassNumberDB
            DB_NUMBER.NumberOpen()
        End If

        ' The return value of ViewSyokuin is ignored. If no row is found, its labels are emptied,
        ' a message is shown, and loading still goes on.
        ViewSyokuin()

        ' If ViewMyNumber finds no row, it clears gridKazoku. ViewKazoku then clears the grid
        ' again and fills it from M_SYOKUIN_KAZOKU, so the grid always ends up holding only the
        ' stored family rows.
        ViewMyNumber()

        ViewKazoku()

        ' Users at or below GeneralUser get both My Number boxes masked with '*' and disabled, the
        ' grid's My Number column made read-only, and printing turned off. Setting PasswordChar to
        ' Nothing makes it the null character, which shows the text unmasked.
        If LogUser.UserAuth <= enumUserAuth.GeneralUser Then
            TextBoxSyokuinMyNumber.PasswordChar = "*"c
            TextBoxSyokuinMyNumber.Enabled = False
            TextBoxHaigusyaMyNumber.PasswordChar = "*"c
            TextBoxHaigusyaMyNumber.Enabled = False
            gridKazoku.Columns(enumGridKazoku.MyNumber).ReadOnly = True
            ButtonPrint.Enabled = False
        Else
            TextBoxSyokuinMyNumber.PasswordChar = Nothing
            TextBoxSyokuinMyNumber.Enabled = True
            TextBoxHaigusyaMyNumber.PasswordChar = Nothing
            gridKazoku.Columns(enumGridKazoku.MyNumber).ReadOnly = False
            ButtonPrint.Enabled = True
        End If

        ' The log comment takes LabelSyokuinName.Text, which ViewSyokuin filled. It is empty if no
        ' employee row was found.
        LogUser.OperationType = enumOperation.OpenSyokuin
        LogUser.LogComment = LabelSyokuinName.Text
        SetLogUser(DB_NUMBER.DBNumber, LogUser)

    End Sub

    'M_SYOKUINテーブルから読み込む
    Private Function ViewSyokuin() As Boolean

        ' Reads the employee's fixed details into labels and returns True only when a matching row
        ' exists. OleDb ignores the parameter names, so the order of the Add calls must match the
        ' order of the ? marks.
        Dim Command As OleDb.OleDbCommand = Nothing
        Dim DataReader As OleDb.OleDbDataReader = Nothing
        Dim SqlString As New System.Text.StringBuilder

        SqlString.AppendLine("SELECT")
        SqlString.AppendLine("  SYOKUIN_ID,")
        SqlString.AppendLine("  SYOKUIN_NAME,")
        SqlString.AppendLine("  SEX,")
        SqlString.AppendLine("  BIRTH_DAY,")
        SqlString.AppendLine("  NYUSYOKU_DATE,")
        SqlString.AppendLine("  TAISYOKU_DATE")
        SqlString.AppendLine("FROM")
        SqlString.AppendLine("  M_SYOKUIN")
        SqlString.AppendLine("WHERE")
        SqlString.AppendLine("  SYOKUIN_ID = ?")
        SqlString.AppendLine("  AND BIRTH_DAY = ?")

        Command = New OleDb.OleDbCommand(SqlString.ToString, DB_NUMBER.DBNumber)
        Command.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
        Command.Parameters.Add("@BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
        ' ExecuteReader runs before the Try. The Finally below closes the reader on both branches,
        ' including the early Returns.
        DataReader = Command.ExecuteReader
        Try
            If DataReader.Read Then
                LabelSyokuinID.Text = DataReader("SYOKUIN_ID").ToString
                LabelSyokuinName.Text = DataReader("SYOKUIN_NAME").ToString
                LabelSyokuinSex.Text = CInt(DataReader("SEX")).ToString
                ' IsDate fails on DBNull, so a missing date leaves its label empty instead of
                ' going to ConvertWarekiDate.
                If IsDate(DataReader("BIRTH_DAY")) = True Then
                    LabelSyokuinBirthDay.Text = ConvertWarekiDate(DataReader("BIRTH_DAY"), True, False)
                Else
                    LabelSyokuinBirthDay.Text = ""
                End If
                If IsDate(DataReader("NYUSYOKU_DATE")) = True Then
                    LabelNyusyokuDate.Text = ConvertWarekiDate(DataReader("NYUSYOKU_DATE"), True, False)
                Else
                    LabelNyusyokuDate.Text = ""
                End If
                If IsDate(DataReader("TAISYOKU_DATE")) = True Then
                    LabelTaisyokuDate.Text = ConvertWarekiDate(DataReader("TAISYOKU_DATE"), True, False)
                Else
                    LabelTaisyokuDate.Text = ""
                End If
                Return True
            Else
                LabelSyokuinID.Text = ""
                LabelSyokuinName.Text = ""
                LabelSyokuinSex.Text = ""
                LabelSyokuinBirthDay.Text = ""
                LabelNyusyokuDate.Text = ""
                LabelTaisyokuDate.Text = ""
                MessageBox.Show(Me, "職員情報が取得できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Finally
            DataReader.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns the index of the first item whose Data equals ID, or -1 if none matches. Assigning
    ''' -1 to SelectedIndex clears the selection. For example, with items whose Data is 1, 2 and 5,
    ''' an ID of 5 gives 2 and an ID of 3 gives -1. Every item must be a ComboItem, because each one
    ''' is cast on the way in.
    ''' </summary>
    Private Function SetComboIndex(ByVal cmb As ComboBox, _
                                   ByVal ID As Integer) As Integer

        Dim rtnIndex As Integer = -1
        Dim item As ComboItem
        For Index As Integer = 0 To cmb.Items.Count - 1
            item = cmb.Items.Item(Index)
            If item.Data = ID Then
                rtnIndex = Index
                Exit For
            End If
        Next

        Return rtnIndex

    End Function

    'M_SYOKUINテーブルから読み込む
    Private Sub ViewMyNumber()

        ' Reads the My Number, identity check and spouse sections from the same M_SYOKUIN row.
        ' SELECT * is used because many columns are needed, so every column named below must exist
        ' in the table.
        Dim Command As OleDb.OleDbCommand = Nothing
        Dim DataReader As OleDb.OleDbDataReader = Nothing
        Dim SqlString As New System.Text.StringBuilder

        SqlString.AppendLine("SELECT")
        SqlString.AppendLine("  *")
        SqlString.AppendLine("FROM")
        SqlString.AppendLine("  M_SYOKUIN")
        SqlString.AppendLine("WHERE")
        SqlString.AppendLine("  SYOKUIN_ID = ?")
        SqlString.AppendLine("  AND BIRTH_DAY = ?")

        Command = New OleDb.OleDbCommand(SqlString.ToString, DB_NUMBER.DBNumber)
        Command.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
        Command.Parameters.Add("@BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
        DataReader = Command.ExecuteReader
        Try
            If DataReader.Read Then
                ' An empty stored value means no number is held, so decryption is skipped and the
                ' box is emptied (元に戻す reloads over what was typed).
                If DataReader("MY_NUMBER").ToString <> "" Then
                    TextBoxSyokuinMyNumber.Text = ClassEncrypt.DecryptString(DataReader("MY_NUMBER").ToString)
                Else
                    TextBoxSyokuinMyNumber.Text = ""
                End If
                ' Only a numeric 1 selects RadioButtonHaiki. Null or any other value selects
                ' RadioButtonHaikiNone.
                If IsNumeric(DataReader("HAIKI_YOTEI")) AndAlso _
                    CInt(DataReader("HAIKI_YOTEI")) = 1 Then
                    RadioButtonHaiki.Checked = True
                Else
                    RadioButtonHaikiNone.Checked = True
                End If
                If IsDate(DataReader("HAIKI_YOTEI_DATE")) = True Then
                    ' Unlike the other dates, this one is shown through the plain Date-to-String
                    ' conversion, which follows the current culture, not ConvertWarekiDate.
                    TextBoxHaikiDate.Text = CDate(DataReader("HAIKI_YOTEI_DATE"))
                Else
                    TextBoxHaikiDate.Text = ""
                End If
                If IsNumeric(DataReader("NUMBER_KAKUNIN_NO")) = True Then
                    ComboBoxKakunin.SelectedIndex = SetComboIndex(ComboBoxKakunin, CInt(DataReader("NUMBER_KAKUNIN_NO")))
                Else
                    ComboBoxKakunin.SelectedIndex = -1
                End If
                ' The panel and its controls are disabled first, so only the NoMibunSyoumei branch
                ' below turns them back on. Every other value, and a null code, leaves them off.
                PanelNoMimotoKakunin.Enabled = False
                MimotoEnable(False)
                If IsNumeric(DataReader("MIMOTO_KAKUNIN_NO_1")) = True Then
                    ComboBoxIdent.SelectedIndex = SetComboIndex(ComboBoxIdent, CInt(DataReader("MIMOTO_KAKUNIN_NO_1")))
                    ' A code of Sonota loads the free-text document name. NoMibunSyoumei loads the
                    ' five check boxes instead. Any other code empties the free text.
                    If CInt(DataReader("MIMOTO_KAKUNIN_NO_1")) = enumMimotoKakunin.Sonota Then
                        TextBoxMimotoSonota.Text = DataReader("MIMOTO_KAKUNIN_1").ToString
                    ElseIf CInt(DataReader("MIMOTO_KAKUNIN_NO_1")) = enumMimotoKakunin.NoMibunSyoumei Then
                        PanelNoMimotoKakunin.Enabled = True
                        MimotoEnable(True)

                        ' Each of these check boxes is ticked only by a numeric 1 in its column.
                        ' Null or any other value leaves it unticked.
                        If IsNumeric(DataReader("MIMOTO_KAKUNIN_2_1")) AndAlso _
                            CInt(DataReader("MIMOTO_KAKUNIN_2_1")) = 1 Then
                            CheckBoxKenkouHoken.Checked = True
                        Else
                            CheckBoxKenkouHoken.Checked = False
                        End If

                        If IsNumeric(DataReader("MIMOTO_KAKUNIN_2_2")) AndAlso _
                            CInt(DataReader("MIMOTO_KAKUNIN_2_2")) = 1 Then
                            CheckBoxJuminHyou.Checked = True
                        Else
                            CheckBoxJuminHyou.Checked = False
                        End If

                        If IsNumeric(DataReader("MIMOTO_KAKUNIN_2_3")) AndAlso _
                            CInt(DataReader("MIMOTO_KAKUNIN_2_3")) = 1 Then
                            CheckBoxNenkin.Checked = True
                        Else
                            CheckBoxNenkin.Checked = False
                        End If

                        If IsNumeric(DataReader("MIMOTO_KAKUNIN_2_4")) AndAlso _
                            CInt(DataReader("MIMOTO_KAKUNIN_2_4")) = 1 Then
                            CheckBoxKouki.Checked = True
                        Else
                            CheckBoxKouki.Checked = False
                        End If

                        ' The comment text is loaded only when its check box column is 1.
                        ' Otherwise the text box is emptied, so text never shows beside an
                        ' unticked box.
                        If IsNumeric(DataReader("MIMOTO_KAKUNIN_2_10")) AndAlso _
                            CInt(DataReader("MIMOTO_KAKUNIN_2_10")) = 1 Then
                            CheckBoxMimotoSonota.Checked = True
                            TextBoxMikakuninSonota.Text = DataReader("MIMOTO_KAKUNIN_2_COMMENT").ToString
                        Else
                            CheckBoxMimotoSonota.Checked = False
                            TextBoxMikakuninSonota.Text = ""
                        End If

                    Else
                        TextBoxMimotoSonota.Text = ""
                    End If
                Else
                    ComboBoxIdent.SelectedIndex = -1
                    TextBoxMimotoSonota.Text = ""
                End If
                TextBoxMikakuninRiyu.Text = DataReader("NUMBER_MIKAKUNIN").ToString

                ' A non-numeric value becomes 0 and is then matched like any other number. A value
                ' that fits none of the five cases falls to Case Else, which also selects
                ' RadioButtonNoHaigusya.
                Select Case If(IsNumeric(DataReader("HAIGUSYA_KOUJO")), _
                               CInt(DataReader("HAIGUSYA_KOUJO")), 0)
                    Case enumHaigusyaKoujo.None
                        RadioButtonNoHaigusya.Checked = True
                    Case enumHaigusyaKoujo.NoHaigusyaKoujo
                        RadioButtonNoneHaigusyaKoujo.Checked = True
                    Case enumHaigusyaKoujo.HaigusyaKoujo
                        RadioButtonHaigusyaKoujo.Checked = True
                    Case enumHaigusyaKoujo.TokubetsuKoujo
                        RadioButtonHaigusyaTokubetsu.Checked = True
                    Case enumHaigusyaKoujo.DouituSeikei
                        RadioButtonHaigusyaDouitu.Checked = True
                    Case Else
                        RadioButtonNoHaigusya.Checked = True
                End Select

                TextBoxHaigusyaName.Text = DataReader("HAIGUSYA_NAME").ToString
                TextBoxHaigusyaFurigana.Text = DataReader("HAIGUSYA_FURIGANA").ToString
                ' A null value empties the field, so 元に戻す leaves nothing of what was typed.
                If IsDate(DataReader("HAIGUSYA_BIRTH_DAY")) = True Then
                    TextBoxHaigusyaBirthDay.Text = ConvertWarekiDate(DataReader("HAIGUSYA_BIRTH_DAY"), True, False)
                Else
                    TextBoxHaigusyaBirthDay.Text = ""
                End If
                ' Each code goes through its own index helper. A null or non-numeric value clears
                ' the selection with -1.
                If IsNumeric(DataReader("HAIGUSYA_ROUJIN")) = True Then
                    ComboBoxHaigusyaRoujinKubun.SelectedIndex = SetComboHaigusyaRoujinIndex(CInt(DataReader("HAIGUSYA_ROUJIN")))
                Else
                    ComboBoxHaigusyaRoujinKubun.SelectedIndex = -1
                End If
                If IsNumeric(DataReader("HAIGUSYA_SYOUGAI")) = True Then
                    ComboBoxHaigusyaSyougai.SelectedIndex = SetComboSyougaiIndex(CInt(DataReader("HAIGUSYA_SYOUGAI")))
                Else
                    ComboBoxHaigusyaSyougai.SelectedIndex = -1
                End If
                If IsNumeric(DataReader("HAIGUSYA_DOUKYO")) = True Then
                    ComboBoxHaigusyaDoukyo.SelectedIndex = SetComboDoukyoIndex(CInt(DataReader("HAIGUSYA_DOUKYO")))
                Else
                    ComboBoxHaigusyaDoukyo.SelectedIndex = -1
                End If

                If DataReader("HAIGUSYA_MY_NUMBER").ToString <> "" Then
                    TextBoxHaigusyaMyNumber.Text = ClassEncrypt.DecryptString(DataReader("HAIGUSYA_MY_NUMBER").ToString)
                Else
                    TextBoxHaigusyaMyNumber.Text = ""
                End If

                ' Only a numeric 1 ticks the non-resident box. Null, non-numeric or any other
                ' number leaves it unticked.
                If IsNumeric(DataReader("HAIGUSYA_HI_KYOJU")) = True Then
                    If CInt(DataReader("HAIGUSYA_HI_KYOJU")) = 1 Then
                        CheckBoxHaigusyaHikyoju.Checked = True
                    Else
                        CheckBoxHaigusyaHikyoju.Checked = False
                    End If
                Else
                    CheckBoxHaigusyaHikyoju.Checked = False
                End If

                ' A null NEW_RECORD is read as 1. Otherwise the stored number is kept as it is.
                NewRecord = If(IsDBNull(DataReader("NEW_RECORD")), _
                               1, _
                               CInt(DataReader("NEW_RECORD")))

            Else
                ' When no row matches, every section is reset and the spouse section is disabled.
                ' The family grid is cleared too, though ViewKazoku refills it straight
                ' afterwards.
                TextBoxSyokuinMyNumber.Clear()
                ComboBoxKakunin.SelectedIndex = -1
                ComboBoxIdent.SelectedIndex = -1
                TextBoxMimotoSonota.Text = ""
                PanelNoMimotoKakunin.Enabled = False
                MimotoEnable(False)
                TextBoxMikakuninRiyu.Text = ""
                RadioButtonNoHaigusya.Checked = True
                HaigusyaEnable(False)
                TextBoxHaigusyaName.Text = ""
                TextBoxHaigusyaFurigana.Text = ""
                TextBoxHaigusyaBirthDay.Text = ""
                ComboBoxHaigusyaRoujinKubun.SelectedIndex = -1
                ComboBoxHaigusyaSyougai.SelectedIndex = -1
                ComboBoxHaigusyaDoukyo.SelectedIndex = -1
                TextBoxHaigusyaMyNumber.Text = ""
                gridKazoku.Rows.Clear()
            End If
        Finally
            DataReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks through the column's items for one whose Data equals ID. It returns a new
    ''' ComboCellItem with the same Text and Data and an empty third argument, or Nothing when no
    ''' item matches.
    ''' </summary>
    Public Function SetComboBoxCell(ByVal ID As Integer, _
                                    ByVal ComboColumn As DataGridViewComboBoxColumn) As ComboCellItem

        Dim rtdItem As ComboCellItem = Nothing

        ' TypeOf is False for Nothing, so a Nothing column returns Nothing without looping.
        If TypeOf ComboColumn Is DataGridViewComboBoxColumn Then
            For Each Item As ComboCellItem In ComboColumn.Items
                If Item.Data = ID Then
                    rtdItem = New ComboCellItem(Item.Text, Item.Data, "")
                    Exit For
                End If
            Next
        End If

        Return rtdItem

    End Function

    'データーベースから読み込み
    Private Sub ViewKazoku()

        ' Painting is switched off before the rows are rebuilt. The outer Finally switches it back
        ' on and refreshes the grid, even if the query or a row fails.
        SetRedraw(gridKazoku.Handle, 0)
        Try

            ' The old rows are dropped first, so calling this again replaces the grid's contents
            ' instead of appending to them.
            gridKazoku.Rows.Clear()
            Dim SqlString As New System.Text.StringBuilder
            SqlString.AppendLine("SELECT")
            SqlString.AppendLine("  *")
            SqlString.AppendLine("FROM")
            SqlString.AppendLine("  M_SYOKUIN_KAZOKU")
            SqlString.AppendLine("WHERE")
            SqlString.AppendLine("  SYOKUIN_ID = ?")
            SqlString.AppendLine("  AND SYOKUIN_BIRTH_DAY = ?")
            ' Ordering by KAZOKU_NO keeps the grid rows in their stored order.
            SqlString.AppendLine("ORDER BY")
            SqlString.AppendLine("  KAZOKU_NO")

            Dim Command As New OleDb.OleDbCommand(SqlString.ToString, DB_NUMBER.DBNumber)
            Command.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
            Command.Parameters.Add("@SYOKUIN_BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
            Dim DataReader As OleDb.OleDbDataReader = Command.ExecuteReader
            Try

                Do While DataReader.Read
                    'SQLから読み込み
                    Dim row As New DataGridViewRow
                    ' CreateCells makes one cell for each column gridKazoku has now. That is why
                    ' SetGridKazokuColumns must run first, so the enumGridKazoku indexes line up
                    ' with the cells.
                    row.CreateCells(gridKazoku)

                    ' Cells 0 and 8 hold True or False (Mono's check box cell reads only a Boolean: 1 showed
                    ' unchecked and became False when the cell was entered). Anything but a numeric 1 is False.
                    If IsNumeric(DataReader("KAZOKU_TAISYOUGAI")) = True AndAlso _
                        CInt(DataReader("KAZOKU_TAISYOUGAI")) = 1 Then
                        row.Cells(enumGridKazoku.TaisyouGai).Value = True
                    Else
                        row.Cells(enumGridKazoku.TaisyouGai).Value = False
                    End If

                    row.Cells(enumGridKazoku.Name).Value = DataReader("KAZOKU_NAME").ToString
                    row.Cells(enumGridKazoku.Furigana).Value = DataReader("KAZOKU_FURIGANA").ToString

                    If IsDate(DataReader("KAZOKU_BIRTH_DAY")) = True Then
                        row.Cells(enumGridKazoku.BirthDay).Value = ConvertWarekiDate(DataReader("KAZOKU_BIRTH_DAY"), True, False)
                    Else
                        row.Cells(enumGridKazoku.BirthDay).Value = Nothing
                    End If

                    row.Cells(enumGridKazoku.TudukiGara).Value = DataReader("KAZOKU_TUDUKI").ToString

                    ' The code must be from 0 to one less than FuyouKubunList.Count before a
                    ' lookup is tried. With four entries, for example, a stored 4 leaves the cell
                    ' Nothing, while 2 is looked up by Data and can still come back Nothing if no
                    ' item has that Data.
                    If IsNumeric(DataReader("KAZOKU_FUYOU")) = True AndAlso _
                        CInt(DataReader("KAZOKU_FUYOU")) >= 0 AndAlso _
                        CInt(DataReader("KAZOKU_FUYOU")) < FuyouKubunList.Count Then
                        row.Cells(enumGridKazoku.FuyouKubun).Value = SetComboBoxCell(CInt(DataReader("KAZOKU_FUYOU")), gridKazoku.Columns(enumGridKazoku.FuyouKubun))
                    Else
                        row.Cells(enumGridKazoku.FuyouKubun).Value = Nothing
                    End If


                    ' The same range check is made against SyougaiList and, below, DoukyoList. An
                    ' out-of-range, negative, null or non-numeric code leaves the cell empty.
                    If IsNumeric(DataReader("KAZOKU_SYOUGAI")) = True AndAlso _
                        CInt(DataReader("KAZOKU_SYOUGAI")) >= 0 AndAlso _
                        CInt(DataReader("KAZOKU_SYOUGAI")) < SyougaiList.Count Then
                        row.Cells(enumGridKazoku.Syougai).Value = SetComboBoxCell(CInt(DataReader("KAZOKU_SYOUGAI")), gridKazoku.Columns(enumGridKazoku.Syougai))
                    Else
                        row.Cells(enumGridKazoku.Syougai).Value = Nothing
                    End If

                    If IsNumeric(DataReader("KAZOKU_DOUKYO")) = True AndAlso _
                        CInt(DataReader("KAZOKU_DOUKYO")) >= 0 AndAlso _
                        CInt(DataReader("KAZOKU_DOUKYO")) < DoukyoList.Count Then
                        row.Cells(enumGridKazoku.Doukyo).Value = SetComboBoxCell(CInt(DataReader("KAZOKU_DOUKYO")), gridKazoku.Columns(enumGridKazoku.Doukyo))
                    Else
                        row.Cells(enumGridKazoku.Doukyo).Value = Nothing
                    End If

                    If IsNumeric(DataReader("KAZOKU_HI_KYOJU")) = True AndAlso _
                        CInt(DataReader("KAZOKU_HI_KYOJU")) = 1 Then
                        row.Cells(enumGridKazoku.HiKyojusya).Value = True
                    Else
                        row.Cells(enumGridKazoku.HiKyojusya).Value = False
                    End If

                    ' An empty stored value skips decryption and leaves the cell as an empty
                    ' string.
                    If DataReader("KAZOKU_MY_NUMBER").ToString <> "" Then
                        row.Cells(enumGridKazoku.MyNumber).Value = ClassEncrypt.DecryptString(DataReader("KAZOKU_MY_NUMBER").ToString)
                    Else
                        row.Cells(enumGridKazoku.MyNumber).Value = ""
                    End If

                    gridKazoku.Rows.Add(row)
                Loop
            Finally
                DataReader.Close()
            End Try
        Finally
            SetRedraw(gridKazoku.Handle, 1)
            gridKazoku.Refresh()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when TableName holds a row for the current employee key. The table name goes
    ''' straight into the SQL text, since a table name cannot be bound as a parameter, so it must
    ''' name a table that has both SYOKUIN_ID and BIRTH_DAY columns.
    ''' </summary>
    Private Function SyokuinExists(ByVal TableName As String) As Boolean

        Dim fExists As Boolean = False

        Dim Command As OleDb.OleDbCommand = Nothing
        Dim DataReader As OleDb.OleDbDataReader = Nothing
        Dim SqlString As New System.Text.StringBuilder
        SqlString.AppendLine("SELECT")
        SqlString.AppendLine("  SYOKUIN_ID")
        SqlString.AppendLine("FROM")
        SqlString.AppendLine(TableName)
        SqlString.AppendLine("WHERE")
        SqlString.AppendLine("  SYOKUIN_ID = ?")
        SqlString.AppendLine("  AND BIRTH_DAY = ?")

        Command = New OleDb.OleDbCommand(SqlString.ToString, DB_NUMBER.DBNumber)
        Command.Parameters.AddWithValue("@SYOKUIN_ID", _syokuinID)
        Command.Parameters.Add("@BIRTH_DAY", OleDb.OleDbType.Date).Value = _birthDay
        DataReader = Command.ExecuteReader
        Try
            ' HasRows only tells whether a row exists. No row is read.
            fExists = DataReader.HasRows
        Finally
            DataReader.Close()
        End Try

        Return fExists

    End Function

    'キャンセルボタン
    Private Sub ButtonClose_Click(sender As Object, _
                                  e As EventArgs) _
                                  Handles ButtonClose.Click

        ' Nothing is written to the database here. The button simply closes the form.
        Me.Close()

    End Sub


#End Region

End Class
