Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' ResiNum's tray window: hidden at start, shown from the icon's menu, its buttons start and stop the
''' server, and closing it leaves the icon.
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
            Assert.True(Listening() And tray.ButtonStop.Enabled)
            tray.ButtonStop.PerformClick()
            Assert.False(Listening() Or tray.ButtonStop.Enabled)
            tray.ButtonClose.PerformClick()
            Application.DoEvents()
            Assert.True(tray.NotifyIcon1.Visible And Not tray.Visible)
        End Using
        ' The window that hands the server's clients on is gone with this test.
        ResiNum.ModuleSocket.MainForm = Nothing
    End Sub

End Class
