' When the app is launched again, this instance logs the new launch's arguments to the console and
' comes to the front.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        '二重起動時
        Private Sub MyApplication_StartupNextInstance(sender As Object, e As StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Console.WriteLine("二重起動されました")
            ' These are the arguments passed to the second launch, not the ones this instance
            ' started with.
            For Each c As String In e.CommandLine
                Console.WriteLine(c)
            Next
            e.BringToForeground = True
        End Sub

    End Class

End Namespace
