Imports System.Reflection
Imports Xunit
Imports SerialNumber

''' <summary>
''' 事業所情報, ユーザー情報 with its last-system-user rule, the first user's registration at start-up, the
''' maintenance dialog that the title opens, and the exit, each driven through the program's own forms.
''' </summary>
Public Class JobsTests
    Inherits KeepsConfigHome

    ' Answers FormLogin.
    Private Shared Function Login(user As String, pass As String) As Action(Of Form)
        ' The returned handler fills FormLogin and clicks it, so one helper serves each login
        ' within an Answer sequence.
        Return Sub(f)
                   Dim dlg = DirectCast(f, FormLogin)
                   dlg.TextBoxUser.Text = user
                   dlg.TextBoxPassword.Text = pass
                   dlg.ButtonLogin.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Calls one of Control's protected On… methods by reflection, raising a key press or
    ''' double-click without real input.
    ''' </summary>
    Private Shared Sub Raise(target As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' As a double-click on a row of the user grid.
    Private Shared Sub PickUser(list As FormUserList, row As Integer)
        ' The current cell is moved onto the row before the handler runs, as a real double-click
        ' would do.
        list.gridList.CurrentCell = list.gridList.Rows(row).Cells(1)
        GetType(FormUserList).GetMethod("gridList_CellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {list.gridList, New DataGridViewCellEventArgs(1, row)})
    End Sub

    Private Shared Function UserList(folder As String, auth As enumUserAuth, ParamArray users As String()) As FormUserList
        For Each u As String In users
            ' Each string is the VALUES list of one M_USER row: ID, user ID, password, name,
            ' authority and deleted flag.
            Exec(folder, "DB_PN.MDB", "INSERT INTO M_USER (ID, USER_ID, USER_PASS, USER_NAME, USER_AUTH, USER_DEL) VALUES (" & u & ")")
        Next
        ' LogUser is set before the form is built, so the list is filtered and permitted by this
        ' user's authority.
        LogUser = New stLogUser With {.UserID = "kanri1", .UserAuth = auth}
        Dim list As New FormUserList
        list.Show()
        Return list
    End Function

    <Fact>
    Public Sub BusinessInfoWantsThirteenDigitsAndSavesTheDisposalSetting()
        Dim folder As String = NewTestDb()
        Exec(folder, "DB_PN.MDB", "INSERT INTO M_JIGYOUSYO (ID, JIGYOUSYO_NAME) VALUES (1, '株式会社サンプル商事')")
        ' The disposal pattern column comes with the database's version-up at start-up.
        Dim db As New ClassNumberDB
        db.NumberOpen()
        DatabaseVersionUp(Nothing, db)
        db.NumberClose()
        Using dlg As New FormMasterJigyousyo
            dlg.Show()
            ' Twelve digits, one short of thirteen, so this save is refused with a message.
            dlg.TextBoxJigyousyoNumber.Text = "123456789012"
            Answer(Sub() dlg.ButtonSave.PerformClick(), Sub(refused) refused.Close())
            ' Closing with the change unsaved asks to save; a save that is refused keeps the dialog open.
            Answer(Sub() dlg.Close(), Sub(ask) ask.DialogResult = DialogResult.Yes, Sub(refused) refused.Close())
            ' Still visible: the refused save also stopped the close.
            Assert.True(dlg.Visible)
            ' Appending "3" gives thirteen digits, 1234567890123, which the save accepts.
            dlg.TextBoxJigyousyoNumber.Text &= "3"
            dlg.CheckBoxNumberHaiki.Checked = True
            ' Index 2 is saved as HAIKI_PATTERN 2, and the last assert reads that as
            ' enumAutoHaiki.Shutdown.
            dlg.ComboBoxNumberHaiki.SelectedIndex = 2
            dlg.ButtonSave.PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
        End Using
        ' The row keeps its name and holds the thirteen-digit number, the checked disposal flag
        ' and pattern 2.
        Assert.Equal({"株式会社サンプル商事|1234567890123|1|1|2"}, Rows(folder, "DB_PN.MDB", "SELECT JIGYOUSYO_NAME, JIGYOUSYO_NUMBER, RIYOU_MY_NUMBER, HAIKI_MY_NUMBER, HAIKI_PATTERN FROM M_JIGYOUSYO"))
        ' The save also updates the shared MyNumberHaikiPattern, not only the table.
        Assert.Equal(enumAutoHaiki.Shutdown, CType(MyNumberHaikiPattern, enumAutoHaiki))
    End Sub

    <Fact>
    Public Sub UsersAreAddedEditedDisabledAndSaved()
        Dim folder As String = NewTestDb()
        ' kanri1 logs in as a system user, so any authority can be given.
        Dim list As FormUserList = UserList(folder, enumUserAuth.SystemUser, "1, 'kanri1', 'pass123', '管理', 3, 0")
        ' An ID under 6 characters is refused; then the user is added, made 個人番号管理, disabled and saved.
        list.TextBoxUserID.Text = "jimu"
        list.TextBoxPassword.Text = "jimupw1"
        list.TextBoxRePassword.Text = "jimupw1"
        list.TextBoxUserName.Text = "事務"
        ' Index 0 is chosen here. After the edit below to index 1, the saved authority is 2.
        list.ComboBoxAuth.SelectedIndex = 0
        Answer(Sub() list.ButtonAdd.PerformClick(), Sub(refused) refused.Close())
        list.TextBoxUserID.Text = "jimu01"
        list.ButtonAdd.PerformClick()
        ' Row 1 is the new user, below kanri1 in row 0.
        PickUser(list, 1)
        list.ComboBoxAuth.SelectedIndex = 1
        list.ButtonEdit.PerformClick()
        PickUser(list, 1)
        ' Del disables rather than deletes: after Yes the row is saved with USER_DEL 1.
        Answer(Sub() list.ButtonDel.PerformClick(), Sub(yes) yes.DialogResult = DialogResult.Yes)
        list.ButtonSave.PerformClick()
        ' A successful save closes and disposes the list.
        Assert.True(list.IsDisposed)
        Assert.Equal({"1|kanri1|pass123|3|0", "2|jimu01|jimupw1|2|1"}, Rows(folder, "DB_PN.MDB", "SELECT ID, USER_ID, USER_PASS, USER_AUTH, USER_DEL FROM M_USER ORDER BY ID"))
    End Sub

    <Fact>
    Public Sub NoUserSeesTheStoredPasswordsInTheList()
        Dim list As FormUserList = UserList(NewTestDb(), enumUserAuth.SystemUser, "1, 'evtarex', 'pass123', '管理', 3, 0")
        ' Even logged in as evtarex, the password 'pass123' shows as seven asterisks, one per
        ' character.
        LogUser.UserID = "evtarex"
        Assert.Equal("*******", list.gridList.Rows(0).Cells(2).FormattedValue)
        list.Dispose()
    End Sub

    <Fact>
    Public Sub TheLastSystemUserCannotBeDisabled()
        Dim folder As String = NewTestDb()
        Dim list As FormUserList = UserList(folder, enumUserAuth.SystemUser, "1, 'kanri1', 'pass123', '管理', 3, 0", "2, 'kanri2', 'pass456', '管理２', 3, 0")
        ' The logged-in user steps down to 個人番号管理; kanri2 is then the only system user left.
        PickUser(list, 0)
        list.ComboBoxAuth.SelectedIndex = 1
        list.ButtonEdit.PerformClick()
        PickUser(list, 1)
        ' Yes is given, yet column 6 of kanri2's row stays 0, because no other system user would
        ' remain.
        Answer(Sub() list.ButtonDel.PerformClick(), Sub(refused) refused.DialogResult = DialogResult.Yes)
        Assert.Equal(0, CInt(list.gridList.Rows(1).Cells(6).Value))
        list.Dispose()
    End Sub

    <Fact>
    Public Sub SavingLeavesTheUsersAboveTheLoggedInAuthorityAsTheyAre()
        Dim folder As String = NewTestDb()
        ' A 個人番号管理 user sees only the users up to their own authority, and saves them unchanged.
        Dim list As FormUserList = UserList(folder, enumUserAuth.AdminUser, "1, 'kanri1', 'pass123', '管理', 3, 0", "2, 'jimu01', 'jimupw1', '事務', 2, 0")
        ' kanri1's authority 3 is above the logged-in one, so only jimu01 is listed.
        Assert.Equal(1, list.gridList.Rows.Count)
        list.ButtonSave.PerformClick()
        ' Saving leaves the hidden kanri1 untouched, and both rows keep USER_DEL 0.
        Assert.Equal({"1|0", "2|0"}, Rows(folder, "DB_PN.MDB", "SELECT ID, USER_DEL FROM M_USER ORDER BY ID"))
    End Sub

    <Fact>
    Public Sub FirstUserAtStartUpIsASystemUserAndIsLogged()
        Dim folder As String = NewTestDb()
        ' With M_USER empty, the login is answered as admin/9999, after which FormUserEdit opens
        ' for the first user.
        PointIniAt(folder)
        Using main As New FormMain
            Answer(Sub()
                       main.Show()
                       Application.DoEvents()
                   End Sub,
                   Login("admin", "9999"),
                   Sub(f)
                       Dim dlg = DirectCast(f, FormUserEdit)
                       dlg.TextBoxUserID.Text = "kanri1"
                       dlg.TextBoxPassword.Text = "pass123"
                       dlg.TextBoxRePassword.Text = "pass123"
                       dlg.TextBoxUserName.Text = "管理　太郎"
                       dlg.ButtonSave.PerformClick()
                   End Sub,
                   Sub(done) done.Close(),
                   Login("kanri1", "pass123"))
            ' Both buttons enabled show that the new user got system authority.
            Assert.True(main.ButtonUser.Enabled AndAlso main.ButtonLog.Enabled)
        End Using
        Assert.Equal({"kanri1|管理　太郎|3"}, Rows(folder, "DB_PN.MDB", "SELECT USER_ID, USER_NAME, USER_AUTH FROM M_USER"))
        ' The registration is logged as type 90 under admin, with the new name as comment, and the
        ' new login as type 1. Within the same second, LOG_TYPE DESC puts 90 before 1.
        Assert.Equal({"admin|90|管理　太郎", "kanri1|1|"}, Rows(folder, "DB_PN.MDB", "SELECT LOG_USER_ID, LOG_TYPE, LOG_COMMENT FROM R_LOG ORDER BY LOG_DATETIME, LOG_TYPE DESC"))
    End Sub

    <Fact>
    Public Sub MaintenanceCodeOnTheTitleOpensTheEmptyingOfDbPnOnly()
        Dim folder As String = NewTestDb()
        ' One row in each table, so that emptying shows as counts of 0.
        Exec(folder, "DB_PN.MDB", "INSERT INTO M_USER (ID, USER_ID) VALUES (1, 'kanri1'); INSERT INTO M_JIGYOUSYO (ID) VALUES (1)")
        Using main As New FormMain
            Dim title As Panel = main.PanelSystemTitle
            ' A wrong code opens nothing; 1234 opens FormMent, which refuses a file that is not DB_PN.mdb.
            Answer(Sub()
                       ' Each code is typed one key press at a time into the title, and the title
                       ' is then double-clicked.
                       For Each code As String In {"91233", "1234"}
                           For Each c As Char In code
                               Raise(title, "OnKeyPress", New KeyPressEventArgs(c))
                           Next
                           Raise(title, "OnDoubleClick", EventArgs.Empty)
                       Next
                   End Sub,
                   Sub(f)
                       Dim ment = DirectCast(f, FormMent)
                       ' The payroll's file is refused, and the refused handler closes that
                       ' message.
                       ment.TextBoxDatabaseName.Text = folder & "\KYUUYO.MDB"
                       ment.ButtonDatabaseInit.PerformClick()
                       ment.TextBoxDatabaseName.Text = folder & "\DB_PN.MDB"
                       ' DB_PN.MDB is accepted: sure confirms with Yes, and done closes the
                       ' finishing message.
                       ment.ButtonDatabaseInit.PerformClick()
                       ment.ButtonClose.PerformClick()
                   End Sub,
                   Sub(refused) refused.Close(),
                   Sub(sure) sure.DialogResult = DialogResult.Yes,
                   Sub(done) done.Close())
        End Using
        Assert.Equal({"0|0"}, Rows(folder, "DB_PN.MDB", "SELECT (SELECT COUNT(*) FROM M_USER), (SELECT COUNT(*) FROM M_JIGYOUSYO)"))
        ' The payroll's 事業所データ keeps its one row, so only DB_PN was emptied.
        Assert.Equal({"1"}, Rows(folder, "KYUUYO.MDB", "SELECT COUNT(*) FROM 事業所データ"))
    End Sub

    <Fact>
    Public Sub ExitWaitsForTheStaffFormShowsOverdueRetireesAndLogsOut()
        Dim folder As String = NewTestDb()
        PointIniAt(folder)
        ' Staff 4 is retired with HAIKI_YOTEI_DATE 2026-04-01, the date that should put it on the
        ' overdue list at logout.
        Exec(folder, "DB_PN.MDB", "INSERT INTO M_USER (ID, USER_ID, USER_PASS, USER_NAME, USER_AUTH, USER_DEL) VALUES (1, 'kanri1', 'pass123', '管理', 3, 0);" &
             "INSERT INTO M_JIGYOUSYO (ID, JIGYOUSYO_NAME) VALUES (1, '株式会社サンプル商事');" &
             "INSERT INTO M_SYOKUIN (SYOKUIN_ID, BIRTH_DAY, SYOKUIN_NAME, TAISYOKU_DATE, HAIKI_YOTEI_DATE) VALUES (4, '1975-02-10', '高橋　次郎', '2019-03-31', '2026-04-01')")
        ' The disposal alert at logout is set in 事業所情報, whose columns come with the version-up.
        Dim db As New ClassNumberDB
        db.NumberOpen()
        DatabaseVersionUp(Nothing, db)
        ' Disposal is turned on with pattern Shutdown, which is what shows the alert at logout.
        Exec(folder, "DB_PN.MDB", "UPDATE M_JIGYOUSYO SET HAIKI_MY_NUMBER = 1, HAIKI_PATTERN = " & enumAutoHaiki.Shutdown)
        Dim main As New FormMain
        Answer(Sub()
                   main.Show()
                   Application.DoEvents()
               End Sub, Login("kanri1", "pass123"))
        ' While a staff member's form is open the program stays.
        Dim edit As New FormSyokuinEdit With {.Database = db, .SyokuinID = 4, .BirthDay = #2/10/1975#}
        edit.Show()
        ' Closing while the staff form is open gives a refusal message, and the program stays.
        Answer(Sub() main.Close(), Sub(refused) refused.Close())
        Assert.False(main.IsDisposed)
        edit.Close()
        db.NumberClose()
        ' Then the other windows close, the overdue retirees are listed, and the program ends when the list is closed
        ' and the end confirmed; a No keeps it, and the next close lists and asks again.
        Dim others As Form() = {New Form, New Form}
        For Each other As Form In others
            other.Show()
        Next
        Dim overdue As New List(Of Integer)
        ' First No, then Yes. Each close shows the alert and the list, and only Yes ends the
        ' program.
        For Each reply As DialogResult In {DialogResult.No, DialogResult.Yes}
            Answer(Sub() main.Close(),
                   Sub(alert)
                       alert.Close()
                       ' Registered inside the alert's handler, so it catches the list that
                       ' follows the alert.
                       WhenShown(Function(f) TypeOf f Is FormSyokuinTaisyokuList,
                                 Sub(f)
                                     Dim list = DirectCast(f, FormSyokuinTaisyokuList)
                                     overdue.AddRange(Ids(list.gridList, 1))
                                     list.ButtonClose.PerformClick()
                                 End Sub)
                   End Sub,
                   Sub(sure) sure.DialogResult = reply)
            Assert.Equal(reply = DialogResult.Yes, main.IsDisposed)
        Next
        ' Staff 4 is listed once on each of the two closes.
        Assert.Equal({4, 4}, overdue)
        Assert.True(others.All(Function(other) other.IsDisposed))
        ' Login, the staff form opened, logout.
        Assert.Equal({"kanri1|1", "kanri1|10", "kanri1|99"}, Rows(folder, "DB_PN.MDB", "SELECT LOG_USER_ID, LOG_TYPE FROM R_LOG ORDER BY LOG_TYPE"))
    End Sub

End Class
