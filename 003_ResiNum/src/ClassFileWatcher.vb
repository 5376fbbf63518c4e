Imports System.IO

Public Class ClassFileWatcher


    Private watcher As FileSystemWatcher = Nothing

    Public Sub New(ByVal Filename)

        MyBase.New()
        watcher = New System.IO.FileSystemWatcher
        watcher.Path = System.IO.Path.GetDirectoryName(Filename)
        ' Only LastWrite changes raise Changed, so creating, renaming or deleting the file goes
        ' unnoticed.
        watcher.NotifyFilter = System.IO.NotifyFilters.LastWrite
        watcher.Filter = System.IO.Path.GetFileName(Filename)
        ' Changed comes on the tray window's thread (a thread-pool thread while there is no window).
        watcher.SynchronizingObject = MainForm
        AddHandler watcher.Changed, AddressOf watcher_Changed
        ' Set last so no event fires before the watcher is fully configured.
        watcher.EnableRaisingEvents = True

    End Sub

    Private Sub watcher_Changed()
    End Sub

End Class
