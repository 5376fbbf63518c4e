' Blocks the calling thread until the named file in its folder is created, deleted, renamed or
' written, then reports whether the wait ended by timing out.
Imports System.IO


Module ModuleFileWatch
    Public Function IniFileWatcher(ByVal FileName As String) As Boolean
        Dim watcher As New FileSystemWatcher()
        watcher.Path = Path.GetDirectoryName(FileName)
        watcher.Filter = Path.GetFileName(FileName)
        watcher.NotifyFilter = (System.IO.NotifyFilters.FileName Or _
                               System.IO.NotifyFilters.DirectoryName Or _
                               System.IO.NotifyFilters.LastWrite)
        watcher.IncludeSubdirectories = False

        Dim result As WaitForChangedResult

        ' No timeout argument is given, so this waits as long as it takes for a matching change.
        result = watcher.WaitForChanged(WatcherChangeTypes.All)
        watcher.Dispose()

        If result.TimedOut Then
            Console.WriteLine("タイムアウトしました。")
            Return False
        Else
            Return True
        End If
    End Function
End Module
