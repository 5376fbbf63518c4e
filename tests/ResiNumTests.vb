Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports Xunit

''' <summary>
''' ResiNum's server as ClassGensen meets it on loopback: the numbers and the 市町村 copy's title of the slips, the refused user,
''' and the database a client names with DB: and lets go of with NC:; and a server's late reply kept off the next person's slip.
''' </summary>
Public Class ResiNumTests
    Implements IDisposable

    ''' <summary>
    ''' Runs the ResiNum number server on loopback against a fresh seeded database and checks what
    ''' KyugenLib's ClassGensen gets from it: the numbers and note on each printed slip, a late
    ''' reply kept off the next slip, refusal once a password changes, and the DB: and NC: database
    ''' switch. The constructor seeds the database and starts the server, each test talks to it, and
    ''' Dispose stops it. Ask sends one request and reads one reply. xUnit builds a new instance for
    ''' each test, so each test gets its own folder from NewTestDb.
    ''' </summary>
    Private ReadOnly Folder As String = NewTestDb()

    Public Sub New()
        ' Numbers are stored encrypted by KyugenLib's ClassEncrypt, the same way the client
        ' decrypts them, so each test can compare plain digits.
        Dim enc = Function(n As String) KyugenLib.ClassEncrypt.EncryptString(n)
        Exec(Folder, "DB_PN.MDB", "INSERT INTO M_USER (ID, USER_ID, USER_PASS, USER_NAME, USER_AUTH, USER_DEL) VALUES (1, 'u1', 'p1', '担当', 2, 0);" &
             "INSERT INTO M_JIGYOUSYO (ID, JIGYOUSYO_NUMBER) VALUES (1, '1234567890123');" &
             "INSERT INTO M_SYOKUIN (SYOKUIN_ID, BIRTH_DAY, MY_NUMBER, HAIGUSYA_KOUJO, HAIGUSYA_NAME, HAIGUSYA_MY_NUMBER, NEW_RECORD) VALUES " &
             "(1, '1980-04-01', '" & enc("111111111118") & "', 2, '山田　花江', '" & enc("222222222226") & "', 0)," &
             "(2, '1992-07-15', '" & enc("333333333334") & "', 0, '', '', 0);" &
             "INSERT INTO M_SYOKUIN_KAZOKU (SYOKUIN_ID, SYOKUIN_BIRTH_DAY, KAZOKU_NO, KAZOKU_NAME, KAZOKU_FUYOU, KAZOKU_MY_NUMBER) VALUES " &
             "(1, '1980-04-01', 1, '山田　一郎', 2, '" & enc("444444444442") & "')")
        ' The upgrade runs after the rows are inserted, so the seeded rows are what it upgrades.
        Dim db As New SerialNumber.ClassNumberDB
        db.NumberOpen()
        SerialNumber.ModuleDBVersion.DatabaseVersionUp(Nothing, db)
        db.NumberClose()
        Exec(Folder, "KYUUYO.MDB", "ALTER TABLE 年調 ADD COLUMN 配偶者控除 INT;" & ' as FormMain adds it at start-up
             "UPDATE 年調 SET 摘要欄１ = '住宅借入金' WHERE 職員ID = 1")
        ' Polls every 10 ms until the listener exists and is bound. Without the wait, a test's
        ' first connect could reach a port that is not listening yet.
        ResiNum.ModuleSocket.StartSocket()
        Do Until ResiNum.ModuleSocket.Listener IsNot Nothing AndAlso ResiNum.ModuleSocket.Listener.Server.IsBound
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the server after each test frees its port for the next test's constructor.
        ResiNum.ModuleSocket.StopSocket()
    End Sub

    <Fact>
    Public Sub SlipsCarryEachPersonsNumbersFromTheServer()
        Dim user As New KyugenLib.ModuleShare.stLogUser With {.UserID = "u1", .Password = "p1"}
        Dim handle As GCHandle = GCHandle.Alloc(user)
        ' Each tick of this timer, every 200 ms, closes any open preview, so the Print call can
        ' return.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler closer.Tick, Sub() Application.OpenForms.OfType(Of PPLib.frmPreview).ToList.ForEach(Sub(f) f.Close())
        ' A pointer to the pinned login struct is passed to the client. The handle stays allocated
        ' until after the client is disposed.
        Using owner As New Form, kyugen As New KyugenLib.ClassGensen(owner, Folder & "\DB_PN.MDB", Folder, GCHandle.ToIntPtr(handle), "127.0.0.1")
            Assert.True(kyugen.TcpConnect)
            kyugen.Print(owner, 0, False, "", kyugen.SyoriYear, 0)
        End Using
        closer.Dispose()
        handle.Free()

        Dim template As ISheet = WorkbookFactory.Create(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XLT", "源泉徴収票_2.xls")).GetSheet("受給者・税務署")
        Dim book As IWorkbook = WorkbookFactory.Create(PPLib.frmPreview.LastFile)
        ' Finds the marker's last cell on the template and reads the same row of the printed
        ' sheet, 13 cells spaced three columns apart. Missing cells add nothing. For example, a
        ' 12-digit my-number fills 12 cells and gives "111111111118", the office number fills all
        ' 13, and a blank spouse gives "".
        Dim digits = Function(page As String, marker As String)
                         Dim at As ICell = template.Cast(Of IRow).SelectMany(Function(r) r.Cells).Last(Function(c) c.ToString = marker)
                         Dim row As IRow = book.GetSheet(page).GetRow(at.RowIndex)
                         Return StrConv(String.Concat(Enumerable.Range(0, 13).Select(Function(i) row.GetCell(at.ColumnIndex + i * 3)?.ToString)), VbStrConv.Narrow)
                     End Function
        Dim note As ICell = template.Cast(Of IRow).SelectMany(Function(r) r.Cells).First(Function(c) c.ToString = "**摘要")
        Assert.StartsWith("（摘要）  住宅借入金  " & vbCrLf, book.GetSheet("山田　太郎").GetRow(note.RowIndex).GetCell(note.ColumnIndex).ToString)
        Assert.Equal("111111111118", digits("山田　太郎", "**個人番号"))
        Assert.Equal("222222222226", digits("山田　太郎", "**配偶者個人番号"))
        Assert.Equal("444444444442", digits("山田　太郎", "**扶養個人番号1"))
        Assert.Equal("1234567890123", digits("山田　太郎", "**事業所番号"))
        Assert.Equal("333333333334", digits("佐藤　花子", "**個人番号"))
        Assert.Equal("", digits("佐藤　花子", "**配偶者個人番号"))
        Assert.Equal("1234567890123", digits("佐藤　花子", "**事業所番号"))
        ' The sheet "(2)" is the person's second copy, the one whose title this checks.
        Assert.Equal("令和|9|年度　給与支払報告書（個人別明細書）|（市町村提出用）", Lines(book.GetSheet("山田　太郎(2)"))(0))
    End Sub

    <Fact>
    Public Sub ReplyThatCameAfterItsWaitIsNotPrintedOnTheNextSlip()
        ' A server that answers staff 1 only after the client's 2 s, while staff 2 is asked for.
        ResiNum.ModuleSocket.StopSocket()
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("shift-jis")
        Dim server As New TcpListener(Net.IPAddress.Loopback, 51038)
        server.Start()
        Dim serve As New Threading.Thread(
            Sub()
                Using c As TcpClient = server.AcceptTcpClient()
                    Dim buff(4096) As Byte, n As Integer = c.GetStream.Read(buff, 0, buff.Length)
                    ' Serves requests until the client closes the connection, when Read returns 0.
                    Do While n > 0
                        Dim request As String = sjis.GetString(buff, 0, n), reply As String = "OK"
                        ' The trailing tab matches staff 1 only, not an ID such as 10. The 2.5 s
                        ' sleep outlasts the client's 2 s wait.
                        Dim first As Boolean = request.Contains("SI:1" & vbTab)
                        If first Then Threading.Thread.Sleep(2500)
                        ' Field 3 is "SI:<id>", and Substring(3) keeps the id. Staff 1's late
                        ' reply carries 111111111118. If that reply were read as staff 2's answer,
                        ' that number would show on 佐藤's sheet.
                        If request.Contains("CM:S_NUM") Then reply = "SYOKUIN" & vbTab & "ID:" & request.Split(vbTab)(3).Substring(3) & vbTab & "MY_NUMBER:" & KyugenLib.ClassEncrypt.EncryptString(If(first, "111111111118", "333333333334"))
                        ' NC: gets no reply, so the client's next read is not fed an extra one.
                        If Not request.StartsWith("NC:") Then c.GetStream.Write(sjis.GetBytes(reply), 0, sjis.GetByteCount(reply))
                        n = c.GetStream.Read(buff, 0, buff.Length)
                    Loop
                End Using
            End Sub)
        serve.Start()
        Dim user As New KyugenLib.ModuleShare.stLogUser With {.UserID = "u1", .Password = "p1"}
        Dim handle As GCHandle = GCHandle.Alloc(user)
        Using owner As New Form, kyugen As New KyugenLib.ClassGensen(owner, Folder & "\DB_PN.MDB", Folder, GCHandle.ToIntPtr(handle), "127.0.0.1")
            Answer(Sub() kyugen.Print(owner, 1, False, "", kyugen.SyoriYear, 0), Sub(preview) preview.Close())
        End Using
        handle.Free()
        ' Joins only after the client is disposed and has closed the connection, which ends the
        ' stub's loop.
        serve.Join()
        server.Stop()
        Assert.DoesNotContain(Lines(Printed().GetSheet("佐藤　花子")), Function(l) l.Contains("１|１|１|１|１|１|１|１|１|１|１|８"))
    End Sub

    <Fact>
    Public Sub UserWhosePasswordNoLongerMatchesGetsNoNumbers()
        Using client As New TcpClient("127.0.0.1", 51038)
            ' The drive colon goes as "@", the way ClassGensen writes a path after DB:.
            Ask(client, "DB:" & Folder.Replace(":", "@") & "\DB_PN.MDB")
            Assert.Contains("MY_NUMBER:", Ask(client, "UR:u1" & vbTab & "PW:p1" & vbTab & "AT:2" & vbTab & "SI:1" & vbTab & "BS:" & #4/1/1980# & vbTab & "CM:S_NUM"))
            ' The connection stays open. The old password is refused after the change, so
            ' credentials are checked again on each request, for S_NUM and J_NUM alike.
            Exec(Folder, "DB_PN.MDB", "UPDATE M_USER SET USER_PASS = 'p2'")
            Assert.Equal("NG", Ask(client, "UR:u1" & vbTab & "PW:p1" & vbTab & "AT:2" & vbTab & "SI:1" & vbTab & "BS:" & #4/1/1980# & vbTab & "CM:S_NUM"))
            Assert.Equal("NG", Ask(client, "UR:u1" & vbTab & "PW:p1" & vbTab & "AT:2" & vbTab & "SI:-1" & vbTab & "BS:" & New Date & vbTab & "CM:J_NUM"))
        End Using
    End Sub

    <Fact>
    Public Sub ClientUsesTheDatabaseItNamesUntilItLetsGo()
        Dim other As String = NewTestDb()
        Exec(other, "DB_PN.MDB", "INSERT INTO M_USER (USER_ID, USER_PASS, USER_DEL) VALUES ('u1', 'p1', 0);" &
             "INSERT INTO M_JIGYOUSYO (ID, JIGYOUSYO_NUMBER) VALUES (1, '9999999999999')")
        ' The server's own database, used whenever a client has named none or has let go of the
        ' one it named.
        ResiNum.ClassNumberDB.DatabaseName = other & "\DB_PN.MDB"
        ResiNum.ModuleSocket.DB_NUMBER = New ResiNum.ClassNumberDB
        ResiNum.ModuleSocket.DB_NUMBER.NumberOpen()
        Dim jnum As String = "UR:u1" & vbTab & "PW:p1" & vbTab & "AT:2" & vbTab & "SI:-1" & vbTab & "BS:" & New Date & vbTab & "CM:J_NUM"
        Using client As New TcpClient("127.0.0.1", 51038)
            Assert.Equal("9999999999999", Ask(client, jnum))
            Assert.NotEqual("", Ask(client, "DB:" & Folder.Replace(":", "@") & "\DB_PN.MDB"))
            Assert.Equal("1234567890123", Ask(client, jnum))
            ' NC: is written without reading a reply. The pause lets the server handle it before
            ' the next request arrives.
            client.GetStream.Write(Text.Encoding.GetEncoding("shift-jis").GetBytes("NC:"), 0, 3)
            Threading.Thread.Sleep(200)
            Assert.Equal("9999999999999", Ask(client, jnum))
        End Using
        ' Closed and cleared so the server's default does not reach later tests.
        ResiNum.ModuleSocket.DB_NUMBER.NumberClose()
        ResiNum.ModuleSocket.DB_NUMBER = Nothing
    End Sub

    ''' <summary>One request as ClassGensen sends it, and the server's reply within the client's 2 s.</summary>
    Private Function Ask(client As TcpClient, request As String) As String
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("shift-jis")
        Dim buff(4096) As Byte
        client.GetStream.Write(sjis.GetBytes(request), 0, sjis.GetByteCount(request))
        ' The timeout applies to the single Read, which throws if no reply arrives within 2 s. One
        ' Read assumes the whole reply arrives at once.
        client.ReceiveTimeout = 2000
        Return sjis.GetString(buff, 0, client.GetStream.Read(buff, 0, buff.Length))
    End Function

End Class
