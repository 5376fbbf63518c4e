Imports System.Reflection
Imports Xunit

''' <summary>
''' The dialogs that the jobs open, as the program joins them: the business-name question at start-up,
''' 退職者情報's choice reaching the retiree list, the staff search, backup and restore, and the server that
''' FormGensen keeps in S_SERVER.
''' </summary>
Public Class FormsTests
    Inherits KeepsConfigHome

    ''' <summary>
    ''' Picks out a message box by its type's name, so that WhenShown can close it or record that it
    ''' appeared.
    ''' </summary>
    Private Shared Function IsMessageBox(f As Form) As Boolean
        Return f.GetType.Name = "MessageBoxForm"
    End Function

    ' Starts FormMain on a DB_PN whose business name differs from the payroll's; the question goes to answer.
    Private Shared Function StartedWithAnotherBusinessName(folder As String, answer As Action(Of SerialNumber.FormMainJigyousyo)) As SerialNumber.FormMain
        ' PointIniAt runs before FormMain is created, so that the start-up below works on this
        ' folder's databases.
        PointIniAt(folder)
        ' Authority 3 with USER_DEL 0 is a working system user, so the login handler below gets
        ' through.
        Exec(folder, "DB_PN.MDB", "INSERT INTO M_USER (ID, USER_ID, USER_PASS, USER_NAME, USER_AUTH, USER_DEL) VALUES (1, 'kanri1', 'pass123', '管理', 3, 0)")
        ' '旧商事' differs from the payroll's '株式会社サンプル商事', as the first test asserts, and that
        ' difference is what makes start-up ask.
        Exec(folder, "DB_PN.MDB", "INSERT INTO M_JIGYOUSYO (ID, JIGYOUSYO_NAME) VALUES (1, '旧商事')")
        ' Both handlers are in place before main.Show. The question's handler is added only inside
        ' the login's handler, so the login is answered first and the question after it.
        WhenShown(Function(f) TypeOf f Is SerialNumber.FormLogin,
                  Sub(f)
                      Dim login = DirectCast(f, SerialNumber.FormLogin)
                      login.TextBoxUser.Text = "kanri1"
                      login.TextBoxPassword.Text = "pass123"
                      WhenShown(Function(g) TypeOf g Is SerialNumber.FormMainJigyousyo, Sub(g) answer(DirectCast(g, SerialNumber.FormMainJigyousyo)))
                      login.ButtonLogin.PerformClick()
                  End Sub)
        Dim main As New SerialNumber.FormMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    <Fact>
    Public Sub StartUpAsksAboutADifferentBusinessNameAndRenamesOnYes()
        Dim folder As String = NewTestDb()
        Dim asked As String = ""
        ' The two names the question compares are read before Yes is clicked: DB_PN's first, then
        ' the payroll's, giving "旧商事/株式会社サンプル商事".
        StartedWithAnotherBusinessName(folder, Sub(dlg)
                                                   asked = dlg.TextBoxMyNumberName.Text & "/" & dlg.TextBoxKyuyoName.Text
                                                   dlg.ButtonYes.PerformClick()
                                               End Sub).Dispose()
        Assert.Equal("旧商事/株式会社サンプル商事", asked)
        ' Yes overwrites M_JIGYOUSYO's name with the payroll's, and one row remains.
        Assert.Equal({"株式会社サンプル商事"}, Rows(folder, "DB_PN.MDB", "SELECT JIGYOUSYO_NAME FROM M_JIGYOUSYO"))
    End Sub

    <Fact>
    Public Sub CancelOnTheBusinessNameQuestionEndsTheProgramAsTheOtherCancelsDo()
        ' ButtonClose answers the question as a cancel, and FormMain is expected to be disposed by
        ' the time start-up returns.
        Dim main As SerialNumber.FormMain = StartedWithAnotherBusinessName(NewTestDb(), Sub(dlg) dlg.ButtonClose.PerformClick())
        Try
            Assert.True(main.IsDisposed)
        Finally
            main.Dispose()
            ' LoginCancel is a module member, so it is shared state that outlives this test. It is
            ' reset so that later tests in the same process can log in.
            SerialNumber.ModuleLogUser.LoginCancel = False
        End Try
    End Sub

    <Fact>
    Public Sub CancelOnTheDataChoiceEndsTheProgramBeforeTheLogin()
        Dim folder As String = NewTestDb()
        PointIniAt(folder)
        ' PN_COUNT=1 added to the ini makes start-up offer a data choice, which is then cancelled.
        IO.File.AppendAllLines(folder & "/evtarex/PN.ini", {"PN_COUNT=1"})
        Dim main As New SerialNumber.FormMain
        ' The choice and its notice are the only dialogs: no login follows.
        Answer(Sub()
                   main.Show()
                   Application.DoEvents()
               End Sub, Sub(choice) choice.Close(), Sub(notice) notice.Close())
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub RetireeConditionReachesTheListAndIsOfferedAgain()
        Dim folder As String = StaffDb()
        ' Shown modelessly so the test can fill the fields and press OK itself.
        Dim dlg As New SerialNumber.FormSyokuinTaisyoku
        dlg.Show()
        ' A date that is no date keeps the dialog open.
        Dim warned As Boolean = False
        WhenShown(AddressOf IsMessageBox, Sub(f)
                                              warned = True
                                              f.Close()
                                          End Sub)
        ' Month 13 and day 40 make this no date.
        dlg.TextBoxTaisyokuDate.Text = "R9.13.40"
        dlg.ButtonOk.PerformClick()
        Assert.True(warned)
        ' DialogResult None shows that OK returned without closing the dialog.
        Assert.Equal(DialogResult.None, dlg.DialogResult)

        ' H31.4.1 is 2019-04-01, as the list's label below spells it out.
        dlg.TextBoxTaisyokuDate.Text = "H31.4.1"
        dlg.CheckBoxSetDate.Checked = True
        dlg.ButtonOk.PerformClick()
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        dlg.Dispose()
        ' As FormMain.ButtonTaisyoku_Click hands the choice on: staff 4 retired 2019-03-31, staff 3 in 2026.
        Dim list As New SerialNumber.FormSyokuinTaisyokuList
        list.HaikiMode = dlg.HaikiMode
        list.SetDate = dlg.SetDate
        list.TaisyokuList = dlg.TaisyokuListMode
        list.Show()
        ' With the date set, only staff 4, retired 2019-03-31 and so before 2019-04-01, is listed.
        ' Staff 3, retiring in 2026, is not.
        Assert.Equal({4}, Ids(list.gridList, 1))
        Assert.Equal("退職日：2019年04月01日を基準に表示しています。", list.LabelKensakuJouken.Text)
        list.Close()
        ' The dialog and the list together leave exactly one R_LOG row, of type 20.
        Assert.Equal({"20"}, Rows(folder, "DB_PN.MDB", "SELECT LOG_TYPE FROM R_LOG"))

        ' The next time the same mode and date come back; the full list by disposal date lists both.
        dlg = New SerialNumber.FormSyokuinTaisyoku
        dlg.Show()
        Assert.True(dlg.RadioButtonTaisyokuDate.Checked)
        Assert.Equal("H 31. 4. 1", dlg.TextBoxTaisyokuDate.Text)
        dlg.RadioButtonTaisyokuList.Checked = True
        ' The full list ignores the date. Ordered by disposal date, it puts staff 4 before staff
        ' 3.
        dlg.RadioButtonOrderHaiki.Checked = True
        dlg.ButtonOk.PerformClick()
        list = New SerialNumber.FormSyokuinTaisyokuList
        list.HaikiMode = dlg.HaikiMode
        list.SetDate = dlg.SetDate
        list.TaisyokuList = dlg.TaisyokuListMode
        dlg.Dispose()
        list.Show()
        Assert.Equal({4, 3}, Ids(list.gridList, 1))
        list.Close()
    End Sub

    <Fact>
    Public Sub SearchFindsOneStaffByKanaOrIdWithTheBirthday()
        StaffDb()
        Using search As New SerialNumber.FormSyokuinSearch
            search.Show()
            ' Hiragana finds the payroll's half-width kana.
            search.TextBoxSearch.Text = "たかはし"
            search.ButtonSearch.PerformClick()
            search.ButtonOk.PerformClick()
            Assert.Equal(DialogResult.OK, search.DialogResult)
            ' OK is pressed without picking a row, and the one hit's ID and birthday are handed
            ' back.
            Assert.Equal(4, search.SyokuinID)
            Assert.Equal(#2/10/1975#, search.BirthDay)
            ' A digit string searches by ID. '2' yields only staff 2 in the grid's first column.
            search.TextBoxSearch.Text = "2"
            search.ButtonSearch.PerformClick()
            Assert.Equal({2}, Ids(search.gridList, 0))
        End Using
    End Sub

    <Fact>
    Public Sub BackupRestoresTheDatabaseAndNeverCopiesItOntoItself()
        Dim folder As String = NewTestDb()
        Using dlg As New SerialNumber.FormHosyuDailog
            ' Backup, then an insert, then restore. An empty M_USER shows that the copy replaced
            ' the database and undid the insert.
            dlg.Backup(folder & "/backup.mdb")
            Exec(folder, "DB_PN.MDB", "INSERT INTO M_USER (ID, USER_ID) VALUES (1, 'after')")
            dlg.Restore(folder & "/backup.mdb")
            Assert.Empty(Rows(folder, "DB_PN.MDB", "SELECT * FROM M_USER"))

            ' The size is taken before the two refused calls, to show that the file is left as it
            ' was.
            Dim size As Long = New IO.FileInfo(folder & "/DB_PN.MDB").Length
            Assert.Throws(Of IO.IOException)(Sub() dlg.Restore(folder & "/DB_PN.MDB"))
            ' The target differs from the database's path only in separator and letter case, and
            ' is still refused as the same file.
            Assert.Throws(Of IO.IOException)(Sub() dlg.Backup(folder & "\db_pn.mdb"))
            Assert.Equal(size, New IO.FileInfo(folder & "/DB_PN.MDB").Length)
        End Using
    End Sub

    <Fact>
    Public Sub PreviousYearFolderBesideThePayrollIsOfferedWhateverTheCaseOfItsFiles()
        Dim folder As String = NewTestDb()
        ' With the payroll month at 2026-12, 2025 is the previous year, and a folder of that name
        ' beside the payroll is offered.
        SerialNumber.ModuleShare.DefaultKyuyoMonth = 202612
        IO.Directory.CreateDirectory(folder & "/2025")
        ' The payroll's three databases are copied into the year folder, which is what makes it
        ' offerable.
        For Each name As String In {"KYUUYO.MDB", "SYOKUIN.MDB", "KIHON.MDB"}
            IO.File.Copy(folder & "/" & name, folder & "/2025/" & name)
        Next
        Using gensen As New SerialNumber.FormGensen
            gensen.Show()
            ' Items are compared by their text: the current year first, then the year found.
            Assert.Equal({"現在処理年　源泉徴収票", "2025年　源泉徴収票"}, gensen.ComboBoxSelectData.Items.Cast(Of Object).Select(Function(i) i.ToString))
        End Using
    End Sub

    <Fact>
    Public Sub ServerChosenInTheDialogIsKeptInSServer()
        Dim folder As String = NewTestDb()
        Dim warned As Boolean = False
        ' Registered before the click, because the server dialog opens inside ButtonServer_Click.
        WhenShown(Function(f) TypeOf f Is SerialNumber.FormGensenServer,
                  Sub(f)
                      Dim dlg = DirectCast(f, SerialNumber.FormGensenServer)
                      ' With a new database, the dialog starts at 127.0.0.1.
                      Assert.Equal("127.0.0.1", dlg.TextBoxIpAddr.Text)
                      ' An address that is none keeps the dialog open.
                      WhenShown(AddressOf IsMessageBox, Sub(m)
                                                            warned = True
                                                            m.Close()
                                                        End Sub)
                      ' 999 is over 255, so the address is refused, and the message handler sets
                      ' warned.
                      dlg.TextBoxIpAddr.Text = "999.1.1.1"
                      dlg.ButtonOk.PerformClick()
                      dlg.TextBoxIpAddr.Text = "127.0.0.2"
                      dlg.TextBoxServerName.Text = "PN-SERVER"
                      dlg.ButtonOk.PerformClick()
                  End Sub)
        Using gensen As New SerialNumber.FormGensen
            ' The click handler is invoked by reflection on a form that is never shown.
            GetType(SerialNumber.FormGensen).GetMethod("ButtonServer_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(gensen, {Nothing, EventArgs.Empty})
        End Using
        Assert.True(warned)
        ' S_SERVER holds a single row: ID 1, the address and the server name.
        Assert.Equal({"1|127.0.0.2|PN-SERVER"}, Rows(folder, "DB_PN.MDB", "SELECT * FROM S_SERVER"))
    End Sub

End Class
