Imports System.Reflection
Imports Xunit

''' <summary>
''' SerialNumber's start-up on a new database, and the Jet SQL the jobs rest on as the OleDb stand-in runs it
''' (tables IN the payroll files, dates compared, computed and read back, parameters by position).
''' </summary>
Public Class DatabaseTests

    Private Shared Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    <Fact>
    Public Sub StartUpBringsANewDatabaseToItsVersionAndTakesTheMastersFromThePayroll()
        Dim folder As String = NewTestDb()
        Dim db As New SerialNumber.ClassNumberDB
        Assert.True(db.NumberOpen())
        Using main As New SerialNumber.FormMain
            Assert.True(SerialNumber.ModuleDBVersion.DatabaseVersionUp(main, db))
            CallPrivate(main, "CopyJigyousyoName", db.DBNumber)
            For start As Integer = 1 To 2
                CallPrivate(main, "KyuyoDBUpdate")
                CallPrivate(main, "InsertSyozoku", db.DBNumber)
                CallPrivate(main, "InsertHaizoku", db.DBNumber)
            Next
        End Using
        db.NumberClose()
        Assert.Equal({"1|2"}, Rows(folder, "DB_PN.MDB", "SELECT COUNT(*), MAX(VERSION_NO) FROM DATA_VERSION"))
        Assert.Single(Rows(folder, "DB_PN.MDB", "SELECT * FROM pragma_table_info('M_SYOKUIN') WHERE name = 'HAIGUSYA_HI_KYOJU'"))
        Assert.Single(Rows(folder, "KYUUYO.MDB", "SELECT * FROM pragma_table_info('年調') WHERE name = '配偶者控除'"))
        Assert.Equal({"株式会社サンプル商事"}, Rows(folder, "DB_PN.MDB", "SELECT JIGYOUSYO_NAME FROM M_JIGYOUSYO WHERE ID = 1"))
        Assert.Equal({"1|本社", "2|大阪支店"}, Rows(folder, "DB_PN.MDB", "SELECT * FROM M_SYOZOKU ORDER BY 1"))
        Assert.Equal({"1|総務課", "2|経理課", "3|営業課"}, Rows(folder, "DB_PN.MDB", "SELECT * FROM M_HAIZOKU ORDER BY 1"))
    End Sub

    <Fact>
    Public Sub PayrollSyncCopiesStaffByTheirDatesAndFollowsAPayrollChange()
        Dim folder As String = NewTestDb()
        Dim main As New SerialNumber.FormMain
        Dim db As New SerialNumber.ClassNumberDB
        db.NumberOpen()
        CallPrivate(main, "InsertSyozoku", db.DBNumber)
        CallPrivate(main, "InsertHaizoku", db.DBNumber)
        db.NumberClose()

        ' Staff 6 retired before 2015-12-01 and is left out; a retiree's disposal date is 5 years on.
        Dim list As New SerialNumber.FormSyokuinList
        list.Show()
        Assert.Equal({1, 2, 5, 3, 4}, Ids(list.gridList, 0))
        Assert.Equal(#11/20/1966#, list.gridList.Rows(3).Cells(3).Value)
        list.Close()
        Assert.Equal({"1|山田　太郎|0|", "2|佐藤　花子|0|", "3|鈴木　一郎|1|2031-09-30", "4|高橋　次郎|1|2024-03-31", "5|伊藤　美咲|0|"},
                     Rows(folder, "DB_PN.MDB", "SELECT SYOKUIN_ID, SYOKUIN_NAME, HAIKI_YOTEI, HAIKI_YOTEI_DATE FROM M_SYOKUIN ORDER BY 1"))
        Assert.Equal({Format(Today, "yyyy-MM-dd")}, Rows(folder, "DB_PN.MDB", "SELECT DISTINCT DATE(IMPORT_CREATE_DATE) FROM M_SYOKUIN"))

        ' The payroll renames staff 1 and retires them a year ago: only that row changes, with history, and
        ' its disposal date becomes today, which the disposal list of today includes and that of yesterday not.
        ' Staff 2, renamed and retired before 2015-12-01, is left as it is, as the history leaves such staff.
        Exec(folder, "SYOKUIN.MDB", "UPDATE 基本情報 SET 名前 = '健太', 退職年月日 = '" & Format(Today.AddYears(-1), "yyyy-MM-dd") & "' WHERE 職員ID = 1")
        Exec(folder, "SYOKUIN.MDB", "UPDATE 基本情報 SET 名前 = '花', 退職年月日 = '2015-03-31' WHERE 職員ID = 2")
        list = New SerialNumber.FormSyokuinList
        list.Show()
        list.Close()
        Assert.Equal({"1|山田　健太|1|" & Format(Today, "yyyy-MM-dd"), "2|佐藤　花子|0|"}, Rows(folder, "DB_PN.MDB", "SELECT SYOKUIN_ID, SYOKUIN_NAME, HAIKI_YOTEI, HAIKI_YOTEI_DATE FROM M_SYOKUIN WHERE SYOKUIN_ID IN (1, 2) ORDER BY 1"))
        Assert.Equal({"1|山田　太郎"}, Rows(folder, "DB_PN.MDB", "SELECT SYOKUIN_ID, SYOKUIN_NAME FROM M_SYOKUIN_HENKOU"))
        For Each day As Date In {Today, Today.AddDays(-1)}
            Dim disposal As New SerialNumber.FormSyokuinTaisyokuList With {.HaikiMode = SerialNumber.FormSyokuinTaisyoku.enumHaikiMode.HaikiDate, .SetDate = day}
            disposal.Show()
            Assert.Equal(If(day = Today, {4, 1}, {4}), Ids(disposal.gridList, 1))
            disposal.Close()
        Next
        main.Dispose()
    End Sub

End Class
