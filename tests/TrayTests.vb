Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' ResiNum's tray window: hidden at start, shown from the icon's menu, its buttons start and stop the
''' server, a client makes no other window, closing it leaves the icon, and a start while the port is
''' taken fails and can be tried again.
''' </summary>
Public Class TrayTests

    Private Shared Function Listening() As Boolean
        Try
            Using c As New TcpClient("127.0.0.1", 51038)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ' Mono keeps every window handle it makes in one table; a second, hidden tray form adds its icon's window.
    Private Shared Function WindowCount() As Integer
        Return DirectCast(Type.GetType("System.Windows.Forms.Hwnd, System.Windows.Forms").GetField("windows", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), ICollection).Count
    End Function

    <Fact>
    Public Sub ButtonsStartAndStopTheServerAndClosingLeavesTheIcon()
        Using tray As New ResiNum.FormNotifyMain
            tray.Show()
            Application.DoEvents()
            Assert.False(tray.Visible)
            tray.起動OToolStripMenuItem.PerformClick()
            Assert.True(tray.Visible And Not tray.NotifyIcon1.Visible)
            Assert.False(Listening())
            tray.ButtonStart.PerformClick()
            Dim windows As Integer = WindowCount()
            Assert.True(Listening() And tray.ButtonStop.Enabled)
            ' The client is handed to the window, which opens the database for it; no other window was made.
            Threading.SpinWait.SpinUntil(Function()
                                             Application.DoEvents()
                                             Return ResiNum.ModuleSocket.DB_NUMBER IsNot Nothing
                                         End Function, 5000)
            Assert.Equal(windows, WindowCount())
            tray.ButtonStop.PerformClick()
            Assert.False(Listening() Or tray.ButtonStop.Enabled)
            tray.ButtonClose.PerformClick()
            Application.DoEvents()
            Assert.True(tray.NotifyIcon1.Visible And Not tray.Visible)
        End Using
        ' The window that hands the server's clients on is gone with this test.
        ResiNum.ModuleSocket.MainForm = Nothing
        ResiNum.ModuleSocket.DB_NUMBER = Nothing
    End Sub

    <Fact>
    Public Sub StartWhileThePortIsInUseShowsStoppedAndATryOnceItIsFreeStarts()
        ' The port held as by a second running instance.
        Dim other As New TcpListener(Net.IPAddress.Any, 51038)
        other.Start()
        Try
            Using tray As New ResiNum.FormNotifyMain
                tray.Show()
                Application.DoEvents()
                tray.起動OToolStripMenuItem.PerformClick()
                tray.ButtonStart.PerformClick()
                Assert.True(tray.ButtonStart.Enabled)
                other.Stop()
                tray.ButtonStart.PerformClick()
                Assert.True(Listening() And tray.ButtonStop.Enabled)
                tray.ButtonStop.PerformClick()
            End Using
        Finally
            other.Stop()
        End Try
        ResiNum.ModuleSocket.MainForm = Nothing
        ResiNum.ModuleSocket.DB_NUMBER = Nothing
    End Sub

End Class
